Namespace My.Resources
    ''' <summary>
    ''' Imágenes de las ventanas de ValidaNET (marcadores en blanco: las imágenes del producto no se incluyen).
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources
        Private Function Imagen() As Global.System.Drawing.Bitmap
            Return New Global.System.Drawing.Bitmap(16, 16)
        End Function
        Friend ReadOnly Property Check As Global.System.Drawing.Bitmap
            Get
                Return Imagen()
            End Get
        End Property
        Friend ReadOnly Property Check4 As Global.System.Drawing.Bitmap
            Get
                Return Imagen()
            End Get
        End Property
        Friend ReadOnly Property Delete As Global.System.Drawing.Bitmap
            Get
                Return Imagen()
            End Get
        End Property
        Friend ReadOnly Property Disable As Global.System.Drawing.Bitmap
            Get
                Return Imagen()
            End Get
        End Property
        Friend ReadOnly Property Warning As Global.System.Drawing.Bitmap
            Get
                Return Imagen()
            End Get
        End Property
        Friend ReadOnly Property icon_attachment As Global.System.Drawing.Bitmap
            Get
                Return Imagen()
            End Get
        End Property
    End Module
End Namespace
