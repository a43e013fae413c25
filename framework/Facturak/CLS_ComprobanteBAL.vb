Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
    ''' <summary>
    ''' Comprobantes fiscales de la compañía.
    ''' </summary>
    Partial Public Class CLS_ComprobanteBAL
    End Class
End Namespace
