' Estructura del libro "FacturasCancelacion" que instalan los CHK, con las columnas de CLS_FacturasCancelacion_Info;
' el procedimiento spCancelacionesPendientes(pTipo) con las solicitudes en proceso (todas con pTipo -1), que
' toma la función fnEstatusCancelacion de ScriptCancelacion (CancelaNET), y su reporte "CancelacionesPendientes".
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess

Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
    Partial Public Class CLS_FacturasCancelacion_BAL
        Public Const ProcedimientoCancelacionesPendientes As String = "spCancelacionesPendientes"
        Public Const ReporteCancelacionesPendientes As String = "CancelacionesPendientes"

        Public Function GetBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            Return CLS_BookStructure.Create(AssemblyName, BookName, "Solicitudes de cancelación", "RFCEmisor:CAMPO:13", "RFCReceptor:CAMPO:13", "UUID:CAMPO:36",
                                            "FechaSolicitud:FECHA", "EmisorRazonSocial:CAMPO:255", "ReceptorRazonSocial:CAMPO:255", "FechaEmision:FECHA", "Total:NUMERICO",
                                            "EstatusCancelacion:ENTERO", "EmailEmisor:CAMPO:500", "EmailReceptor:CAMPO:500", "MotivoCancelacion:MEMO", "FechaCancelacion:FECHA",
                                            "FolioSerie:CAMPO:25", "FolioNumber:CAMPO:40", "UsuarioEstatus:CAMPO:50", "Tipo:ENTERO", "Estatus:CAMPO:50",
                                            "TipoComprobante:CAMPO:5", "ComprobanteId:ENTERO", "ComprobanteBookId:ENTERO", "OperacionId:ENTERO", "OperacionBookId:ENTERO", "FechaVerificacion:FECHA")
        End Function

        ''' <summary>
        ''' Crea, si falta, el procedimiento con las solicitudes de cancelación en proceso del tipo pTipo.
        ''' </summary>
        Public Sub CreateStoredProcedureCancelacionesPendientes()
            Try
                Dim cs As String = [GLOBAL].CONFIG.SystemConnectionString
                If CInt(SqlHelper.ExecuteScalar("SELECT COUNT(*) FROM information_schema.ROUTINES WHERE ROUTINE_SCHEMA = DATABASE() AND ROUTINE_NAME = @p0", cs, ProcedimientoCancelacionesPendientes)) > 0 Then Return
                SqlHelper.ExecuteNonQuery(String.Format("CREATE PROCEDURE {0}(IN pTipo INT) SELECT f.*, fnEstatusCancelacion(f.EstatusCancelacion) AS EstatusCancelacionTexto " &
                                                        "FROM {1} f WHERE f.EstatusCancelacion = {2} AND (pTipo < 0 OR f.Tipo = pTipo) ORDER BY f.FechaSolicitud",
                                                        ProcedimientoCancelacionesPendientes, CLS_BookStructure.GetTableName(BookName, cs), CInt(CLS_ComprobanteInfo.eEstatusCancelacion.EnProceso)), cs)
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_FacturasCancelacion_BAL.CreateStoredProcedureCancelacionesPendientes: {0}", ex.Message))
            End Try
        End Sub

        ''' <summary>
        ''' Regresa el Id del reporte de cancelaciones pendientes; lo da de alta, con el libro de reportes, cuando falta.
        ''' </summary>
        Public Shared Function GetOrCreateReportCancelacionesPendientes() As Integer
            Try
                Dim cs As String = [GLOBAL].CONFIG.SystemConnectionString
                CLS_ReportBAL.GetBookStructure("Facturak").Install(cs)
                CLS_BookStructure.InsertarFilaPredeterminada(CLS_ReportBAL.BookName, "Nombre", cs, "Nombre", ReporteCancelacionesPendientes,
                                                             "Descripcion", "Comprobantes pendientes de cancelar", "Procedimiento", ProcedimientoCancelacionesPendientes)
                Return New CLS_ReportBAL().GetId(ReporteCancelacionesPendientes)
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_FacturasCancelacion_BAL.GetOrCreateReportCancelacionesPendientes: {0}", ex.Message))
            End Try
        End Function
    End Class
End Namespace
