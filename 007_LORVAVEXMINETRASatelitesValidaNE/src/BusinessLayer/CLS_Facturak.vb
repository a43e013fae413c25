Namespace BusinessLayer
    ''' <summary>Los comprobantes de Facturak con el nombre que les dan las ventanas de ValidaNET (BusinessLayer.CLS_ComprobanteBAL).</summary>
    Public Class CLS_ComprobanteBAL
        Inherits Facturak.BusinessLayer.CLS_ComprobanteBAL
    End Class

    ''' <summary>La configuración general con el nombre que le dan las ventanas de ValidaNET.</summary>
    Public Class CLS_GeneralConfigBAL
        Inherits CoreFoundation.eBook.BusinessLayer.Facturak.CLS_GeneralConfigBAL
    End Class

    Namespace Complementos
        ''' <summary>Los pagos recibidos con el nombre que les dan las ventanas de ValidaNET.</summary>
        Public Class CLS_RecepcionPagosBAL
            Inherits Facturak.BusinessLayer.Complementos.CLS_RecepcionPagosBAL
        End Class
    End Namespace
End Namespace
