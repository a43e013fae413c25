Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
    ''' <summary>
    ''' La configuración general con el nombre que le da Facturak: la clase de eBook
    ''' (CoreFoundation.eBook.BusinessLayer.Facturak.CLS_GeneralConfigBAL), que ésta hereda completa.
    ''' </summary>
    Partial Public Class CLS_GeneralConfigBAL
        Inherits CoreFoundation.eBook.BusinessLayer.Facturak.CLS_GeneralConfigBAL
    End Class
End Namespace
