' Columna IdGuardataProject INT del libro "GeneralConfig", que leen las pantallas de cancelaciones.
Namespace LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.Facturak
    Partial Public Class CLS_GeneralConfigInfo
        ''' <summary>Proyecto de Guardata donde se archivan los CFDI; 0 es el proyecto en uso.</summary>
        Public Property IdGuardataProject As Integer
    End Class
End Namespace
