' Libro "gMaestraObservaciones" de Guardata (tabla gMaestraObservaciones): Id, UUID VARCHAR(36), Observaciones1 TEXT:
' las observaciones que se anotan a un comprobante archivado y que la cancelación manda al cliente.
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
Imports LORVAVEX.PROCNASA

Namespace LORVAVEX.MINETRA.Satelites.Facturak.Entity
    ''' <summary>
    ''' Observaciones de un comprobante archivado en Guardata.
    ''' </summary>
    Public Class CLS_gMaestraObservaciones_Info
        Public Property Id As Integer
        Public Property UUID As String
        Public Property Observaciones1 As String
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.Business
    ''' <summary>
    ''' Libro de observaciones de los comprobantes archivados en Guardata.
    ''' </summary>
    Public Class CLS_gMaestraObservaciones_BAL
        Public Const BookName As String = "gMaestraObservaciones"

        ''' <summary>
        ''' Observaciones del comprobante en la base de la conexión (Nothing: la del sistema en uso); Nothing cuando no
        ''' tiene o la base no tiene el libro.
        ''' </summary>
        Public Function GetEntityObjectByUUID(ByVal UUID As String, ByVal ConnectionString As String) As Entity.CLS_gMaestraObservaciones_Info
            Try
                Dim cs As String = If(ConnectionString, [GLOBAL].CONFIG.SystemConnectionString)
                If String.IsNullOrEmpty(New CoreFoundation.eBOOK.DataLayer.CLS_MAESTRA With {.ConnectionString = cs}.GetHeaderTableName(BookName)) Then Return Nothing
                Return CLS_LibroEntidades.Leer(Of Entity.CLS_gMaestraObservaciones_Info)(BookName, "UUID", UUID, cs)
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_gMaestraObservaciones_BAL.GetEntityObjectByUUID: {0}", ex.Message))
            End Try
        End Function
    End Class
End Namespace
