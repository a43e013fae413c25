' Consultas del libro "FacturasCancelacion" que leen las pantallas de cancelaciones. Las consultas de solicitudes
' traen las columnas del libro más IdCancelacion, Folio, RFC, CustomerRFC, EstatusSAT, FechaAceptacionRechazo,
' Respuesta y FechaVencimiento (72 horas después de la solicitud, el plazo del SAT para responder).
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.Facturak.EntityObjects
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess

Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
    Partial Public Class CLS_FacturasCancelacion_BAL
        ''' <summary>Horas que el SAT da al receptor para responder una solicitud.</summary>
        Public Const HorasPlazoRespuesta As Integer = 72
        Private Const Pendiente As Integer = CLS_ComprobanteInfo.eEstatusCancelacion.EnProceso

#Region "Solicitudes"
        ''' <summary>
        ''' Solicitudes en proceso del tipo. Con Actualizar, antes marca PlazoVencido las que pasaron el plazo de respuesta.
        ''' </summary>
        Public Function GetCancelacionesPendientes(ByVal Tipo As CLS_FacturasCancelacion_Info.eTipoCancelacion, ByVal Actualizar As Boolean) As DataTable
            Return GetCancelacionesPendientesPorClasificacion(Tipo, Nothing, Actualizar)
        End Function

        ''' <summary>
        ''' Solicitudes en proceso del tipo cuya contraparte (el emisor en Recibidas, el receptor en Emitidas) es uno de
        ''' los RFC de las clasificaciones del usuario; sin clasificaciones, todas.
        ''' </summary>
        Public Function GetCancelacionesPendientesPorClasificacion(ByVal Tipo As CLS_FacturasCancelacion_Info.eTipoCancelacion, ByVal Clasificaciones As List(Of String), ByVal Actualizar As Boolean) As DataTable
            Try
                If Actualizar Then
                    SqlHelper.ExecuteNonQuery(String.Format("UPDATE {0} SET EstatusCancelacion = @p0 WHERE EstatusCancelacion = @p1 AND Tipo = @p2 AND FechaSolicitud < @p3", Tabla),
                                              [GLOBAL].CONFIG.SystemConnectionString, CInt(CLS_ComprobanteInfo.eEstatusCancelacion.PlazoVencido), Pendiente, CInt(Tipo), Date.Now.AddHours(-HorasPlazoRespuesta))
                End If
                Dim Valores As New List(Of Object) From {Pendiente, CInt(Tipo)}
                Dim Condicion As String = "f.EstatusCancelacion = @p0 AND f.Tipo = @p1"
                If Clasificaciones IsNot Nothing AndAlso Clasificaciones.Count > 0 Then
                    Condicion &= " AND CASE WHEN f.Tipo = 1 THEN f.RFCEmisor ELSE f.RFCReceptor END IN (" & Lista(Valores, Clasificaciones) & ")"
                End If
                Return ConsultarSolicitudes(Condicion, Valores.ToArray)
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_FacturasCancelacion_BAL.GetCancelacionesPendientesPorClasificacion: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' Solicitudes de los UUID, en cualquier estado.
        ''' </summary>
        Public Function GetCancelaciones(ByVal UUIDs As List(Of String)) As DataTable
            Try
                Dim Valores As New List(Of Object)
                If UUIDs Is Nothing OrElse UUIDs.Count = 0 Then Return ConsultarSolicitudes("1 = 0")
                Return ConsultarSolicitudes("f.UUID IN (" & Lista(Valores, UUIDs) & ")", Valores.ToArray)
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_FacturasCancelacion_BAL.GetCancelaciones: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' Detalle de las solicitudes (por IdCancelacion): fecha y estado de su última respuesta, folio, RFC del emisor,
        ''' UUID (ComprobanteUUID, que liga con la solicitud) y motivo.
        ''' </summary>
        Public Function GetCancelacionesDetails(ByVal Ids As List(Of Integer)) As DataTable
            Try
                Dim Valores As New List(Of Object)
                Dim Condicion As String = If(Ids Is Nothing OrElse Ids.Count = 0, "1 = 0", "f.Id IN (" & Lista(Valores, Ids) & ")")
                Return SqlHelper.ExecuteDatatable(String.Format("SELECT f.Id AS IdCancelacion, COALESCE(f.FechaCancelacion, f.FechaSolicitud) AS FechaRegistro, f.Estatus AS EstatusDetalle, " &
                                                                "CONCAT(COALESCE(f.FolioSerie, ''), COALESCE(f.FolioNumber, '')) AS FolioDetalle, f.RFCEmisor AS RFCDetalle, f.UUID AS ComprobanteUUID, " &
                                                                "f.MotivoCancelacion AS ComentariosDetalle FROM {0} f WHERE {1} ORDER BY f.Id", Tabla, Condicion),
                                                  [GLOBAL].CONFIG.SystemConnectionString, Valores.ToArray)
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_FacturasCancelacion_BAL.GetCancelacionesDetails: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' Solicitudes de proveedores en proceso a las que les falta el RFC emisor o sus datos (razón social o folio).
        ''' </summary>
        Public Function GetCancelacionesPorResponderSinEmisor() As List(Of CLS_FacturasCancelacion_Info)
            Try
                Return Leer(String.Format("SELECT Id FROM {0} WHERE Tipo = @p0 AND EstatusCancelacion = @p1 AND (COALESCE(RFCEmisor, '') = '' OR COALESCE(EmisorRazonSocial, '') = '' OR COALESCE(FolioNumber, '') = '') ORDER BY Id", Tabla),
                            CInt(CLS_FacturasCancelacion_Info.eTipoCancelacion.Recibidas), Pendiente)
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_FacturasCancelacion_BAL.GetCancelacionesPorResponderSinEmisor: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' Solicitudes de comprobantes emitidos entre las fechas: con Modo 1 los de nómina (tipo N), con otro Modo los demás.
        ''' </summary>
        Public Function GetComprobantesByRangeDate(ByVal FechaInicial As Date, ByVal FechaFinal As Date, ByVal Modo As Integer) As List(Of CLS_FacturasCancelacion_Info)
            Try
                Return Leer(String.Format("SELECT Id FROM {0} WHERE Tipo = @p2 AND FechaEmision >= @p0 AND FechaEmision < @p1 AND {1} ORDER BY FechaEmision", Tabla,
                                          If(Modo = 1, "TipoComprobante = 'N'", "COALESCE(TipoComprobante, '') <> 'N'")), FechaInicial.Date, FechaFinal.Date.AddDays(1),
                            CInt(CLS_FacturasCancelacion_Info.eTipoCancelacion.Emitidas))
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_FacturasCancelacion_BAL.GetComprobantesByRangeDate: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' Guarda el estado del comprobante ante el SAT (Estatus) de la solicitud.
        ''' </summary>
        Public Sub UpdateEstatusCancelacion(ByVal Info As CLS_FacturasCancelacion_Info)
            Try
                SqlHelper.ExecuteNonQuery(String.Format("UPDATE {0} SET Estatus = @p0, FechaVerificacion = @p1 WHERE Id = @p2", Tabla), [GLOBAL].CONFIG.SystemConnectionString, Info.Estatus, Date.Now, Info.Id)
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_FacturasCancelacion_BAL.UpdateEstatusCancelacion: {0}", ex.Message))
            End Try
        End Sub

        ''' <summary>
        ''' Fecha de la última consulta al SAT de alguna solicitud; Nothing cuando nunca se ha consultado.
        ''' </summary>
        Public Function GetLastVerify() As String
            Try
                Dim Fecha As Object = SqlHelper.ExecuteScalar(String.Format("SELECT MAX(FechaVerificacion) FROM {0}", Tabla), [GLOBAL].CONFIG.SystemConnectionString)
                Return If(Fecha Is Nothing OrElse IsDBNull(Fecha), Nothing, CStr(CDate(Fecha)))
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_FacturasCancelacion_BAL.GetLastVerify: {0}", ex.Message))
            End Try
        End Function
#End Region

#Region "Auxiliares"
        Private ReadOnly Property Tabla As String
            Get
                Return CLS_BookStructure.GetTableName(BookName, [GLOBAL].CONFIG.SystemConnectionString)
            End Get
        End Property

        Private Function ConsultarSolicitudes(ByVal Condicion As String, ByVal ParamArray Valores() As Object) As DataTable
            Dim dt As DataTable = SqlHelper.ExecuteDatatable(String.Format("SELECT f.*, f.Id AS IdCancelacion, CONCAT(COALESCE(f.FolioSerie, ''), COALESCE(f.FolioNumber, '')) AS Folio, " &
                                                                           "f.RFCEmisor AS RFC, CASE WHEN f.Tipo = 1 THEN f.RFCReceptor ELSE f.RFCEmisor END AS CustomerRFC, f.Estatus AS EstatusSAT, " &
                                                                           "f.FechaCancelacion AS FechaAceptacionRechazo, f.MotivoCancelacion AS Respuesta FROM {0} f WHERE {1} ORDER BY f.FechaSolicitud", Tabla, Condicion),
                                                             [GLOBAL].CONFIG.SystemConnectionString, Valores)
            dt.Columns.Add("FechaVencimiento", GetType(Date))
            For Each r As DataRow In dt.Rows
                If Not IsDBNull(r("FechaSolicitud")) Then r("FechaVencimiento") = CDate(r("FechaSolicitud")).AddHours(HorasPlazoRespuesta)
            Next
            Return dt
        End Function

        ''' <summary>Solicitudes cuyos Id regresa la consulta.</summary>
        Private Function Leer(ByVal Sql As String, ByVal ParamArray Valores() As Object) As List(Of CLS_FacturasCancelacion_Info)
            Dim cs As String = [GLOBAL].CONFIG.SystemConnectionString
            Return SqlHelper.ExecuteDatatable(Sql, cs, Valores).Rows.Cast(Of DataRow).Select(Function(r) CLS_LibroEntidades.Leer(Of CLS_FacturasCancelacion_Info)(BookName, "Id", r("Id"), cs)).ToList
        End Function

        ''' <summary>Agrega los elementos a los valores de la consulta y regresa sus parámetros (@pN, ...).</summary>
        Private Shared Function Lista(Of T)(ByVal Valores As List(Of Object), ByVal Elementos As IEnumerable(Of T)) As String
            Return String.Join(", ", Elementos.Select(Function(e)
                                                          Valores.Add(e)
                                                          Return "@p" & (Valores.Count - 1)
                                                      End Function).ToList)
        End Function
#End Region
    End Class
End Namespace
