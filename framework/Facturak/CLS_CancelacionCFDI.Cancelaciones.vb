' Lo que las pantallas de cancelaciones piden a CLS_CancelacionCFDI: consultar al SAT las respuestas de los clientes
' y las solicitudes de los proveedores, completar los datos de esas solicitudes desde los comprobantes recibidos
' (Facturak) o el archivo de Guardata, y los correos de respuesta y al administrador (plantillas del libro
' EmailTemplate, servidor de correo de Estuder).
Imports System.Collections.Specialized
Imports System.Globalization
Imports System.Xml.Linq
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.DefaultBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks
Imports LORVAVEX.MINETRA.Satelites.Facturak.EntityObjects
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.BusinessLayer

Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
    Partial Public Class CLS_CancelacionCFDI
        ''' <summary>Columna de las consultas de solicitudes con la nota (estado de la respuesta) del renglón.</summary>
        Public Const FIELD_NAME_RESPONSE_STATUS As String = "Observaciones"
        ''' <summary>Columna de las consultas de solicitudes que dice si el sistema está en producción.</summary>
        Public Const FIELD_NAME_SELECT_ITEM As String = "EnProduccion"

#Region "Propiedades"
        ''' <summary>Búsqueda de los comprobantes recibidos en Facturak; sin ella no se buscan ahí.</summary>
        Public Property InvoiceFunctions As eFacturasWinForms.CLS_Invoices
        ''' <summary>Búsqueda en el archivo de Guardata; sin ella no se busca ahí.</summary>
        Public Property Interface2Guardata As eFacturasWinForms.CLS_Interface2Guardata
        ''' <summary>UUID cuyas solicitudes cambiaron (o llegaron) en la última consulta.</summary>
        Public Property LastConsultedUUIDs As List(Of String)
#End Region

#Region "Consultas al SAT"
        ''' <summary>
        ''' Consulta al SAT las solicitudes de la compañía a sus clientes (Emitidas) que siguen en proceso y guarda su nuevo
        ''' estado. HorasMinimas deja fuera las solicitudes más recientes; UUIDs (si no es Nothing) limita la consulta a esos.
        ''' Cada cambio se agrega a Mensajes. Un error se lanza con LanzarErrores; si no, va a Mensajes y regresa False.
        ''' </summary>
        Public Function ConsultarRespuestasPendientesDeClientes(ByVal HorasMinimas As Integer, ByVal Mensajes As List(Of String), ByVal UUIDs As List(Of String), ByVal LanzarErrores As Boolean) As Boolean
            LastConsultedUUIDs = New List(Of String)
            Dim Errores As New List(Of String)
            Try
                Dim BAL As New CLS_FacturasCancelacion_BAL
                For Each r As DataRow In BAL.GetCancelacionesPendientes(CLS_FacturasCancelacion_Info.eTipoCancelacion.Emitidas, False).Rows
                    Dim UUID As String = Convert.ToString(r("UUID"))
                    If UUIDs IsNot Nothing AndAlso Not UUIDs.Contains(UUID) Then Continue For
                    If HorasMinimas > 0 AndAlso Not IsDBNull(r("FechaSolicitud")) AndAlso CDate(r("FechaSolicitud")) > Date.Now.AddHours(-HorasMinimas) Then Continue For
                    Try
                        Dim Info As CLS_FacturasCancelacion_Info = BAL.GetCancelacionInfo(UUID)
                        Actualizar(BAL, Info, ConsultarEstatus(UUID, Info.RFCEmisor, Info.RFCReceptor, Info.Total), False, Mensajes)
                    Catch ex As Exception
                        Errores.Add(String.Format("{0}: {1}", UUID, ex.Message))
                    End Try
                Next
            Catch ex As Exception
                Errores.Add(ex.Message)
            End Try
            Return Terminar("CLS_CancelacionCFDI.ConsultarRespuestasPendientesDeClientes", Errores, Mensajes, LanzarErrores)
        End Function

        ''' <summary>
        ''' Consulta al SAT las solicitudes de cancelación de los proveedores pendientes de respuesta de la compañía: da de
        ''' alta (en proceso) las nuevas y, de las que el libro tiene en proceso y el SAT ya no, guarda el estado que el SAT
        ''' les da. Cada cambio se agrega a Mensajes. Un error se lanza con LanzarErrores; si no, va a Mensajes y regresa False.
        ''' </summary>
        Public Function ConsultarRespuestasPendientesAProveedores(ByVal Mensajes As List(Of String), ByVal LanzarErrores As Boolean) As Boolean
            LastConsultedUUIDs = New List(Of String)
            Dim Errores As New List(Of String)
            Try
                Dim Compania = (New CLS_CompaniaBAL).GetCompaniaInfo
                If Compania Is Nothing Then Throw New Exception("No se ha configurado la información de compañía emisora en el sistema")
                Dim BAL As New CLS_FacturasCancelacion_BAL
                Dim Pendientes As List(Of XElement) = LlamarSAT("pendientes", New NameValueCollection From {{"receptor", Compania.Rfc}}).<UUID>.ToList
                For Each p As XElement In Pendientes
                    Dim Info As CLS_FacturasCancelacion_Info = If(BAL.GetCancelacionInfo(p.Value), New CLS_FacturasCancelacion_Info With {.UUID = p.Value,
                        .Tipo = CLS_FacturasCancelacion_Info.eTipoCancelacion.Recibidas, .RFCReceptor = Compania.Rfc, .ReceptorRazonSocial = Compania.RazonSocial})
                    If String.IsNullOrWhiteSpace(Info.RFCEmisor) Then Info.RFCEmisor = p.@RfcEmisor
                    If Info.Total = 0 AndAlso p.@Total IsNot Nothing Then Info.Total = Double.Parse(p.@Total, CultureInfo.InvariantCulture)
                    If Info.Id = 0 OrElse Info.EstatusCancelacion <> CLS_ComprobanteInfo.eEstatusCancelacion.EnProceso Then
                        Info.FechaSolicitud = Date.Now
                        Info.EstatusCancelacion = CLS_ComprobanteInfo.eEstatusCancelacion.EnProceso
                        LastConsultedUUIDs.Add(Info.UUID)
                        Mensajes?.Add(String.Format("Solicitud de cancelación del UUID {0} del emisor {1}.", Info.UUID, Info.RFCEmisor))
                    End If
                    Info.FechaVerificacion = Date.Now
                    BAL.Save(Info)
                Next
                For Each r As DataRow In BAL.GetCancelacionesPendientes(CLS_FacturasCancelacion_Info.eTipoCancelacion.Recibidas, False).Rows
                    Dim UUID As String = Convert.ToString(r("UUID"))
                    If Pendientes.Any(Function(p) p.Value = UUID) Then Continue For
                    Try
                        Dim Info As CLS_FacturasCancelacion_Info = BAL.GetCancelacionInfo(UUID)
                        Actualizar(BAL, Info, ConsultarEstatus(UUID, Info.RFCEmisor, Info.RFCReceptor, Info.Total), True, Mensajes)
                    Catch ex As Exception
                        Errores.Add(String.Format("{0}: {1}", UUID, ex.Message))
                    End Try
                Next
            Catch ex As Exception
                Errores.Add(ex.Message)
            End Try
            Return Terminar("CLS_CancelacionCFDI.ConsultarRespuestasPendientesAProveedores", Errores, Mensajes, LanzarErrores)
        End Function

        ''' <summary>
        ''' Guarda en la solicitud el estado que da el SAT; un cambio se anota en LastConsultedUUIDs y en Mensajes.
        ''' </summary>
        Private Sub Actualizar(ByVal BAL As CLS_FacturasCancelacion_BAL, ByVal Info As CLS_FacturasCancelacion_Info, ByVal Estado As CLS_CfdiStatusInfo, ByVal Recibida As Boolean, ByVal Mensajes As List(Of String))
            Dim Nuevo As CLS_ComprobanteInfo.eEstatusCancelacion
            Select Case If(Estado.EstatusCancelacion, String.Empty).ToLowerInvariant
                Case "solicitud rechazada" : Nuevo = If(Recibida, CLS_ComprobanteInfo.eEstatusCancelacion.RechazoCancelacion, CLS_ComprobanteInfo.eEstatusCancelacion.SolicitudRechazada)
                Case "cancelado con aceptación" : Nuevo = If(Recibida, CLS_ComprobanteInfo.eEstatusCancelacion.AceptacionCancelacion, CLS_ComprobanteInfo.eEstatusCancelacion.CanceladoConAceptacion)
                Case "cancelado sin aceptación" : Nuevo = CLS_ComprobanteInfo.eEstatusCancelacion.CanceladoSinAceptacion
                Case "plazo vencido" : Nuevo = CLS_ComprobanteInfo.eEstatusCancelacion.PlazoVencido
                Case Else : Nuevo = If(Estado.Estado = "Cancelado", CLS_ComprobanteInfo.eEstatusCancelacion.Cancelado, CType(Info.EstatusCancelacion, CLS_ComprobanteInfo.eEstatusCancelacion))
            End Select
            If Estado.Estado <> "No Encontrado" Then Info.Estatus = Estado.Estado
            Info.FechaVerificacion = Date.Now
            If Nuevo <> Info.EstatusCancelacion Then
                Info.EstatusCancelacion = Nuevo
                Info.FechaCancelacion = Date.Now
                LastConsultedUUIDs.Add(Info.UUID)
                Mensajes?.Add(String.Format("UUID {0} ({1}{2}): {3}.", Info.UUID, Info.FolioSerie, Info.FolioNumber, GetEstatusCancelacion(Nuevo)))
            End If
            BAL.Save(Info)
        End Sub

        Private Shared Function Terminar(ByVal Metodo As String, ByVal Errores As List(Of String), ByVal Mensajes As List(Of String), ByVal LanzarErrores As Boolean) As Boolean
            If Errores.Count = 0 Then Return True
            If LanzarErrores Then Throw New Exception(String.Format("{0}: {1}", Metodo, String.Join(" ", Errores)))
            Mensajes?.AddRange(Errores)
            Return False
        End Function

        ''' <summary>
        ''' Texto del estatus de cancelación; vacío para un valor que no tiene.
        ''' </summary>
        Public Shared Function GetEstatusCancelacion(ByVal EstatusCancelacion As CLS_ComprobanteInfo.eEstatusCancelacion) As String
            Dim Textos() As String = {"Ninguno", "Cancelado", "Sin Aceptación", "Cancelado C Aceptación", "Aceptada Cancelación", "Plazo Vencido", "En Proceso", "Rechazo de Solicitud", "Rechazo Cancelación"}
            Return If(EstatusCancelacion >= 0 AndAlso EstatusCancelacion < Textos.Length, Textos(EstatusCancelacion), String.Empty)
        End Function
#End Region

#Region "Datos de las solicitudes"
        ''' <summary>
        ''' Completa las solicitudes de proveedores en proceso a las que les faltan datos del comprobante: los toma del
        ''' comprobante recibido (InvoiceFunctions) o, si no está, del archivo de Guardata (Interface2Guardata), y el correo
        ''' del emisor del catálogo de proveedores.
        ''' </summary>
        Public Sub AutoCompletarInformacionComprobantes()
            Try
                Dim BAL As New CLS_FacturasCancelacion_BAL
                For Each Info As CLS_FacturasCancelacion_Info In BAL.GetCancelacionesPorResponderSinEmisor()
                    Dim c As CLS_ComprobanteInfo = InvoiceFunctions?.GetComprobanteRecibido(Info.UUID)
                    If c IsNot Nothing Then
                        Info.ComprobanteId = c.Id : Info.ComprobanteBookId = c.ComprobanteBookId : Info.OperacionId = c.OperationId : Info.OperacionBookId = c.OperationBookId
                        Completar(Info, c.EmisorRFC, c.EmisorNombre, c.Serie, c.Folio, c.Fecha, c.Total)
                    Else
                        Dim g As Guardata.Core.EntityObjects.CLS_gMaestraInfo = Interface2Guardata?.GetComprobante(Info.UUID)
                        If g IsNot Nothing Then Completar(Info, g.RFCEmisor, g.RazonSocialEmisor, g.Serie, g.Folio, g.FechaFacturacion, g.Total)
                    End If
                    If String.IsNullOrWhiteSpace(Info.EmailEmisor) AndAlso Not String.IsNullOrWhiteSpace(Info.RFCEmisor) Then Info.EmailEmisor = (New CLS_SupplierBAL).GetEntityObjectByRfc(Info.RFCEmisor)?.Email
                    BAL.Save(Info)
                Next
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_CancelacionCFDI.AutoCompletarInformacionComprobantes: {0}", ex.Message))
            End Try
        End Sub

        Private Shared Sub Completar(ByVal Info As CLS_FacturasCancelacion_Info, ByVal RFCEmisor As String, ByVal RazonSocial As String, ByVal Serie As String, ByVal Folio As String, ByVal Fecha As Date, ByVal Total As Double)
            If String.IsNullOrWhiteSpace(Info.RFCEmisor) Then Info.RFCEmisor = RFCEmisor
            Info.EmisorRazonSocial = RazonSocial
            Info.FolioSerie = Serie
            Info.FolioNumber = Folio
            Info.FechaEmision = Fecha
            If Info.Total = 0 Then Info.Total = Total
        End Sub
#End Region

#Region "Correos"
        ''' <summary>
        ''' Avisa al emisor (EmailEmisor, direcciones separadas por ";") que la compañía aceptó o rechazó (Rechazo) la
        ''' cancelación, con la plantilla de aceptación o de rechazo y los Comentarios.
        ''' </summary>
        Public Function NotificarRespuestaAProveedor(ByVal Info As CLS_FacturasCancelacion_Info, ByVal Rechazo As Boolean, ByVal Comentarios As String) As Boolean
            Try
                If Info Is Nothing Then Throw New Exception("No contiene parámetros la Cancelación")
                Return Enviar(Info.EmailEmisor, If(Rechazo, "PlantillaDeRechazoDeCancelaciones", "PlantillaDeAceptacionDeCancelaciones"), New Dictionary(Of String, String) From {
                    {"[[UUID]]", Info.UUID}, {"[[RFCEmisor]]", Info.RFCEmisor}, {"[[RFCReceptor]]", Info.RFCReceptor}, {"[[FechaEmision]]", Info.FechaEmision.ToShortDateString},
                    {"[[Total]]", Info.Total.ToString("$#,##0.00")}, {"[[FechaCancelacion]]", Info.FechaCancelacion.ToString}, {"[[Comentarios]]", Comentarios}})
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_CancelacionCFDI.NotificarRespuestaAProveedor: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' Envía a los administradores (Estuder) los mensajes de la consulta de cancelaciones, con la plantilla de consulta.
        ''' Sin mensajes no envía nada y regresa False.
        ''' </summary>
        Public Function NotificarAdministrador(ByVal Mensajes As List(Of String)) As Boolean
            Try
                If Mensajes Is Nothing OrElse Mensajes.Count = 0 Then Return False
                Return Enviar(LeerServidorCorreo.AdministratorEmail, "PlantillaDeConsultaDeCancelaciones", New Dictionary(Of String, String) From {
                    {"[[DiaConsulta]]", Date.Now.ToLongDateString}, {"[[ListaResultadosTabla]]", "<ul><li>" & String.Join("</li><li>", Mensajes.Select(Function(m) Net.WebUtility.HtmlEncode(m))) & "</li></ul>"},
                    {"[[DiaEnvio]]", Date.Now.ToLongDateString}, {"[[HoraEvento]]", Date.Now.ToLongTimeString}})
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_CancelacionCFDI.NotificarAdministrador: {0}", ex.Message))
            End Try
        End Function

        Private Shared Function LeerServidorCorreo() As CLS_EstuderConfigurationInfo
            Dim Servidor As CLS_EstuderConfigurationInfo = (New CoreFoundation.Estuder.DataLayer.CLS_CONFIG99).GetConfig()
            If Servidor Is Nothing OrElse String.IsNullOrWhiteSpace(Servidor.SmtpServer) OrElse Servidor.SmtpPort <= 0 Then Throw New Exception("No se han definido parámetros para el envío de correos electrónicos")
            Return Servidor
        End Function

        ''' <summary>
        ''' Envía la plantilla, con sus marcas reemplazadas en asunto y cuerpo, a las direcciones válidas de Para.
        ''' </summary>
        Private Shared Function Enviar(ByVal Para As String, ByVal NombrePlantilla As String, ByVal Marcas As Dictionary(Of String, String)) As Boolean
            Dim Servidor As CLS_EstuderConfigurationInfo = LeerServidorCorreo()
            Dim Destinatarios As List(Of String) = If(Para, String.Empty).Split(";"c).Select(Function(d) d.Trim).Where(Function(d) CLS_Email.IsValidEmailAddress(d)).ToList
            If Destinatarios.Count = 0 Then Throw New Exception("No hay una dirección de correo válida a quién enviar el aviso")
            Dim Plantilla As CLS_EmailTemplateInfo = (New CLS_EmailTemplate).GetEmailTemplate(NombrePlantilla)
            If Plantilla Is Nothing Then Throw New Exception(String.Format("No se encuentra definido el diseño de plantilla de correo {0}", NombrePlantilla))
            For Each m As KeyValuePair(Of String, String) In Marcas
                Plantilla.Subject = Plantilla.Subject.Replace(m.Key, m.Value)
                Plantilla.Body = Plantilla.Body.Replace(m.Key, m.Value)
            Next
            CLS_Email.SendEmailMessage(Servidor.SmtpServer, Servidor.SmtpPort, Servidor.SmtpLogin, Servidor.SmtpPass, Plantilla.EmailSender, Plantilla.DisplayName,
                                       Destinatarios, Plantilla.Subject, Plantilla.Body, False, True, Nothing, Servidor.SmtpSSL)
            Return True
        End Function
#End Region
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms
    ''' <summary>
    ''' Funciones de Facturak sobre sus comprobantes que usa la cancelación.
    ''' </summary>
    Public Class CLS_Invoices
        ''' <summary>
        ''' Comprobante recibido con el UUID; Nothing cuando no está o el proyecto no tiene el libro de recibidos.
        ''' </summary>
        Public Function GetComprobanteRecibido(ByVal UUID As String) As CLS_ComprobanteInfo
            Try
                If MOD_Funciones.GetSatelliteAlert([GLOBAL].CONFIG.SystemConnectionString, eFacturasCore.Entity.CLS_Satellite.ValidaNet) IsNot Nothing Then Return Nothing
                Return New BusinessLayer.CLS_ReceivedComprobanteBAL().GetComprobante(UUID)
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_Invoices.GetComprobanteRecibido: {0}", ex.Message))
            End Try
        End Function
    End Class

    ''' <summary>
    ''' Enlace de Facturak con el archivo de comprobantes de Guardata (el proyecto de la configuración general).
    ''' </summary>
    Public Class CLS_Interface2Guardata
        ''' <summary>
        ''' Comprobante archivado en Guardata con el UUID; Nothing cuando no está o el proyecto de Guardata no tiene archivo.
        ''' </summary>
        Public Function GetComprobante(ByVal UUID As String) As Guardata.Core.EntityObjects.CLS_gMaestraInfo
            Try
                Dim Config = (New CoreFoundation.eBook.BusinessLayer.Facturak.CLS_GeneralConfigBAL).LoadGeneralConfiguracion()
                Dim cs As String = MOD_Funciones.GetProjectConnectionString(If(Config Is Nothing, 0, Config.IdGuardataProject))
                If MOD_Funciones.GetSatelliteAlert(cs, eFacturasCore.Entity.CLS_Satellite.Guardata) IsNot Nothing Then Return Nothing
                Return New Business.CLS_gMaestraBAL().GetEntityObjectsByUUID(UUID, cs)
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_Interface2Guardata.GetComprobante: {0}", ex.Message))
            End Try
        End Function
    End Class
End Namespace
