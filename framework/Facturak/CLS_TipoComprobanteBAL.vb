' Libro "TipoOperacion" (tabla TipoOperacion): Id, Clave VARCHAR(5), Descripcion VARCHAR(100), Reporte TEXT.
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.PROCNASA

Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
    ''' <summary>
    ''' Libro de los tipos de comprobante (CFDI) con el formato de impresión de cada uno.
    ''' </summary>
    Partial Public Class CLS_TipoComprobanteBAL
        Public Const BookName As String = "TipoOperacion"

        Public Function GetTipoOperacionBookStructure() As CLS_BookStructure
            Return CLS_BookStructure.Create("Facturak", BookName, "Tipos de comprobante", "Clave:CAMPO:5", "Descripcion:CAMPO:100", "Reporte:MEMO")
        End Function

        ''' <summary>
        ''' Pasa a MEMO el formato de impresión donde una versión anterior lo guardó con largo fijo.
        ''' </summary>
        Public Sub AlterTableFieldReport()
            Try
                GetTipoOperacionBookStructure().AmpliarCampoAMemo("Reporte", [GLOBAL].CONFIG.SystemConnectionString)
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_TipoComprobanteBAL.AlterTableFieldReport: {0}", ex.Message))
            End Try
        End Sub

        ''' <summary>
        ''' Agrega los tipos de comprobante del SAT que falten: ingreso, egreso, traslado, nómina y pago.
        ''' </summary>
        Public Sub VerifyDefaultCFDTypes()
            Try
                For Each Tipo As String() In {({"I", "Ingreso"}), ({"E", "Egreso"}), ({"T", "Traslado"}), ({"N", "Nómina"}), ({"P", "Pago"})}
                    CLS_BookStructure.InsertarFilaPredeterminada(BookName, "Clave", [GLOBAL].CONFIG.SystemConnectionString, "Clave", Tipo(0), "Descripcion", Tipo(1))
                Next
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_TipoComprobanteBAL.VerifyDefaultCFDTypes: {0}", ex.Message))
            End Try
        End Sub
    End Class
End Namespace
