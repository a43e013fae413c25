Namespace My.Resources
    ''' <summary>
    ''' Textos y plantillas de consulta del módulo (My\Resources.resx).
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("LORVAVEX.MINETRA.Satelites.CancelaNET.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property BaseEntitySelectAllQuery() As String
            Get
                Return ResourceManager.GetString("BaseEntitySelectAllQuery", Culture)
            End Get
        End Property

        Friend ReadOnly Property BaseEntitySelectByGenericStringFieldQuery() As String
            Get
                Return ResourceManager.GetString("BaseEntitySelectByGenericStringFieldQuery", Culture)
            End Get
        End Property

        Friend ReadOnly Property BaseEntitySelectByIdQuery() As String
            Get
                Return ResourceManager.GetString("BaseEntitySelectByIdQuery", Culture)
            End Get
        End Property

        Friend ReadOnly Property BaseEntitySelectByIntFieldQuery() As String
            Get
                Return ResourceManager.GetString("BaseEntitySelectByIntFieldQuery", Culture)
            End Get
        End Property

        Friend ReadOnly Property BaseEntitySelectFieldByGenericStringFieldQuery() As String
            Get
                Return ResourceManager.GetString("BaseEntitySelectFieldByGenericStringFieldQuery", Culture)
            End Get
        End Property

        Friend ReadOnly Property MsgErrorAlActualizarObjetoenLibro() As String
            Get
                Return ResourceManager.GetString("MsgErrorAlActualizarObjetoenLibro", Culture)
            End Get
        End Property

        Friend ReadOnly Property MsgErrorAlAsignarObjetoDeLibro() As String
            Get
                Return ResourceManager.GetString("MsgErrorAlAsignarObjetoDeLibro", Culture)
            End Get
        End Property

        Friend ReadOnly Property MsgErrorAlInicializarFieldValuesList() As String
            Get
                Return ResourceManager.GetString("MsgErrorAlInicializarFieldValuesList", Culture)
            End Get
        End Property

        Friend ReadOnly Property MsgErrorAlInsertarObjetoenLibro() As String
            Get
                Return ResourceManager.GetString("MsgErrorAlInsertarObjetoenLibro", Culture)
            End Get
        End Property

        Friend ReadOnly Property MsgErrorAlObtenerCampoObjetoDeLibro() As String
            Get
                Return ResourceManager.GetString("MsgErrorAlObtenerCampoObjetoDeLibro", Culture)
            End Get
        End Property

        Friend ReadOnly Property MsgErrorAlObtenerFilaObjetoDeLibro() As String
            Get
                Return ResourceManager.GetString("MsgErrorAlObtenerFilaObjetoDeLibro", Culture)
            End Get
        End Property

        Friend ReadOnly Property MsgErrorAlObtenerObjetoDeLibro() As String
            Get
                Return ResourceManager.GetString("MsgErrorAlObtenerObjetoDeLibro", Culture)
            End Get
        End Property

        Friend ReadOnly Property MsgIntentoInsertarObjetoNull() As String
            Get
                Return ResourceManager.GetString("MsgIntentoInsertarObjetoNull", Culture)
            End Get
        End Property

        Friend ReadOnly Property MsgTablaLibroNoExiste() As String
            Get
                Return ResourceManager.GetString("MsgTablaLibroNoExiste", Culture)
            End Get
        End Property

    End Module
End Namespace
