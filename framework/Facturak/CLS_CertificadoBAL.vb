' Libro "Certificado" (tabla Certificado): Id, NumeroCertificado VARCHAR(20), Rfc VARCHAR(13), Certificado TEXT,
' LlavePrivada TEXT, Password VARCHAR(100), FechaInicial DATETIME, FechaFinal DATETIME, Activo TINYINT(1).
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer
Imports LORVAVEX.PROCNASA

Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
    ''' <summary>
    ''' Libro de los certificados de sello digital (CSD) con que la compañía firma sus CFDI: el certificado y la
    ''' llave privada en base 64.
    ''' </summary>
    Public Class CLS_CertificadoBAL
        Public Const BookName As String = "Certificado"

        Public Function GetCertificateBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            Return CLS_BookStructure.Create(AssemblyName, BookName, "Certificados de sello digital", "NumeroCertificado:CAMPO:20", "Rfc:CAMPO:13",
                                            "Certificado:MEMO", "LlavePrivada:MEMO", "Password:CAMPO:100", "FechaInicial:FECHA", "FechaFinal:FECHA", "Activo:CHECK")
        End Function

        ''' <summary>True cuando el libro está registrado en MAESTRA.</summary>
        Public Function CheckIfBookExists() As Boolean
            Try
                Return Not String.IsNullOrEmpty(New CLS_MAESTRA With {.ConnectionString = [GLOBAL].CONFIG.SystemConnectionString}.GetHeaderTableName(BookName))
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_CertificadoBAL.CheckIfBookExists: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>Agrega al libro los campos que le falten.</summary>
        Public Sub CheckFields()
            GetCertificateBookStructure("Facturak").Install([GLOBAL].CONFIG.SystemConnectionString)
        End Sub

        ''' <summary>Crea el libro.</summary>
        Public Sub CreateBook()
            GetCertificateBookStructure("Facturak").Install([GLOBAL].CONFIG.SystemConnectionString)
        End Sub

        ''' <summary>
        ''' Pasa a MEMO el certificado y la llave privada donde una versión anterior los guardó con largo fijo.
        ''' </summary>
        Public Sub AlterTableCertificateTable()
            Try
                Dim Estructura As CLS_BookStructure = GetCertificateBookStructure("Facturak")
                Estructura.AmpliarCampoAMemo("Certificado", [GLOBAL].CONFIG.SystemConnectionString)
                Estructura.AmpliarCampoAMemo("LlavePrivada", [GLOBAL].CONFIG.SystemConnectionString)
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_CertificadoBAL.AlterTableCertificateTable: {0}", ex.Message))
            End Try
        End Sub
    End Class
End Namespace
