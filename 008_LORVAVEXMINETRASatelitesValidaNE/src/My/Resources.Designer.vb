Namespace My.Resources
    ''' <summary>
    ''' Textos, mensajes de error, scripts e imágenes del módulo (My\Resources.resx; las imágenes son marcadores en blanco).
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("LORVAVEX.MINETRA.Satelites.ValidaNET.DigitalDocuments.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property NombreModulo() As String
            Get
                Return ResourceManager.GetString("NombreModulo")
            End Get
        End Property

        Friend ReadOnly Property Conciliacion() As Global.System.Drawing.Bitmap
            Get
                Return New Global.System.Drawing.Bitmap(32, 32)
            End Get
        End Property
    End Module

    ''' <summary>Mensajes de error de las capas de datos.</summary>
    Friend Module Errors
        Friend ReadOnly Property ErrorEmptyEntity() As String
            Get
                Return ResourceManager.GetString("ErrorEmptyEntity")
            End Get
        End Property
        Friend ReadOnly Property ErrorArgumentsEmptyObject() As String
            Get
                Return ResourceManager.GetString("ErrorArgumentsEmptyObject")
            End Get
        End Property
        Friend ReadOnly Property ErrorCheckEntity() As String
            Get
                Return ResourceManager.GetString("ErrorCheckEntity")
            End Get
        End Property
        Friend ReadOnly Property ErrorArgumentEntity() As String
            Get
                Return ResourceManager.GetString("ErrorArgumentEntity")
            End Get
        End Property
        Friend ReadOnly Property ErrorInsertEntity() As String
            Get
                Return ResourceManager.GetString("ErrorInsertEntity")
            End Get
        End Property
        Friend ReadOnly Property ErrorUpdateEntity() As String
            Get
                Return ResourceManager.GetString("ErrorUpdateEntity")
            End Get
        End Property
        Friend ReadOnly Property ErrorFileDimension() As String
            Get
                Return ResourceManager.GetString("ErrorFileDimension")
            End Get
        End Property
    End Module

    ''' <summary>Scripts de la base.</summary>
    Friend Module SqlScripts
        ''' <summary>Crea la función fGetNumericValueString (los dígitos de un texto).</summary>
        Friend ReadOnly Property fNumericValueChar() As String
            Get
                Return ResourceManager.GetString("fNumericValueChar")
            End Get
        End Property
    End Module
End Namespace
