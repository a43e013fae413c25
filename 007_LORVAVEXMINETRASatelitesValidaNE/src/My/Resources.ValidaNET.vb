Namespace My.Resources
    ''' <summary>
    ''' Imágenes de las ventanas de facturas recibidas (marcas de las columnas de estatus). No vinieron con el
    ''' programa: cada una es una imagen en blanco de 16 x 16.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources
        Friend ReadOnly Property Check As Global.System.Drawing.Bitmap = New Global.System.Drawing.Bitmap(16, 16)
        Friend ReadOnly Property Check4 As Global.System.Drawing.Bitmap = New Global.System.Drawing.Bitmap(16, 16)
        Friend ReadOnly Property Disable As Global.System.Drawing.Bitmap = New Global.System.Drawing.Bitmap(16, 16)
        Friend ReadOnly Property Delete As Global.System.Drawing.Bitmap = New Global.System.Drawing.Bitmap(16, 16)
        Friend ReadOnly Property Warning As Global.System.Drawing.Bitmap = New Global.System.Drawing.Bitmap(16, 16)
        Friend ReadOnly Property icon_attachment As Global.System.Drawing.Bitmap = New Global.System.Drawing.Bitmap(16, 16)
    End Module
End Namespace
