Imports System.Collections.Specialized
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Xml.Linq
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.DefaultBooks
Imports LORVAVEX.MINETRA.Satelites.Facturak.EntityObjects
Imports LORVAVEX.PROCNASA

Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
    ''' <summary>
    ''' Cancelación de CFDI ante el SAT (dirección en Config99.xml, ServicioSAT): cancelar los
    ''' emitidos, consultar su estado y responder las solicitudes de cancelación de los proveedores.
    ''' </summary>
    Partial Public Class CLS_CancelacionCFDI
        Private Const CodigoCancelado As String = "201"
        Private Const CodigoPreviamenteCancelado As String = "202"
        Private Const CodigoRespuestaRecibida As String = "1000"

#Region "Solicitudes recibidas"
        ''' <summary>
        ''' Acepta ante el SAT la solicitud de cancelación pendiente del UUID, dirigida a la compañía,
        ''' y la marca aceptada en el libro si ahí está.
        ''' </summary>
        Public Sub AceptarCancelacion(ByVal UUID As String, ByVal Motivo As String)
            Responder(UUID, "Aceptacion", Motivo, CLS_ComprobanteInfo.eEstatusCancelacion.AceptacionCancelacion, "Aceptado")
        End Sub

        ''' <summary>
        ''' Rechaza ante el SAT la solicitud de cancelación pendiente del UUID, dirigida a la compañía,
        ''' y la marca rechazada en el libro si ahí está.
        ''' </summary>
        Public Sub RechazarCancelacion(ByVal UUID As String, ByVal Motivo As String)
            Responder(UUID, "Rechazo", Motivo, CLS_ComprobanteInfo.eEstatusCancelacion.RechazoCancelacion, "Rechazado")
        End Sub

        Private Sub Responder(ByVal UUID As String, ByVal Respuesta As String, ByVal Motivo As String, ByVal EstatusCancelacion As CLS_ComprobanteInfo.eEstatusCancelacion, ByVal Estatus As String)
            Try
                Dim Compania = (New CLS_CompaniaBAL).GetCompaniaInfo
                If Compania Is Nothing Then Throw New Exception("No se ha configurado la información de compañía emisora en el sistema")
                Dim Acuse As XElement = LlamarSAT("respuesta", New NameValueCollection From {{"receptor", Compania.Rfc}, {"uuid", UUID}, {"respuesta", Respuesta}, {"motivo", Motivo}})
                Dim Codigo As String = Acuse...<EstatusUUID>.Value
                If Codigo <> CodigoRespuestaRecibida Then Throw New Exception(String.Format("El SAT no registró la respuesta del UUID {0} (código {1}).", UUID, Codigo))
                Dim FacturasBAL As New CLS_FacturasCancelacion_BAL
                Dim Info As CLS_FacturasCancelacion_Info = FacturasBAL.GetCancelacionInfo(UUID)
                If Info IsNot Nothing Then
                    Info.EstatusCancelacion = EstatusCancelacion
                    Info.Estatus = Estatus
                    Info.FechaCancelacion = Date.Now
                    Info.UsuarioEstatus = [GLOBAL].gUsuario?.Login
                    If Not String.IsNullOrWhiteSpace(Motivo) Then Info.MotivoCancelacion = Motivo
                    FacturasBAL.Save(Info)
                End If
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_CancelacionCFDI.Responder: {0}", ex.Message))
            End Try
        End Sub
#End Region

#Region "Comprobantes emitidos"
        ''' <summary>
        ''' Pide al SAT cancelar un CFDI emitido y regresa el acuse (XML). Un CFDI que requiere la
        ''' aceptación del receptor queda en proceso hasta que éste responde.
        ''' </summary>
        Public Function CancelarCFDI(ByVal UUID As String, ByVal RFCEmisor As String, ByVal RFCReceptor As String, ByVal Total As Double, ByVal Motivo As String) As String
            Try
                Dim Acuse As XElement = LlamarSAT("cancelar", New NameValueCollection From {{"uuid", UUID}, {"emisor", RFCEmisor}, {"receptor", RFCReceptor},
                                                                                          {"total", Total.ToString(Globalization.CultureInfo.InvariantCulture)}, {"motivo", Motivo}})
                Dim Codigo As String = Acuse...<EstatusUUID>.Value
                If Codigo <> CodigoCancelado AndAlso Codigo <> CodigoPreviamenteCancelado Then Throw New Exception(String.Format("El SAT no aceptó la cancelación del UUID {0} (código {1}).", UUID, Codigo))
                Return Acuse.ToString
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_CancelacionCFDI.CancelarCFDI: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' Consulta al SAT el estado del CFDI identificado por UUID, RFC emisor, RFC receptor y total
        ''' (CLS_ComprobanteBAL.GetCfdiStatus).
        ''' </summary>
        Public Function ConsultarEstatus(ByVal UUID As String, ByVal RFCEmisor As String, ByVal RFCReceptor As String, ByVal Total As Double) As CLS_CfdiStatusInfo
            Try
                Return CLS_ComprobanteBAL.GetCfdiStatus(RFCEmisor, RFCReceptor, Total, UUID)
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_CancelacionCFDI.ConsultarEstatus: {0}", ex.Message))
            End Try
        End Function
#End Region

        ''' <summary>
        ''' Envía los valores al servicio del SAT y regresa su respuesta XML; un error del servicio
        ''' llega como excepción con el texto que el servicio devolvió.
        ''' </summary>
        Friend Shared Function LlamarSAT(ByVal Servicio As String, ByVal Valores As NameValueCollection) As XElement
            Try
                Using Cliente As New WebClient
                    Return XElement.Parse(Encoding.UTF8.GetString(Cliente.UploadValues([GLOBAL].CONFIG.UrlServicioSAT & Servicio, Valores)))
                End Using
            Catch ex As WebException When ex.Response IsNot Nothing
                Using Lector As New StreamReader(ex.Response.GetResponseStream)
                    Throw New Exception(String.Format("{0} {1}", ex.Message, Lector.ReadToEnd))
                End Using
            End Try
        End Function
    End Class
End Namespace
