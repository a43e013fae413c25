Namespace My.Resources
    ''' <summary>
    ''' Imágenes del instalador de ValidaNET: el icono del ensamble y los de las opciones del menú (marcadores en blanco).
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources
        Private Function Imagen() As Global.System.Drawing.Bitmap
            Return New Global.System.Drawing.Bitmap(32, 32)
        End Function
        Friend ReadOnly Property validanet_02 As Global.System.Drawing.Bitmap
            Get
                Return Imagen()
            End Get
        End Property
        Friend ReadOnly Property Configuration_Wizard As Global.System.Drawing.Bitmap
            Get
                Return Imagen()
            End Get
        End Property
        Friend ReadOnly Property Company As Global.System.Drawing.Bitmap
            Get
                Return Imagen()
            End Get
        End Property
        Friend ReadOnly Property email_templates As Global.System.Drawing.Bitmap
            Get
                Return Imagen()
            End Get
        End Property
        Friend ReadOnly Property Print_Formats As Global.System.Drawing.Bitmap
            Get
                Return Imagen()
            End Get
        End Property
        Friend ReadOnly Property Window_Configuration As Global.System.Drawing.Bitmap
            Get
                Return Imagen()
            End Get
        End Property
        Friend ReadOnly Property Suppliers As Global.System.Drawing.Bitmap
            Get
                Return Imagen()
            End Get
        End Property
        Friend ReadOnly Property document_import As Global.System.Drawing.Bitmap
            Get
                Return Imagen()
            End Get
        End Property
        Friend ReadOnly Property folder_documents As Global.System.Drawing.Bitmap
            Get
                Return Imagen()
            End Get
        End Property
        Friend ReadOnly Property Download_certificates As Global.System.Drawing.Bitmap
            Get
                Return Imagen()
            End Get
        End Property
        Friend ReadOnly Property Verification As Global.System.Drawing.Bitmap
            Get
                Return Imagen()
            End Get
        End Property
    End Module
End Namespace
