' Libro "ConfiguracionPac" (tabla ConfiguracionPac): Id, Pac VARCHAR(50), Usuario VARCHAR(100), Password VARCHAR(100),
' UrlTimbrado VARCHAR(500), UrlCancelacion VARCHAR(500), Produccion TINYINT(1).
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.PROCNASA

Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
    ''' <summary>
    ''' Libro de la conexión con el proveedor de certificación (PAC) que timbra y cancela los CFDI.
    ''' </summary>
    Public Class CLS_ConfiguracionPacBAL
        Public Const BookName As String = "ConfiguracionPac"

        Public Shared Function GetBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            Return CLS_BookStructure.Create(AssemblyName, BookName, "Configuración del PAC", "Pac:CAMPO:50", "Usuario:CAMPO:100", "Password:CAMPO:100",
                                            "UrlTimbrado:CAMPO:500", "UrlCancelacion:CAMPO:500", "Produccion:CHECK")
        End Function

        ''' <summary>
        ''' Deja la configuración inicial cuando el libro no tiene ninguna: el servicio del SAT de Config99.xml, en
        ''' modo de pruebas.
        ''' </summary>
        Public Shared Sub DefaultValue()
            Try
                CLS_BookStructure.InsertarFilaPredeterminada(BookName, Nothing, [GLOBAL].CONFIG.SystemConnectionString,
                                                             "Pac", "SAT", "UrlCancelacion", [GLOBAL].CONFIG.UrlServicioSAT, "Produccion", False)
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_ConfiguracionPacBAL.DefaultValue: {0}", ex.Message))
            End Try
        End Sub
    End Class
End Namespace
