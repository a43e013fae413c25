' Columna CFDVersion INT del libro "GeneralConfig": la versión de CFDI que emite Facturak.
Namespace LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.Facturak
    Partial Public Class CLS_GeneralConfigInfo
        ''' <summary>Versiones de CFDI que emite Facturak.</summary>
        Public Enum eCFDVersion
            VersionCFDv32 = 0
            VersionCFDv33 = 1
            VersionCFDv4 = 2
            CFDI40 = 2
        End Enum

        ''' <summary>Versión de CFDI con que se factura; decide las pantallas de Facturak que se abren.</summary>
        Public Property CFDVersion As eCFDVersion
    End Class
End Namespace
