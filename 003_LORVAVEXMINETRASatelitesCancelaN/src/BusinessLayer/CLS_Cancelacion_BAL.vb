' Sends the emails that report on invoice cancellation requests, and runs the batch that accepts
' or rejects pending requests. Each notifier reads SMTP settings from CLS_CONFIG99, validates them
' and keeps the valid addresses from a semicolon-separated list. It then loads a named template
' through CLS_EmailTemplate, fills its [[...]] placeholders and passes the result to
' CLS_Email.SendEmailMessage. GetPlantilla and the two GetPlantillaCancelacion overloads build the
' HTML tables that fill [[ListaResultadosTabla]]. ReponderSolicitudesCancelacion reads a table
' shaped by ConfiguracionTablaComprobantes and points the shared PROCNASA.GLOBAL.CONFIG at each
' receiver's project before answering that request through ResponderSolicitudCancelacion.
Imports System.Text
Imports System.Threading
Imports CLS_CONFIG99 = LORVAVEX.MINETRA.CoreFoundation.Estuder.DataLayer.CLS_CONFIG99
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBook
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.DefaultBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.DefaultBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.Facturak
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks
Imports LORVAVEX.MINETRA.Satelites.CancelaNET.EntityObjects
Imports LORVAVEX.MINETRA.Satelites.Facturak
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.Facturak.EntityObjects
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.BackgroundTask
Imports LORVAVEX.PROCNASA.BusinessLayer
Imports LORVAVEX.PROCNASA.DataAccess


Namespace BusinessLayer

    ''' <summary>
    ''' Apart from LastConsultedUUIDs, an instance keeps no state between calls. Each method builds
    ''' its own configuration, template and business-layer objects, so one instance can serve many
    ''' calls. The batch methods also create new instances of this class after each connection
    ''' switch.
    ''' </summary>
    Public Class CLS_Cancelacion_BAL

#Region "Const And Structures"
        ''' <summary>
        ''' Keys passed to CLS_EmailTemplate.GetEmailTemplate. PlantillaDeCorreoConDisenAceptacion
        ''' and PlantillaDeCorreoConDiseñoAceptacion hold the same key, so both load the same stored
        ''' template; editing one string without the other makes them load different templates.
        ''' </summary>
        Public Structure EmailTemplateNames

            ''' <summary>
            ''' Consulta de Cancelaciones
            ''' </summary>
            Public Const PlantillaDeCorreoConDisenoConsulta As String = "PlantillaDeConsultaDeCancelaciones"
            ''' <summary>
            ''' Aceptamos
            ''' </summary>
            Public Const PlantillaDeCorreoConDisenAceptacion As String = "PlantillaDeAceptacionDeCancelaciones"

            Public Const SolicitudCancelacionFacturas As String = "SolicitudCancelacionFacturas"
            Public Const ConsultaCancelacionFacturas As String = "ConsultaCancelacionFacturas"
            ''' <summary>
            ''' These two keys are the templates that NotificarRespuestaAProveedorPlantilla and
            ''' NotificarRespuestaMultipleAProveedorPlantilla load, picked by their accept/reject
            ''' flag; renaming a stored template means updating the matching constant here.
            ''' </summary>
            Public Const AceptarCancelacionDeProveedor As String = "AceptarCancelacionDeProveedor"
            Public Const RechazarCancelacionDeProveedor As String = "RechazarCancelacionDeProveedor"


            ''' <summary>
            ''' Diseño de correo para Aceptación de Cancelación
            ''' </summary>
            Public Const PlantillaDeCorreoConDiseñoAceptacion As String = "PlantillaDeAceptacionDeCancelaciones"
            ''' <summary>
            ''' Diseño de correo para Rechazo de Cancelación
            ''' </summary>
            Public Const PlantillaDeCorreoConDiseñoRechazo As String = "PlantillaDeRechazoDeCancelaciones"
        End Structure

#End Region

#Region "Properties"
        ''' <summary>
        ''' Read by the two NotificarResumen... methods to pick the sentence for [[DiaConsulta]].
        ''' When it is Nothing or empty they use the "encontró [[Coincidencias]] facturas" wording;
        ''' when it holds at least one UUID they use the "realizó la consulta" wording. It has no
        ''' effect on any other method.
        ''' </summary>
        Property LastConsultedUUIDs As List(Of String)

#End Region

#Region "Methods"

        ''' <summary>
        ''' Sends a fixed error message carrying codError to every valid address in
        ''' AdministratorEmail. It uses the consultation template only for its sender and display
        ''' name, because the subject and body are overwritten below. It returns True once
        ''' SendEmailMessage returns, and any failure is rethrown as a new Exception whose message
        ''' prefixes the original one.
        ''' </summary>
        Public Function NotificarErrorAdministradores(ByVal codError As String) As Boolean
            Try
                ' A null or empty error code returns False before any configuration is read, so no
                ' mail goes out and no exception is raised.
                If String.IsNullOrEmpty(codError) Then
                    Return False
                End If
                ' A Nothing configuration and an incomplete one raise the same message text, so
                ' callers can't tell them apart from the message alone.
                Dim EstuderConfigInfo As CLS_EstuderConfigurationInfo = (New CLS_CONFIG99).GetConfig()
                If EstuderConfigInfo Is Nothing Then
                    Throw New Exception("No se han definido parámetros para el envío de correos electrónicos")
                End If
                ' When the global LicenseSerial equals "ZHQ", only server, login and a port above
                ' zero are required, and a blank password is accepted. Under any other serial the
                ' password must also be non-blank. ChangeConfig99Connection rewrites
                ' LicenseSerial, so which rule applies depends on the project selected last.
                If PROCNASA.GLOBAL.CONFIG.LicenseSerial = "ZHQ" Then
                    If String.IsNullOrWhiteSpace(EstuderConfigInfo.SmtpServer) OrElse EstuderConfigInfo.SmtpPort <= 0 OrElse String.IsNullOrWhiteSpace(EstuderConfigInfo.SmtpLogin) Then
                        EstuderConfigInfo.SmtpPass = String.Empty
                        Throw New Exception("No se han definido parámetros para el envío de correos electrónicos")
                    End If
                Else
                    If String.IsNullOrWhiteSpace(EstuderConfigInfo.SmtpServer) OrElse EstuderConfigInfo.SmtpPort <= 0 OrElse
                    String.IsNullOrWhiteSpace(EstuderConfigInfo.SmtpLogin) OrElse
                    String.IsNullOrWhiteSpace(EstuderConfigInfo.SmtpPass) Then
                        Throw New Exception("No se han definido parámetros para el envío de correos electrónicos")
                    End If
                End If
                Dim EmailsERror As New List(Of String)
                Dim emails() As String = EstuderConfigInfo.AdministratorEmail.Split(New String() {";"}, StringSplitOptions.RemoveEmptyEntries)
                For Each email As String In emails
                    If Not String.IsNullOrWhiteSpace(email) AndAlso CLS_Email.IsValidEmailAddress(email) Then
                        EmailsERror.Add(email)
                    End If
                Next
                ' If every address was dropped, the method throws rather than sending to nobody.
                ' The message is the same one used for missing SMTP settings.
                If EmailsERror.Count <= 0 Then
                    Throw New Exception("No se han definido parámetros para el envío de correos electrónicos")
                End If
                ' The template must exist even though its subject and body are replaced next,
                ' because EmailSender and DisplayName still come from it.
                Dim EmailTemplateInfo As CLS_EmailTemplateInfo = (New CLS_EmailTemplate).GetEmailTemplate(EmailTemplateNames.PlantillaDeCorreoConDisenoConsulta)
                If EmailTemplateInfo Is Nothing Then
                    Throw New Exception($"No se encuentra definido el diseño de plantilla de correo {EmailTemplateNames.PlantillaDeCorreoConDisenoConsulta}")
                End If
                EmailTemplateInfo.Subject = "Ocurrió Un Error en el proceso de Cancelaciones"
                EmailTemplateInfo.Body = "En la Empresa [[RazonSocial]], fecha de envio del mensaje [[DiaEnvio]], el proceso de consultas de cancelaciones [[NumeroEvento]], realizó el repositorio correspondiente al evento del dia [[DiaConsulta]] y hora [[HoraEvento]]. Código de error: [[Error]]"
                Dim CompaniaBAL As New CLS_CompaniaBAL
                Dim HoraEvento As String = String.Empty ' "dia [[DiaConsulta]] y hora [[HoraEvento]]
                ' GetCompaniaInfo is called for each placeholder pass. If it returns Nothing,
                ' reading RazonSocial throws and the method fails through the wrapping catch.
                EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("[[RazonSocial]]", CompaniaBAL.GetCompaniaInfo.RazonSocial)
                EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("[[DiaEnvio]]", FormatDateTime(Now, DateFormat.LongDate))
                ' String.Replace swaps every occurrence, and HoraEvento is empty here, so this
                ' call strips all [[NumeroEvento]] markers from the body.
                EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("[[NumeroEvento]]", HoraEvento)
                ' Long time and long date text follow the current culture of the running thread,
                ' so the wording of these values varies by machine.
                EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("[[HoraEvento]]", Date.Now.ToLongTimeString())
                EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("[[NumeroEvento]]", "NA")
                EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("[[Error]]", codError)

                ' Mail goes out only when the body is non-empty; otherwise the method returns
                ' False without sending.
                If Not String.IsNullOrEmpty(EmailTemplateInfo.Body) Then
                    CLS_Email.SendEmailMessage(EstuderConfigInfo.SmtpServer, EstuderConfigInfo.SmtpPort, EstuderConfigInfo.SmtpLogin, EstuderConfigInfo.SmtpPass,
                                               EmailTemplateInfo.EmailSender, EmailTemplateInfo.DisplayName, EmailsERror, EmailTemplateInfo.Subject,
                                               EmailTemplateInfo.Body, False, True, Nothing, EstuderConfigInfo.SmtpSSL)
                    Return True
                End If
                Return False
            Catch ex As Exception
                ' The rethrown exception keeps only the original message text, not the original
                ' exception object, so the inner stack trace is not carried along.
                Throw New Exception($"Error al Notificar Error A Administradores {ex.Message}")
            End Try
        End Function

        ''' <summary>
        ''' Works like NotificarErrorAdministradores, but the recipients come from the
        ''' emailCancelanet argument rather than configuration, and the fixed body has no [[Error]]
        ''' placeholder. A Nothing argument makes Split throw, and the catch wraps that error.
        ''' </summary>
        Public Function NotificarErrorResponsables(ByVal emailCancelanet As String) As Boolean
            Try
                Dim EstuderConfigInfo As CLS_EstuderConfigurationInfo = (New CLS_CONFIG99).GetConfig()
                If EstuderConfigInfo Is Nothing Then
                    Throw New Exception("No se han definido parámetros para el envío de correos electrónicos")
                End If
                If PROCNASA.GLOBAL.CONFIG.LicenseSerial = "ZHQ" Then
                    If String.IsNullOrWhiteSpace(EstuderConfigInfo.SmtpServer) OrElse EstuderConfigInfo.SmtpPort <= 0 OrElse String.IsNullOrWhiteSpace(EstuderConfigInfo.SmtpLogin) Then
                        EstuderConfigInfo.SmtpPass = String.Empty
                        Throw New Exception("No se han definido parámetros para el envío de correos electrónicos")
                    End If
                Else
                    If String.IsNullOrWhiteSpace(EstuderConfigInfo.SmtpServer) OrElse EstuderConfigInfo.SmtpPort <= 0 OrElse
                    String.IsNullOrWhiteSpace(EstuderConfigInfo.SmtpLogin) OrElse
                    String.IsNullOrWhiteSpace(EstuderConfigInfo.SmtpPass) Then
                        Throw New Exception("No se han definido parámetros para el envío de correos electrónicos")
                    End If
                End If
                Dim EmailsERror As New List(Of String)
                ' Same filtering as for administrators: split on ";", drop empty parts, and keep
                ' only addresses that pass IsValidEmailAddress.
                Dim emails() As String = emailCancelanet.Split(New String() {";"}, StringSplitOptions.RemoveEmptyEntries)
                For Each email As String In emails
                    If Not String.IsNullOrWhiteSpace(email) AndAlso CLS_Email.IsValidEmailAddress(email) Then
                        EmailsERror.Add(email)
                    End If
                Next
                If EmailsERror.Count <= 0 Then
                    Throw New Exception("No se han definido parámetros para el envío de correos electrónicos")
                End If
                Dim EmailTemplateInfo As CLS_EmailTemplateInfo = (New CLS_EmailTemplate).GetEmailTemplate(EmailTemplateNames.PlantillaDeCorreoConDisenoConsulta)
                If EmailTemplateInfo Is Nothing Then
                    Throw New Exception($"No se encuentra definido el diseño de plantilla de correo {EmailTemplateNames.PlantillaDeCorreoConDisenoConsulta}")
                End If
                ' Subject and body are fixed text, so the loaded template again supplies only the
                ' sender and display name.
                EmailTemplateInfo.Subject = "Ocurrió Un Error al Intentar Consultar al Sistema De Cancelaciones"
                EmailTemplateInfo.Body = "En la Empresa [[RazonSocial]], fecha de envio del mensaje [[DiaEnvio]], el proceso de consultas de cancelaciones [[NumeroEvento]], realizó el repositorio correspondiente al evento del dia [[DiaConsulta]] y hora [[HoraEvento]]."

                Dim CompaniaBAL As New CLS_CompaniaBAL
                Dim HoraEvento As String = String.Empty ' "dia [[DiaConsulta]] y hora [[HoraEvento]]
                EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("[[RazonSocial]]", CompaniaBAL.GetCompaniaInfo.RazonSocial)
                EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("[[DiaEnvio]]", FormatDateTime(Now, DateFormat.LongDate))
                EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("[[NumeroEvento]]", HoraEvento)
                EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("[[HoraEvento]]", Date.Now.ToLongTimeString())
                EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("[[NumeroEvento]]", "NA")
                If Not String.IsNullOrEmpty(EmailTemplateInfo.Body) Then
                    CLS_Email.SendEmailMessage(EstuderConfigInfo.SmtpServer, EstuderConfigInfo.SmtpPort, EstuderConfigInfo.SmtpLogin, EstuderConfigInfo.SmtpPass,
                                               EmailTemplateInfo.EmailSender, EmailTemplateInfo.DisplayName, EmailsERror, EmailTemplateInfo.Subject,
                                               EmailTemplateInfo.Body, False, True, Nothing, EstuderConfigInfo.SmtpSSL)
                    Return True
                End If
                Return False
            Catch ex As Exception
                Throw New Exception($"Error al Notificar Error A Administradores {ex.Message}")
            End Try
        End Function
        ''' <summary>
        ''' Sends a summary of the rows in dt to the addresses in CancelacionInfo, which is a
        ''' semicolon-separated address list, not a cancellation object. Unlike the error notifiers,
        ''' it keeps the template's own subject and body and only fills placeholders. The results
        ''' table comes from GetPlantilla, so dt needs the columns that method reads.
        ''' </summary>
        Public Function NotificarResumenCancelacionResponsables(ByVal CancelacionInfo As String, ByVal dt As DataTable) As Boolean
            Try
                Dim EstuderConfigInfo As CLS_EstuderConfigurationInfo = (New CLS_CONFIG99).GetConfig()
                If EstuderConfigInfo Is Nothing Then
                    Throw New Exception("No se han definido parámetros para el envío de correos electrónicos")
                End If
                If PROCNASA.GLOBAL.CONFIG.LicenseSerial = "ZHQ" Then
                    If String.IsNullOrWhiteSpace(EstuderConfigInfo.SmtpServer) OrElse EstuderConfigInfo.SmtpPort <= 0 OrElse String.IsNullOrWhiteSpace(EstuderConfigInfo.SmtpLogin) Then
                        EstuderConfigInfo.SmtpPass = String.Empty
                        Throw New Exception("No se han definido parámetros para el envío de correos electrónicos")
                    End If
                Else
                    If String.IsNullOrWhiteSpace(EstuderConfigInfo.SmtpServer) OrElse EstuderConfigInfo.SmtpPort <= 0 OrElse
                String.IsNullOrWhiteSpace(EstuderConfigInfo.SmtpLogin) OrElse
                String.IsNullOrWhiteSpace(EstuderConfigInfo.SmtpPass) Then
                        Throw New Exception("No se han definido parámetros para el envío de correos electrónicos")
                    End If
                End If

                Dim EmailsERror As New List(Of String)
                ' A Nothing or empty address string yields no recipients, which leads to the throw
                ' below.
                Dim emails() As String = CancelacionInfo.Split(New String() {";"}, StringSplitOptions.RemoveEmptyEntries)
                For Each email As String In emails
                    If Not String.IsNullOrWhiteSpace(email) AndAlso CLS_Email.IsValidEmailAddress(email) Then
                        EmailsERror.Add(email)
                    End If
                Next
                If EmailsERror.Count <= 0 Then
                    Throw New Exception("No se han definido parámetros para el envío de correos electrónicos")
                End If
                Dim EmailTemplateInfo As CLS_EmailTemplateInfo = (New CLS_EmailTemplate).GetEmailTemplate(EmailTemplateNames.PlantillaDeCorreoConDisenoConsulta)
                If EmailTemplateInfo Is Nothing Then
                    Throw New Exception($"No se encuentra definido el diseño de plantilla de correo {EmailTemplateNames.PlantillaDeCorreoConDisenoConsulta}")
                End If
                Dim CompaniaBAL As New CLS_CompaniaBAL
                Dim DiaConsulta As String = String.Empty
                Dim HoraEvento As String = String.Empty ' "dia [[DiaConsulta]] y hora [[HoraEvento]]
                ' The chosen sentence is substituted whole for [[DiaConsulta]] further down. It is
                ' the only text in this method that depends on LastConsultedUUIDs.
                If Not LastConsultedUUIDs Is Nothing AndAlso LastConsultedUUIDs.Count > 0 Then
                    DiaConsulta = "En la Empresa [[RazonSocial]], fecha de envio del mensaje [[DiaEnvio]], el proceso de Cancelaciones [[NumeroEvento]], realizó la consulta al servicio de SAT para Cancelación por el lapso del dia [[DiaConsulta]]"
                Else
                    DiaConsulta = "En la Empresa [[RazonSocial]], fecha de envio del mensaje [[DiaEnvio]], el proceso de Cancelaciones [[NumeroEvento]], encontró [[Coincidencias]]  facturas coincidentes a cancelar en el periodo de lapso del dia [[DiaConsulta]] y hora [[HoraEvento]]"
                End If
                EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("[[RazonSocial]]", CompaniaBAL.GetCompaniaInfo.RazonSocial)
                EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("[[DiaEnvio]]", FormatDateTime(Now, DateFormat.LongDate))
                EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("[[NumeroEvento]]", HoraEvento)
                EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("[[HoraEvento]]", Date.Now.ToLongTimeString())
                EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("[[DiaConsulta]]", DiaConsulta)
                ' GetPlantilla reads named columns from dt. A missing column or a Nothing table
                ' throws there, and the error comes back wrapped twice: once by GetPlantilla and
                ' once by this method's catch.
                EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("[[ListaResultadosTabla]]", GetPlantilla(dt))
                If Not String.IsNullOrEmpty(EmailTemplateInfo.Body) Then
                    CLS_Email.SendEmailMessage(EstuderConfigInfo.SmtpServer, EstuderConfigInfo.SmtpPort, EstuderConfigInfo.SmtpLogin, EstuderConfigInfo.SmtpPass,
                                               EmailTemplateInfo.EmailSender, EmailTemplateInfo.DisplayName, EmailsERror, EmailTemplateInfo.Subject,
                                               EmailTemplateInfo.Body, False, True, Nothing, EstuderConfigInfo.SmtpSSL)
                    Return True
                End If
                Return False
            Catch ex As Exception
                Throw New Exception($"Error Notificar Respuesta Al Proveedor {ex.Message}")
            End Try
        End Function

        ''' <summary>
        ''' Same as NotificarResumenCancelacionResponsables, except the recipients are the valid
        ''' addresses in the configured AdministratorEmail rather than an argument.
        ''' </summary>
        Public Function NotificarResumenCancelacionAdministrador(ByVal dt As DataTable) As Boolean
            Try
                Dim EstuderConfigInfo As CLS_EstuderConfigurationInfo = (New CLS_CONFIG99).GetConfig()
                If EstuderConfigInfo Is Nothing Then
                    Throw New Exception("No se han definido parámetros para el envío de correos electrónicos")
                End If
                If PROCNASA.GLOBAL.CONFIG.LicenseSerial = "ZHQ" Then
                    If String.IsNullOrWhiteSpace(EstuderConfigInfo.SmtpServer) OrElse EstuderConfigInfo.SmtpPort <= 0 OrElse String.IsNullOrWhiteSpace(EstuderConfigInfo.SmtpLogin) Then
                        EstuderConfigInfo.SmtpPass = String.Empty
                        Throw New Exception("No se han definido parámetros para el envío de correos electrónicos")
                    End If
                Else
                    If String.IsNullOrWhiteSpace(EstuderConfigInfo.SmtpServer) OrElse EstuderConfigInfo.SmtpPort <= 0 OrElse
                String.IsNullOrWhiteSpace(EstuderConfigInfo.SmtpLogin) OrElse
                String.IsNullOrWhiteSpace(EstuderConfigInfo.SmtpPass) Then
                        Throw New Exception("No se han definido parámetros para el envío de correos electrónicos")
                    End If
                End If

                Dim EmailsERror As New List(Of String)
                ' Administrator addresses come from the same configuration object that supplied
                ' the SMTP settings.
                Dim emails() As String = EstuderConfigInfo.AdministratorEmail.Split(New String() {";"}, StringSplitOptions.RemoveEmptyEntries)
                For Each email As String In emails
                    If Not String.IsNullOrWhiteSpace(email) AndAlso CLS_Email.IsValidEmailAddress(email) Then
                        EmailsERror.Add(email)
                    End If
                Next
                If EmailsERror.Count <= 0 Then
                    Throw New Exception("No se han definido parámetros para el envío de correos electrónicos")
                End If
                Dim EmailTemplateInfo As CLS_EmailTemplateInfo = (New CLS_EmailTemplate).GetEmailTemplate(EmailTemplateNames.PlantillaDeCorreoConDisenoConsulta)
                If EmailTemplateInfo Is Nothing Then
                    Throw New Exception($"No se encuentra definido el diseño de plantilla de correo {EmailTemplateNames.PlantillaDeCorreoConDisenoConsulta}")
                End If
                Dim CompaniaBAL As New CLS_CompaniaBAL
                Dim DiaConsulta As String = String.Empty
                Dim HoraEvento As String = String.Empty ' "dia [[DiaConsulta]] y hora [[HoraEvento]]
                If Not LastConsultedUUIDs Is Nothing AndAlso LastConsultedUUIDs.Count > 0 Then
                    DiaConsulta = "En la Empresa [[RazonSocial]], fecha de envio del mensaje [[DiaEnvio]], el proceso de Cancelaciones [[NumeroEvento]], realizó la consulta al servicio de SAT para Cancelación por el lapso del dia [[DiaConsulta]]"
                Else
                    DiaConsulta = "En la Empresa [[RazonSocial]], fecha de envio del mensaje [[DiaEnvio]], el proceso de Cancelaciones [[NumeroEvento]], encontró [[Coincidencias]]  facturas coincidentes a cancelar en el periodo de lapso del dia [[DiaConsulta]] y hora [[HoraEvento]]"
                End If
                EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("[[RazonSocial]]", CompaniaBAL.GetCompaniaInfo.RazonSocial)
                EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("[[DiaEnvio]]", FormatDateTime(Now, DateFormat.LongDate))
                EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("[[NumeroEvento]]", HoraEvento)
                EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("[[HoraEvento]]", Date.Now.ToLongTimeString())
                EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("[[DiaConsulta]]", DiaConsulta)
                EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("[[ListaResultadosTabla]]", GetPlantilla(dt))
                If Not String.IsNullOrEmpty(EmailTemplateInfo.Body) Then
                    CLS_Email.SendEmailMessage(EstuderConfigInfo.SmtpServer, EstuderConfigInfo.SmtpPort, EstuderConfigInfo.SmtpLogin, EstuderConfigInfo.SmtpPass,
                                               EmailTemplateInfo.EmailSender, EmailTemplateInfo.DisplayName, EmailsERror, EmailTemplateInfo.Subject,
                                               EmailTemplateInfo.Body, False, True, Nothing, EstuderConfigInfo.SmtpSSL)
                    Return True
                End If
                Return False
            Catch ex As Exception
                Throw New Exception($"Error Notificar Respuesta Al Proveedor {ex.Message}")
            End Try
        End Function


        ''' <summary>
        ''' Notificar al emisor, ya sea que rechace o acepte la solicitud 
        ''' </summary>
        ''' <param name="CancelacionInfo"></param>
        ''' <returns></returns>
        Public Function NotificarRespuestaAProveedor(ByVal CancelacionInfo As CLS_FacturasCancelacion_Info, ByVal IsDecline As Boolean, Comments As String) As Boolean
            ' Answers one issuer. A True IsDecline loads the rejection design template and False
            ' loads the acceptance one. The mail goes to the valid addresses in
            ' CancelacionInfo.EmailEmisor, and Comments fills [[Comentarios]]. It sends without
            ' checking whether the body is empty, and returns True once the send returns.
            Try
                If CancelacionInfo Is Nothing Then
                    Throw New Exception("No contiene parámetros la Cancelación")
                End If
                Dim EstuderConfigInfo As CLS_EstuderConfigurationInfo = (New CLS_CONFIG99).GetConfig()
                If EstuderConfigInfo Is Nothing Then
                    Throw New Exception("No se han definido parámetros para el envío de correos electrónicos")
                End If
                If PROCNASA.GLOBAL.CONFIG.LicenseSerial = "ZHQ" Then
                    If String.IsNullOrWhiteSpace(EstuderConfigInfo.SmtpServer) OrElse EstuderConfigInfo.SmtpPort <= 0 OrElse String.IsNullOrWhiteSpace(EstuderConfigInfo.SmtpLogin) Then
                        EstuderConfigInfo.SmtpPass = String.Empty
                        Throw New Exception("No se han definido parámetros para el envío de correos electrónicos")
                    End If
                Else
                    If String.IsNullOrWhiteSpace(EstuderConfigInfo.SmtpServer) OrElse EstuderConfigInfo.SmtpPort <= 0 OrElse
                    String.IsNullOrWhiteSpace(EstuderConfigInfo.SmtpLogin) OrElse
                    String.IsNullOrWhiteSpace(EstuderConfigInfo.SmtpPass) Then
                        Throw New Exception("No se han definido parámetros para el envío de correos electrónicos")
                    End If
                End If

                Dim EmailsError As New List(Of String)
                ' A Nothing EmailEmisor makes Split throw, and the catch turns that into the
                ' "Error Notificar Respuesta Al Proveedor" message.
                Dim emails() As String = CancelacionInfo.EmailEmisor.Split(New String() {";"}, StringSplitOptions.RemoveEmptyEntries)
                For Each email As String In emails
                    If Not String.IsNullOrWhiteSpace(email) AndAlso CLS_Email.IsValidEmailAddress(email) Then
                        EmailsError.Add(email)
                    End If
                Next
                If EmailsError.Count <= 0 Then
                    Throw New Exception("No se han definido parámetros para el envío de correos electrónicos")
                End If
                ' The same If expression chooses both the key to load and the key named in the
                ' error message, so both always refer to the same template.
                Dim EmailTemplateInfo As CLS_EmailTemplateInfo = (New CLS_EmailTemplate).GetEmailTemplate(If(IsDecline, EmailTemplateNames.PlantillaDeCorreoConDiseñoRechazo, EmailTemplateNames.PlantillaDeCorreoConDiseñoAceptacion))
                If EmailTemplateInfo Is Nothing Then
                    Throw New Exception($"No se encuentra definido el diseño de plantilla de correo {If(IsDecline, EmailTemplateNames.PlantillaDeCorreoConDiseñoRechazo, EmailTemplateNames.PlantillaDeCorreoConDiseñoAceptacion)}")
                End If
                EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("[[UUID]]", CancelacionInfo.UUID)
                EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("[[RFCEmisor]]", CancelacionInfo.RFCEmisor)
                EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("[[RFCReceptor]]", CancelacionInfo.RFCReceptor)
                ' FechaEmision is a Date passed where Replace expects text. Visual Basic converts
                ' it implicitly, using the current culture's general date format, which includes
                ' the time.
                EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("[[FechaEmision]]", CancelacionInfo.FechaEmision)
                ' The custom format puts a literal "$" before a grouped value with two decimals:
                ' 1234.5 gives "$1,234.50". Because "#" prints no leading zero, 0.5 gives "$.50".
                EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("[[Total]]", CancelacionInfo.Total.ToString("$#,###.00"))
                EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("[[FechaCancelacion]]", CancelacionInfo.FechaCancelacion)
                EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("[[Comentarios]]", Comments)
                ' Only [[RFCReceptor]] is filled in the subject; any other placeholder in the
                ' stored subject is sent as written.
                EmailTemplateInfo.Subject = EmailTemplateInfo.Subject.Replace("[[RFCReceptor]]", CancelacionInfo.RFCReceptor)
                CLS_Email.SendEmailMessage(EstuderConfigInfo.SmtpServer, EstuderConfigInfo.SmtpPort, EstuderConfigInfo.SmtpLogin, EstuderConfigInfo.SmtpPass,
                                           EmailTemplateInfo.EmailSender, EmailTemplateInfo.DisplayName, EmailsError, EmailTemplateInfo.Subject,
                                           EmailTemplateInfo.Body, False, True, Nothing, EstuderConfigInfo.SmtpSSL)
                Return True
            Catch ex As Exception
                Throw New Exception($"Error Notificar Respuesta Al Proveedor {ex.Message}")
            End Try
        End Function
        ''' <summary>
        ''' Answers one issuer using the AceptarCancelacionDeProveedor or
        ''' RechazarCancelacionDeProveedor template. The body gets a fixed title, the single-request
        ''' table from GetPlantillaCancelacion and Comments as [[MotivoRechazo]]. The template's
        ''' subject is sent unchanged. ResponderSolicitudCancelacion calls this method when its
        ''' SendNotification argument is True.
        ''' </summary>
        Public Function NotificarRespuestaAProveedorPlantilla(ByVal CancelacionInfo As CLS_FacturasCancelacion_Info, ByVal IsDecline As Boolean, Comments As String) As Boolean
            Try
                Dim titulo As String = "Respondemos la solicitud de Cancelación"
                If CancelacionInfo Is Nothing Then
                    Throw New Exception("No contiene parámetros la Cancelación")
                End If
                Dim EstuderConfigInfo As CLS_EstuderConfigurationInfo = (New CLS_CONFIG99).GetConfig()
                If EstuderConfigInfo Is Nothing Then
                    Throw New Exception("No se han definido parámetros para el envío de correos electrónicos")
                End If
                If PROCNASA.GLOBAL.CONFIG.LicenseSerial = "ZHQ" Then
                    If String.IsNullOrWhiteSpace(EstuderConfigInfo.SmtpServer) OrElse EstuderConfigInfo.SmtpPort <= 0 OrElse String.IsNullOrWhiteSpace(EstuderConfigInfo.SmtpLogin) Then
                        EstuderConfigInfo.SmtpPass = String.Empty
                        Throw New Exception("No se han definido parámetros para el envío de correos electrónicos")
                    End If
                Else
                    If String.IsNullOrWhiteSpace(EstuderConfigInfo.SmtpServer) OrElse EstuderConfigInfo.SmtpPort <= 0 OrElse
                    String.IsNullOrWhiteSpace(EstuderConfigInfo.SmtpLogin) OrElse
                    String.IsNullOrWhiteSpace(EstuderConfigInfo.SmtpPass) Then
                        Throw New Exception("No se han definido parámetros para el envío de correos electrónicos")
                    End If
                End If

                Dim EmailsError As New List(Of String)
                ' Recipients come from EmailEmisor. ResponderSolicitudCancelacion overwrites that
                ' field with the issuer list, the internal address and the configured AdminEmail
                ' before calling here, so all of those receive the reply.
                Dim emails() As String = CancelacionInfo.EmailEmisor.Split(New String() {";"}, StringSplitOptions.RemoveEmptyEntries)
                For Each email As String In emails
                    If Not String.IsNullOrWhiteSpace(email) AndAlso CLS_Email.IsValidEmailAddress(email) Then
                        EmailsError.Add(email)
                    End If
                Next
                If EmailsError.Count <= 0 Then
                    Throw New Exception("No se han definido parámetros para el envío de correos electrónicos")
                End If
                Dim EmailTemplateInfo As CLS_EmailTemplateInfo = (New CLS_EmailTemplate).GetEmailTemplate(If(IsDecline, EmailTemplateNames.RechazarCancelacionDeProveedor, EmailTemplateNames.AceptarCancelacionDeProveedor))
                If EmailTemplateInfo Is Nothing Then
                    Throw New Exception($"No se encuentra definido el diseño de plantilla de correo {If(IsDecline, EmailTemplateNames.PlantillaDeCorreoConDiseñoRechazo, EmailTemplateNames.PlantillaDeCorreoConDiseñoAceptacion)}")
                End If

                Dim CompaniaBAL As New CLS_CompaniaBAL
                EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("[[RazonSocial]]", CompaniaBAL.GetCompaniaInfo.RazonSocial)
                EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("[[DiaEnvio]]", FormatDateTime(Now, DateFormat.LongDate))
                EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("[[Titulo]]", titulo)

                EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("[[HoraEvento]]", Date.Now.ToLongTimeString())
                ' GetPlantillaCancelacion expects an "accepted" flag, so IsDecline is inverted
                ' here. IsDecline False renders "aceptó" in the table text, and True renders
                ' "rechazó".
                EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("[[ListaResultadosTabla]]", GetPlantillaCancelacion(CancelacionInfo, Not IsDecline))
                ' Comments fills [[MotivoRechazo]] for both templates, so an acceptance template
                ' that contains that marker also shows the comment.
                EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("[[MotivoRechazo]]", Comments)

                CLS_Email.SendEmailMessage(EstuderConfigInfo.SmtpServer, EstuderConfigInfo.SmtpPort, EstuderConfigInfo.SmtpLogin, EstuderConfigInfo.SmtpPass,
                                           EmailTemplateInfo.EmailSender, EmailTemplateInfo.DisplayName, EmailsError, EmailTemplateInfo.Subject,
                                           EmailTemplateInfo.Body, False, True, Nothing, EstuderConfigInfo.SmtpSSL)
                Return True
            Catch ex As Exception
                Throw New Exception($"Error Notificar Respuesta Al Proveedor {ex.Message}")
            End Try
        End Function

        ''' <summary>
        ''' Sends one email covering every request in CancelacionesInfo to the combined issuer
        ''' addresses of all of them. Aceptar picks the template and the closing sentence. A Nothing
        ''' or empty list throws at once, and a Nothing EmailEmisor on any item makes Split throw,
        ''' which the catch wraps.
        ''' </summary>
        Public Function NotificarRespuestaMultipleAProveedorPlantilla(ByVal CancelacionesInfo As List(Of CLS_FacturasCancelacion_Info), ByVal Aceptar As Boolean) As Boolean
            Try
                Dim titulo As String = "Respondemos la solicitud de Cancelación"
                ' ReponderSolicitudesCancelacion checks the count before calling, so a group with
                ' no successful request never reaches this throw.
                If CancelacionesInfo Is Nothing OrElse CancelacionesInfo.Count <= 0 Then
                    Throw New Exception("No contiene parámetros la Cancelación")
                End If
                Dim EstuderConfigInfo As CLS_EstuderConfigurationInfo = (New CLS_CONFIG99).GetConfig()
                If EstuderConfigInfo Is Nothing Then
                    Throw New Exception("No se han definido parámetros para el envío de correos electrónicos")
                End If
                If PROCNASA.GLOBAL.CONFIG.LicenseSerial = "ZHQ" Then
                    If String.IsNullOrWhiteSpace(EstuderConfigInfo.SmtpServer) OrElse EstuderConfigInfo.SmtpPort <= 0 OrElse String.IsNullOrWhiteSpace(EstuderConfigInfo.SmtpLogin) Then
                        EstuderConfigInfo.SmtpPass = String.Empty
                        Throw New Exception("No se han definido parámetros para el envío de correos electrónicos")
                    End If
                Else
                    If String.IsNullOrWhiteSpace(EstuderConfigInfo.SmtpServer) OrElse EstuderConfigInfo.SmtpPort <= 0 OrElse
                    String.IsNullOrWhiteSpace(EstuderConfigInfo.SmtpLogin) OrElse
                    String.IsNullOrWhiteSpace(EstuderConfigInfo.SmtpPass) Then
                        Throw New Exception("No se han definido parámetros para el envío de correos electrónicos")
                    End If
                End If
                ' The template is loaded once, before the loop, and the loop's replacements act on
                ' that single body.
                Dim EmailTemplateInfo As CLS_EmailTemplateInfo = (New CLS_EmailTemplate).GetEmailTemplate(If(Not Aceptar, EmailTemplateNames.RechazarCancelacionDeProveedor, EmailTemplateNames.AceptarCancelacionDeProveedor))
                If EmailTemplateInfo Is Nothing Then
                    Throw New Exception($"No se encuentra definido el diseño de plantilla de correo {If(Not Aceptar, EmailTemplateNames.PlantillaDeCorreoConDiseñoRechazo, EmailTemplateNames.PlantillaDeCorreoConDiseñoAceptacion)}")
                End If
                Dim CompaniaBAL As New CLS_CompaniaBAL
                ' The table is built before any recipient is collected, so a failure in
                ' GetPlantillaCancelacion aborts the send with nothing gathered.
                Dim PlantillaResultados As String = GetPlantillaCancelacion(CancelacionesInfo, Aceptar)

                Dim EmailsError As New List(Of String)
                For Each CancelacionInfo As CLS_FacturasCancelacion_Info In CancelacionesInfo
                    Dim emails() As String = CancelacionInfo.EmailEmisor.Split(New String() {";"}, StringSplitOptions.RemoveEmptyEntries)
                    For i As Integer = 0 To emails.Length - 1
                        Dim email As String = emails(i)
                        If Not String.IsNullOrWhiteSpace(email) AndAlso CLS_Email.IsValidEmailAddress(email) AndAlso
                        Not EmailsError.Exists(Function(e) e = email) Then
                            EmailsError.Add(email)
                        End If
                    Next

                    ' Only the first pass through the loop changes the body. After it, the three
                    ' markers are gone and the later Replace calls find nothing.
                    EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("[[RazonSocial]]", CompaniaBAL.GetCompaniaInfo.RazonSocial)
                    EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("[[DiaEnvio]]", FormatDateTime(Now, DateFormat.LongDate))
                    EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("[[Titulo]]", titulo)
                Next

                EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("[[HoraEvento]]", Date.Now.ToLongTimeString())
                EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("[[ListaResultadosTabla]]", PlantillaResultados)
                ' The closing sentence depends only on Aceptar, not on each request's own motive;
                ' each request's motive appears in its table row instead.
                EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("[[MotivoRechazo]]", If(Aceptar, "Se han Aceptado todas las solicitudes de cancelación del dia de hoy.", "Se han Rechazado todas las solicitudes de cancelación del dia de hoy."))

                ' The recipient list is not checked for emptiness here, so whether a send with no
                ' valid address fails is up to SendEmailMessage.
                CLS_Email.SendEmailMessage(EstuderConfigInfo.SmtpServer, EstuderConfigInfo.SmtpPort, EstuderConfigInfo.SmtpLogin, EstuderConfigInfo.SmtpPass,
                                           EmailTemplateInfo.EmailSender, EmailTemplateInfo.DisplayName, EmailsError, EmailTemplateInfo.Subject,
                                           EmailTemplateInfo.Body, False, True, Nothing, EstuderConfigInfo.SmtpSSL)
                Return True
            Catch ex As Exception
                Throw New Exception($"Error Notificar Respuesta Al Proveedor {ex.Message}")
            End Try
        End Function

#Region "Plantilla Html"


        ''' <summary>
        ''' Renders the rows of dt as an HTML table with six columns. dt must have the columns
        ''' "Fecha de Emisión", "Total", "RFC Emisor", "Razón Social Emisor", "UUID" and "Estatus
        ''' Cancelación Global", spelled exactly as ConfiguracionTablaComprobantes creates them. A
        ''' missing column, a Nothing table or an unconvertible cell throws, and the error is
        ''' wrapped with a fixed prefix.
        ''' </summary>
        Public Function GetPlantilla(ByVal dt As DataTable) As String
            Try

                Dim html As New StringBuilder()
                Dim fecha As New DateTime

                html.AppendLine("<h1 style ='font-size:20px;text'><strong>Facturas Recibidas </strong></h1>")
                html.AppendLine("<html>")
                html.AppendLine("<body>")
                html.AppendLine("<p>Responde a la solicitud de cancelación D.R.</p>")
                html.AppendLine("<br>")
                html.AppendLine("<table align='center' width='80%' border='1' cellspacing='2'>")
                html.AppendLine("<tr bgcolor='#638DC0'>")
                html.AppendLine("<td ><div style='float: center;font-size: 10px; color:white;font-family:verdana'><B> EMISOR </B></div></td>")
                html.AppendLine("<td ><div style='float: center;font-size: 10px; color:white;font-family:verdana'><B> SERIE y FOLIO </B></div></td>")
                html.AppendLine("<td ><div style='float: center;font-size: 10px; color:white;font-family:verdana'><B> UUID </B></div></td>")
                html.AppendLine("<td ><div style='float: center;font-size: 10px; color:white;font-family:verdana'><B> TOTAL </B></div></td>")

                html.AppendLine("<td ><div style='float: center;font-size: 10px; color:white;font-family:verdana'><B> F_EMISIÓN </B></div></td>")
                html.AppendLine("<td ><div style='float: center;font-size: 10px; color:white;font-family:verdana'><B> E_CANCELACIÓN </B></div></td>")
                html.AppendLine("</tr>")



                ' Rows are written in the table's own row order, and each produces exactly one
                ' <tr> with six cells.
                For Each row As DataRow In dt.Rows

                    Dim fechaEmisionToString As String
                    ' A blank date cell becomes an empty cell. Otherwise CDate parses the text
                    ' with the current culture, so text written in a different culture's order can
                    ' throw or be read with day and month swapped.
                    If String.IsNullOrWhiteSpace(row("Fecha de Emisión").ToString()) Then
                        fechaEmisionToString = String.Empty
                    Else
                        fecha = CDate(row("Fecha de Emisión").ToString())
                        fechaEmisionToString = fecha.ToShortDateString().ToString()
                    End If


                    html.AppendLine("<tr>")
                    ' CDbl throws on DBNull or empty text. In a table from
                    ' ConfiguracionTablaComprobantes, every column has type String, so the total
                    ' is parsed with the current culture's decimal and group separators.
                    Dim total As Double = CDbl((row("Total")))
                    html.AppendLine(String.Format("<td ><div style='float: center;font-size: 8px;width:11%;font-family:verdana'>{0}</div></td> ", row("RFC Emisor").ToString()))
                    html.AppendLine(String.Format("<td ><div style='float: center;font-size: 8px;width:11%;font-family:verdana'>{0}</div></td> ", row("Razón Social Emisor").ToString()))
                    html.AppendLine(String.Format("<td ><div style='float: center;font-size: 8px;width:21%;font-family:verdana'>{0}</div></td> ", row("UUID").ToString()))
                    html.AppendLine(String.Format("<td ><div style='float: center;font-size: 8px;width:11%;font-family:verdana'>{0}</div></td> ", total.ToString("$#,###.00")))

                    html.AppendLine(String.Format("<td ><div style='float: center;font-size: 8px;width:13%;font-family:verdana'>{0}</div></td> ", fechaEmisionToString))
                    ' The cell goes through the enum's underlying numeric type, so it must hold
                    ' numeric text such as "3". GetEstatusCancelacion then maps the value to its
                    ' label and returns an empty string for a value it doesn't list.
                    html.AppendLine(String.Format("<td ><div style='float: center;font-size: 8px;width:11%;font-family:verdana'>{0}</div></td> ", GetEstatusCancelacion(CType(row("Estatus Cancelación Global"), CLS_ComprobanteInfo.eEstatusCancelacion))))

                    html.AppendLine("</tr>")

                Next
                html.AppendLine("</table>")
                html.AppendLine("</body>")
                html.AppendLine("</html>")

                Return html.ToString()

            Catch ex As Exception
                ' The "<br>" separator is there because this message is meant to appear inside
                ' HTML output.
                Throw New Exception(String.Format("Error En Almacenamiento de Comprobantes a los Clientes<br>{0}", ex.Message))

            End Try

        End Function

        ''' <summary>
        ''' Shared, so it can be called without an instance. Every member it lists maps to a fixed
        ''' Spanish label, and any other value, including an undefined number, gives String.Empty.
        ''' </summary>
        Public Shared Function GetEstatusCancelacion(ByVal EstatusCancelacion As CLS_ComprobanteInfo.eEstatusCancelacion) As String
            Select Case EstatusCancelacion
                Case CLS_ComprobanteInfo.eEstatusCancelacion.Ninguno
                    Return "Ninguno"
                Case CLS_ComprobanteInfo.eEstatusCancelacion.Cancelado
                    Return "Cancelado"
                Case CLS_ComprobanteInfo.eEstatusCancelacion.CanceladoSinAceptacion
                    Return "Sin Aceptación"
                Case CLS_ComprobanteInfo.eEstatusCancelacion.CanceladoConAceptacion
                    Return "Cancelado C Aceptación"
                Case CLS_ComprobanteInfo.eEstatusCancelacion.AceptacionCancelacion
                    Return "Aceptada Cancelación"
                Case CLS_ComprobanteInfo.eEstatusCancelacion.PlazoVencido
                    Return "Plazo Vencido"
                Case CLS_ComprobanteInfo.eEstatusCancelacion.EnProceso
                    Return "En Proceso"
                Case CLS_ComprobanteInfo.eEstatusCancelacion.SolicitudRechazada
                    Return "Rechazo de Solicitud"
                Case CLS_ComprobanteInfo.eEstatusCancelacion.RechazoCancelacion
                    Return "Rechazo Cancelación"
                Case Else
                    Return String.Empty
            End Select
        End Function


        ''' <summary>
        ''' Obtener una plantilla con los datos de una Cancelación para notificar al emisor del resultado
        ''' </summary>
        ''' <param name="Aceptar">True when the request was accepted, False when it was rejected.</param>
        ''' <returns></returns>
        Public Function GetPlantillaCancelacion(ByVal CancelacionInfo As CLS_FacturasCancelacion_Info, ByVal Aceptar As Boolean) As String
            ' Builds the HTML for one request: a sentence with the accepted or rejected outcome,
            ' followed by a one-row table. CancelacionInfo must not be Nothing, and UUID and
            ' ReceptorRazonSocial must be set, because .ToString() on a Nothing string throws and
            ' is wrapped below.
            Try
                Dim fechaEmisionToString As String
                ' Date.MinValue is the value of an unset Date, so a request with no issue date
                ' gets an empty cell and an empty slot in the sentence. "Or" evaluates both
                ' operands even when the first is already True.
                If DateTime.MinValue = CancelacionInfo.FechaEmision Or String.IsNullOrWhiteSpace(CancelacionInfo.FechaEmision) Then
                    fechaEmisionToString = String.Empty
                Else
                    fechaEmisionToString = CancelacionInfo.FechaEmision.ToShortDateString().ToString()
                End If

                Dim html As New StringBuilder("<h1 style ='font-size:20px;text'><strong>Facturas Recibidas </strong></h1>")
                html.AppendLine()
                ' Argument {6} is today's short date, taken when the method runs, not the
                ' cancellation date stored on the request.
                html.AppendLine(String.Format("<p>El sistema De Cancelación, {0} la cancelación con número de UUID {1} emitido por el Receptor {2} (RAZON SOCIAL) {3}, con Fecha de Emisión {4}, aplicada al Emisor Empresa Ficticia por la cantidad de {5} en el dia de hoy {6}.</p>",
                                              If(Aceptar, "aceptó", "rechazó"), CancelacionInfo.UUID, CancelacionInfo.RFCReceptor, CancelacionInfo.ReceptorRazonSocial, fechaEmisionToString, CancelacionInfo.Total.ToString("$#,###.00"), Date.Now.ToShortDateString))
                html.AppendLine("<br>")
                html.AppendLine("<table align='center' width='80%' border='1' cellspacing='2'>")
                html.AppendLine("<tr bgcolor='#638DC0'>")
                html.AppendLine("<td ><div style='float: center;font-size: 10px; color:white;font-family:verdana;text-align:center'><B> UUID </B></div></td>")
                html.AppendLine("<td ><div style='float: center;font-size: 10px; color:white;font-family:verdana;text-align:center'><B> RECEPTOR </B></div></td>")
                html.AppendLine("<td ><div style='float: center;font-size: 10px; color:white;font-family:verdana;text-align:center'><B> Razón Social Receptor </B></div></td>")
                html.AppendLine("<td ><div style='float: center;font-size: 10px; color:white;font-family:verdana;text-align:center'><B> Fecha Emision </B></div></td>")
                html.AppendLine("<td ><div style='float: center;font-size: 10px; color:white;font-family:verdana;text-align:center'><B> Total </B></div></td>")
                html.AppendLine("<td ><div style='float: center;font-size: 10px; color:white;font-family:verdana;text-align:center'><B> Dia Hoy </B></div></td>")
                html.AppendLine("</tr>")

                html.AppendLine("<tr>")
                ' The "Dia Hoy" column is also the current date, so it matches the date in the
                ' sentence above.
                html.AppendLine(String.Format("<td ><div style='float: center;font-size: 8px;width:11%;font-family:verdana;text-align:center'>{0}</div></td> ", CancelacionInfo.UUID.ToString()))
                html.AppendLine(String.Format("<td ><div style='float: center;font-size: 8px;width:11%;font-family:verdana;text-align:center'>{0}</div></td> ", CancelacionInfo.RFCReceptor))
                html.AppendLine(String.Format("<td ><div style='float: center;font-size: 8px;width:11%;font-family:verdana;text-align:center'>{0}</div></td> ", CancelacionInfo.ReceptorRazonSocial.ToString()))
                html.AppendLine(String.Format("<td ><div style='float: center;font-size: 8px;width:21%;font-family:verdana;text-align:center'>{0}</div></td> ", fechaEmisionToString))
                html.AppendLine(String.Format("<td ><div style='float: center;font-size: 8px;width:11%;font-family:verdana;text-align:center'>{0}</div></td> ", CancelacionInfo.Total.ToString("$#,###.00")))
                html.AppendLine(String.Format("<td ><div style='float: center;font-size: 8px;width:11%;font-family:verdana;text-align:center'>{0}</div></td> ", Date.Now.ToShortDateString.ToString))
                html.AppendLine("</tr>")

                html.AppendLine("</table>")
                html.AppendLine("</body>")
                html.AppendLine("</html>")
                Return html.ToString()
            Catch ex As Exception
                Throw New Exception(String.Format("Error al Obtener Plantilla Cancelación<br>{0}", ex.Message))
            End Try
        End Function


        ''' <summary>
        ''' Ogtener la Plantillade todos los Rechazos para Notificarlos a la vez a los Proveedores
        ''' </summary>
        ''' <param name="CancelacionesInfo"></param>
        ''' <param name="Aceptar">True when the requests were accepted, False when they were rejected.</param>
        ''' <returns></returns>
        Public Function GetPlantillaCancelacion(ByVal CancelacionesInfo As List(Of CLS_FacturasCancelacion_Info), ByVal Aceptar As Boolean) As String
            ' List version used by NotificarRespuestaMultipleAProveedorPlantilla. It writes one
            ' sentence naming every request and then, for each request, a data row followed by a
            ' row holding its Motivo de Cancelación. A Nothing list or item throws on first use,
            ' and the error is wrapped.
            Try
                Dim html As New StringBuilder("<h1 style ='font-size:20px;text'><strong>Facturas Recibidas </strong></h1>")

                html.AppendLine()
                ' The paragraph names every request of the list; the table below gives each one's data.
                html.AppendLine(String.Format("<p>El sistema De Cancelación, {0} la cancelación con número de UUID {1} emitido por el Receptor {2} (RAZON SOCIAL) {3}, con Fecha de Emisión {4}, aplicada al Emisor Empresa Ficticia por la cantidad de {5} en el dia de hoy {6}.</p>",
                                              If(Aceptar, "aceptó", "rechazó"), String.Join(", ", CancelacionesInfo.Select(Function(c) c.UUID)),
                                              String.Join(", ", CancelacionesInfo.Select(Function(c) c.RFCReceptor).Distinct), String.Join(", ", CancelacionesInfo.Select(Function(c) c.ReceptorRazonSocial).Distinct),
                                              String.Join(", ", CancelacionesInfo.Select(Function(c) c.FechaEmision.ToShortDateString)), String.Join(", ", CancelacionesInfo.Select(Function(c) c.Total.ToString("$#,###.00"))),
                                              DateTime.Now.ToLongDateString))
                html.AppendLine("<br>")
                html.AppendLine("<table align='center' width='80%' border='1' cellspacing='2'>")
                html.AppendLine("<tr bgcolor='#638DC0'>")
                html.AppendLine("<td ><div style='float: center;font-size: 10px; color:white;font-family:verdana;text-align:center'><B> UUID </B></div></td>")
                html.AppendLine("<td ><div style='float: center;font-size: 10px; color:white;font-family:verdana;text-align:center'><B> RECEPTOR </B></div></td>")
                html.AppendLine("<td ><div style='float: center;font-size: 10px; color:white;font-family:verdana;text-align:center'><B> Razón Social Receptor </B></div></td>")
                html.AppendLine("<td ><div style='float: center;font-size: 10px; color:white;font-family:verdana;text-align:center'><B> Fecha Emision </B></div></td>")
                html.AppendLine("<td ><div style='float: center;font-size: 10px; color:white;font-family:verdana;text-align:center'><B> Total </B></div></td>")
                html.AppendLine("<td ><div style='float: center;font-size: 10px; color:white;font-family:verdana;text-align:center'><B> Dia Hoy </B></div></td>")
                html.AppendLine("</tr>")
                For Each CancelacionInfo As CLS_FacturasCancelacion_Info In CancelacionesInfo

                    Dim fechaEmisionToString As String
                    ' Same unset-date rule as the single-request overload, applied per row.
                    If DateTime.MinValue = CancelacionInfo.FechaEmision Or String.IsNullOrWhiteSpace(CancelacionInfo.FechaEmision) Then
                        fechaEmisionToString = String.Empty
                    Else
                        fechaEmisionToString = CancelacionInfo.FechaEmision.ToShortDateString().ToString()
                    End If
                    html.AppendLine("<tr>")
                    html.AppendLine(String.Format("<td ><div style='float: center;font-size: 8px;width:11%;font-family:verdana;text-align:center'>{0}</div></td> ", CancelacionInfo.UUID.ToString()))
                    html.AppendLine(String.Format("<td ><div style='float: center;font-size: 8px;width:11%;font-family:verdana;text-align:center'>{0}</div></td> ", CancelacionInfo.RFCReceptor))
                    html.AppendLine(String.Format("<td ><div style='float: center;font-size: 8px;width:11%;font-family:verdana;text-align:center'>{0}</div></td> ", CancelacionInfo.ReceptorRazonSocial.ToString()))
                    html.AppendLine(String.Format("<td ><div style='float: center;font-size: 8px;width:21%;font-family:verdana;text-align:center'>{0}</div></td> ", fechaEmisionToString))
                    html.AppendLine(String.Format("<td ><div style='float: center;font-size: 8px;width:11%;font-family:verdana;text-align:center'>{0}</div></td> ", CancelacionInfo.Total.ToString("$#,###.00")))
                    ' DateTime.Now is read again for every row, and this overload uses the long
                    ' date format, whereas the single-request overload uses the short one.
                    html.AppendLine(String.Format("<td ><div style='float: center;font-size: 8px;width:11%;font-family:verdana;text-align:center'>{0}</div></td> ", DateTime.Now.ToLongDateString().ToString))
                    html.AppendLine("</tr>")
                    ' The extra row puts each request's motive directly beneath its data row,
                    ' which doubles the number of <tr> elements per request.
                    html.AppendLine("<tr>")
                    html.AppendLine(String.Format("<td ><div style='float: left;font-size: 8px;width:11%;font-family:verdana;text-align:left' colspan='6'>Motivo de Cancelación: {0}</div></td> ", CancelacionInfo.MotivoCancelacion))
                    html.AppendLine("</tr>")
                Next

                html.AppendLine("</table>")
                html.AppendLine("</body>")
                html.AppendLine("</html>")
                Return html.ToString()
            Catch ex As Exception
                Throw New Exception(String.Format("Error al Obtener Plantilla Cancelación<br>{0}", ex.Message))
            End Try

        End Function

#End Region

        ''' <summary>
        ''' Estructura de la tabla de solicitudes de cancelación
        ''' </summary>
        Public Function ConfiguracionTablaComprobantes() As DataTable
            ' Creates an empty table whose column names are the contract between producers and
            ' readers. ReponderSolicitudesCancelacion and GetPlantilla read these exact names,
            ' including "Fecha Solicitudud". Renaming a column here means renaming it in every
            ' reader. Columns added by name alone have type String, so readers convert values from
            ' text.
            Try
                Dim dt As New DataTable()
                dt.Columns.Add("Id")
                dt.Columns.Add("RFC Emisor")
                dt.Columns.Add("RFC Receptor")
                dt.Columns.Add("UUID")
                dt.Columns.Add("Fecha Solicitudud")
                dt.Columns.Add("Razón Social Emisor")
                dt.Columns.Add("Razón Social Receptor")
                dt.Columns.Add("Fecha de Emisión")
                dt.Columns.Add("Total")
                dt.Columns.Add("Estatus Cancelación Global")
                dt.Columns.Add("Email Emisor")
                dt.Columns.Add("Email Receptor")
                dt.Columns.Add("Motivo De Cancelación")
                dt.Columns.Add("Estatus")
                Return dt
            Catch ex As Exception
                Throw New Exception(String.Format("Error al Configurar la Tabla de Comprobantes<br>{0}", ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' Obtener las solicitudes de cancelación de los UUIDs indicados
        ''' </summary>
        Public Function GetSolicitudes(ByVal UUIDs As List(Of String)) As List(Of CLS_FacturasCancelacion_Info)
            ' Looks up each UUID with CLS_FacturasCancelacion_BAL.GetCancelacionInfo and keeps the
            ' results in input order. A Nothing or empty input list returns Nothing rather than an
            ' empty list, so callers must check for Nothing.
            Try
                If UUIDs IsNot Nothing AndAlso UUIDs.Count > 0 Then
                    Dim Solicitudes As New List(Of CLS_FacturasCancelacion_Info)
                    Dim FacturasCancelacionBAL As New CLS_FacturasCancelacion_BAL
                    For Each UUID As String In UUIDs
                        Dim Solicitud As CLS_FacturasCancelacion_Info
                        Solicitud = FacturasCancelacionBAL.GetCancelacionInfo(UUID)
                        ' UUIDs with no stored request, or whose request has Id 0 or less, are
                        ' left out without an error. A UUID listed twice is fetched twice and
                        ' appears twice in the result.
                        If Solicitud IsNot Nothing AndAlso Solicitud.Id > 0 Then
                            Solicitudes.Add(Solicitud)
                        End If
                    Next
                    Return Solicitudes
                End If
                Return Nothing
            Catch ex As Exception
                Throw New Exception(String.Format("Error al Obtener las Solicitudes de Cancelación<br>{0}", ex.Message))
            End Try
        End Function

#End Region


#Region "Procesar Cancelaciones "

        ''' <summary>
        ''' Cambiar la conexión de la configuración al proyecto indicado
        ''' </summary>
        Public Function ChangeConfig99Connection(ByVal ProjectId As Integer) As Boolean
            ' Points the process-wide PROCNASA.GLOBAL.CONFIG at the given project's license and
            ' its three databases. Everything that later reads those globals, including the
            ' LicenseSerial rule in the notifiers, then runs against that project.
            Try
                ' A ProjectId of zero or below skips all work and returns False.
                If ProjectId > 0 Then
                    Dim LicenseProxy As New CLS_LicenseServiceProxy
                    LicenseProxy.LicenseServiceActive()
                    ' The local project lookup is tried first, and the license service is asked
                    ' only when it returns Nothing. A local result with Id 0 is not retried
                    ' remotely, and the method returns False.
                    Dim ProjectInfo As CLS_ProjectInfo = (New CLS_Project).GetProjectFromSys(ProjectId)
                    If ProjectInfo Is Nothing Then
                        ProjectInfo = LicenseProxy.GetProject(ProjectId)
                    End If
                    If ProjectInfo IsNot Nothing AndAlso ProjectInfo.Id > 0 Then
                        With PROCNASA.GLOBAL.CONFIG
                            .ProjectName = ProjectInfo.ConfigurationName
                            .LicenseSerial = ProjectInfo.LicenseSerial
                            .LicenseObjectId = ProjectInfo.LicenseObjectId
                            .ProjectCode = CStr(ProjectInfo.Id)
                            ' Each connection string is built by
                            ' SqlHelper.BuildSQLConnectionString from the project's server, user,
                            ' password and database fields.
                            .SystemConnectionString = SqlHelper.BuildSQLConnectionString(ProjectInfo.EbookServer, ProjectInfo.EbookUser, ProjectInfo.EbookPassword, ProjectInfo.EbookDatabase)
                            .EstuderConnectionString = SqlHelper.BuildSQLConnectionString(ProjectInfo.EstuderServer, ProjectInfo.EstuderUser, ProjectInfo.EstuderPassword, ProjectInfo.EstuderDatabase)
                            .PassConnectionString = SqlHelper.BuildSQLConnectionString(ProjectInfo.PasswordServer, ProjectInfo.PasswordUser, ProjectInfo.PasswordPassword, ProjectInfo.PasswordDatabase)
                            ' CONN_STRING_SIST takes the Estuder connection, CONN_STRING_PASS the
                            ' password connection, and CONN_STRING_BOOK the eBook (System)
                            ' connection. They copy values set just above, so these three lines
                            ' must stay after them.
                            .CONN_STRING_SIST = .EstuderConnectionString
                            .CONN_STRING_PASS = .PassConnectionString
                            .CONN_STRING_BOOK = .SystemConnectionString
                        End With
                        Return True
                    End If
                End If
            Catch ex As Exception
            End Try
            ' Returns False when the ProjectId is not positive, when no project with Id above zero
            ' is found, or when any step throws, because the catch is empty. If one of the
            ' assignments inside the With block throws, the ones before it remain applied.
            Return False
        End Function

        ''' <summary>
        ''' Cargar la configuración de las cuentas
        ''' </summary>
        Public Function LoadXMLConfig() As CLS_CancelacionConfig_Info
            ' Returns the cancellation settings for the current project. The current company must
            ' be configured, because its RFC is the fallback project entry. The file is named
            ' after the current ProjectCode, so calling this after ChangeConfig99Connection reads
            ' the newly selected project's file. A non-numeric ProjectCode makes CInt throw, and
            ' the error is wrapped with a fixed message.
            Try

                Dim compañiaInfo As CLS_CompaniaInfo = (New CLS_CompaniaBAL).GetCompaniaInfo
                If compañiaInfo Is Nothing Then
                    Throw New Exception("No se ha configurado la información de compañía emisora en el sistema")
                End If
                Dim CancelacionesConfig As New CLS_CancelacionConfig_Info()
                CancelacionesConfig.ProjectsConfig = New List(Of CancelacionConfigProjectsConfig)
                CancelacionesConfig.ProjectsConfig.Add(New CancelacionConfigProjectsConfig() With {.RFC = compañiaInfo.Rfc, .ProjectId = CInt(PROCNASA.GLOBAL.CONFIG.ProjectCode)})
                ' The object returned by LoadOrSaveFromFile replaces the one built above. Its key
                ' carries ProjectCode, so each project reads its own configuration: the file the
                ' settings screen (CancelationConfigForm2) writes.
                CancelacionesConfig = CancelacionesConfig.LoadOrSaveFromFile($"CancelaNET_{PROCNASA.GLOBAL.CONFIG.ProjectCode}.xpacet")
                ' With one entry or none, the list is reset to a single entry for the company RFC
                ' and the current ProjectCode, replacing whatever RFC the file held. A file with
                ' one entry for RFC "X" and project 5 therefore comes back as the company RFC with
                ' the current project.
                If CancelacionesConfig.ProjectsConfig.Count <= 1 Then
                    CancelacionesConfig.ProjectsConfig.Clear()
                    CancelacionesConfig.ProjectsConfig.Add(New CancelacionConfigProjectsConfig() With {.RFC = compañiaInfo.Rfc, .ProjectId = CInt(PROCNASA.GLOBAL.CONFIG.ProjectCode)})
                End If
                If CancelacionesConfig.ProjectsConfig.Count > 1 Then 'SI Más de 1 CUENTA FORZAMOS A PROCESAR SIN REINTENTOS
                    CancelacionesConfig.GeneralConfig.Attemps = 0
                End If
                Return CancelacionesConfig
            Catch ex As Exception
                Throw New Exception(String.Format("No se pudo obtener la apliación de configuración para Reponder Solicitudes automáticas de Factura.<br>{0}", ex.Message))
            End Try
        End Function

        Private Sub CambiarOActivarConfiguracionDeConexion(ByVal RFCReceptor As String, ByVal CancelacionesConfig As CLS_CancelacionConfig_Info)
            ' Find compares RFCs with VB's = operator and returns the first entry with an equal
            ' RFC, so duplicate RFCs in the file resolve to the earlier project.
            Dim ProjectConfig As CancelacionConfigProjectsConfig = CancelacionesConfig.ProjectsConfig.Find(Function(prj) prj.RFC = RFCReceptor)
            If Not ProjectConfig Is Nothing Then
                ' The Boolean result of ChangeConfig99Connection is not checked here.
                ChangeConfig99Connection(ProjectConfig.ProjectId)
            Else
                ' When no entry matches, both branches throw; only the message text depends on how
                ' many projects are configured. After LoadXMLConfig's reset, a single-project
                ' setup matches only rows whose receiver RFC equals the company RFC.
                If CancelacionesConfig.ProjectsConfig.Count > 1 Then
                    Throw New Exception($"No se encontró configuación del proyecto para filtrar las peticiones de {RFCReceptor}")
                Else
                    Throw New Exception($"No se encontró configuación del proyecto para filtrar las peticiones de {RFCReceptor}, solo existe un proyecto, se utilizará Configuración Principal de la Compañía Emisora ")
                End If
            End If
        End Sub


        ''' <summary>
        ''' Reponder Solicitudes Automaticas de una Facctura en Retrospectiva.
        ''' </summary>
        Public Sub ReponderSolicitudesCancelacion(ByRef CallBack As CLS_BackgroundCallBack, ByRef dt As DataTable, ByVal AceptacionSolicitudes As Boolean)
            ' Answers every row of dt, one issuer group at a time, all with the same accept or
            ' reject decision. Each row is switched to its receiver's project if needed, answered
            ' through ResponderSolicitudCancelacion without a per-request email, and counted. Each
            ' group then gets one combined email for the rows that succeeded. Failures of single
            ' rows are reported through CallBack and do not stop the run.
            Try
                CallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "ReponderSolicitudesCancelacion"})
                CallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "acumuladorIteraciones", .MssgGral = "Iniciando Responder Solicitudes Automáticas de Cancelación de Facturas", .MssgDet = "Obteniendo Públicaciones automáticas para las conexiones configuradas."})
                ' Remembers the receiver RFC whose project is active. It is not reset between
                ' groups, so consecutive rows with the same receiver, even across groups, switch
                ' connections only once. A row with an empty or DBNull receiver cell matches the
                ' starting empty value and runs on the current configuration.
                Dim RFCCurrentReceptor As String = String.Empty
                Dim recontinue As String
                ' Loaded once, before any switch, so the RFC-to-project map comes from the project
                ' that was current when the batch started.
                Dim CancelacionesConfig As CLS_CancelacionConfig_Info = LoadXMLConfig()
                Dim idprogress As Integer = 0
                Dim EmailReceptor As String
                Dim CancelacionInfo As CLS_FacturasCancelacion_Info
                Dim CancelacionInfoArray As List(Of CLS_FacturasCancelacion_Info)
                ' Field(Of String) requires the "RFC Emisor" column to hold strings or DBNull.
                ' GroupBy returns groups in the order each RFC first appears in the table.
                For Each acceptRow As IGrouping(Of String, DataRow) In dt.AsEnumerable().GroupBy(Function(r) r.Field(Of String)("RFC Emisor"))

                    CancelacionInfoArray = New List(Of CLS_FacturasCancelacion_Info)
                    ' A new instance per group; it is replaced again after every connection
                    ' switch, so the group's final email goes through the instance created after
                    ' the last switch in that group.
                    Dim cancelacionbal As New CLS_Cancelacion_BAL
                    ' dt.Select fetches the group's rows again by a filter expression built from
                    ' the RFC, with the key placed inside single quotes.
                    For Each row As DataRow In dt.Select(String.Format("[{0}] = '{1}'", "RFC Emisor", acceptRow.Key))
                        Try
                            '  obtener la configuración del proyecto medinate el RFC del Receptor
                            Try
                                ' verificar que la cuenta es la configurada con el proyecto
                                EmailReceptor = Convert.ToString(row("RFC Receptor"))
                                ' A failed switch throws before RFCCurrentReceptor is updated, so
                                ' the next row with the same receiver attempts the switch again.
                                If EmailReceptor <> RFCCurrentReceptor Then
                                    CambiarOActivarConfiguracionDeConexion(EmailReceptor, CancelacionesConfig)
                                    cancelacionbal = New CLS_Cancelacion_BAL
                                    RFCCurrentReceptor = EmailReceptor
                                End If
                                ' Each cast below throws on DBNull or on text that doesn't
                                ' convert. The row-level catch reports this and moves on to the
                                ' next row.
                                CancelacionInfo = New CLS_FacturasCancelacion_Info
                                CancelacionInfo.Id = CType(row("Id"), Integer)
                                CancelacionInfo.RFCEmisor = CType(row("RFC Emisor"), String)
                                CancelacionInfo.RFCReceptor = CType(row("RFC Receptor"), String)
                                CancelacionInfo.UUID = CType(row("UUID"), String)
                                CancelacionInfo.FechaSolicitud = CType(row("Fecha Solicitudud"), Date)
                                CancelacionInfo.EmisorRazonSocial = CType(row("Razón Social Emisor"), String)
                                CancelacionInfo.ReceptorRazonSocial = CType(row("Razón Social Receptor"), String)
                                CancelacionInfo.FechaEmision = CType(row("Fecha de Emisión"), Date)
                                CancelacionInfo.Total = CType((row("Total")), Double)
                                ' Enum.Parse accepts either a member name or numeric text and is
                                ' case-sensitive. The result is assigned to the status through an
                                ' implicit conversion.
                                CancelacionInfo.EstatusCancelacion = [Enum].Parse(GetType(CLS_ComprobanteInfo.eEstatusCancelacion), CType(row("Estatus Cancelación Global"), String))
                                CancelacionInfo.EmailEmisor = CType(row("Email Emisor"), String)
                                CancelacionInfo.MotivoCancelacion = Convert.ToString(row("Motivo De Cancelación"))
                                CallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "acumuladorIteraciones", .MssgGral = "ReponderSolicitudesCancelacion", .MssgDet = CancelacionInfo.UUID})
                                ' The "1" passed as the type makes ResponderSolicitudCancelacion
                                ' start its address list from EmailEmisor. SendNotification False
                                ' means no per-request email is sent; the combined group email at
                                ' the end of the group replaces it.
                                recontinue = ResponderSolicitudCancelacion(CallBack, CancelacionInfo, AceptacionSolicitudes, 1, Convert.ToString(row("Email Receptor")), False)
                                ' A blank result counts as success. ResponderSolicitudCancelacion
                                ' returns Nothing for a request with Id 0 or below, which also
                                ' counts. Its outer failure path returns "False", which is not
                                ' blank and counts as a failure.
                                If String.IsNullOrWhiteSpace(recontinue) Then
                                    CancelacionInfoArray.Add(CancelacionInfo)
                                End If
                                ' The supplier's stored address is merged with the row's issuer
                                ' address whether or not the request succeeded.
                                ActualizarEmailProveedor(CallBack, CancelacionInfo.RFCEmisor, Convert.ToString(row("Email Emisor")))
                                CallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "acumuladorIteraciones", .MssgGral = "ReponderSolicitudesCancelacion", .MssgDet = CancelacionInfo.UUID, .StrValue = [Enum].GetName(GetType(CLS_ComprobanteInfo.eEstatusCancelacion), CancelacionInfo.EstatusCancelacion), .IntValue = idprogress})
                                ' When ResponderSolicitudCancelacion returned a message, that
                                ' message replaces the generic step name in MssgGral, so the
                                ' listener can show why the row was skipped.
                                CallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "acumuladorIteraciones", .MssgGral = IIf(String.IsNullOrWhiteSpace(recontinue), "ReponderSolicitudesCancelacion", recontinue), .MssgDet = CancelacionInfo.UUID, .StrValue = [Enum].GetName(GetType(CLS_ComprobanteInfo.eEstatusCancelacion), CancelacionInfo.EstatusCancelacion), .IntValue = idprogress})

                            Catch ex As Exception
                                ' Reports the failure with values read straight from the row,
                                ' because CancelacionInfo may be only partly filled when the
                                ' exception happens.
                                CallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "acumuladorIteraciones", .MssgGral = $"Error al Reponder Solicitud de Cancelación {ex.Message}", .MssgDet = Convert.ToString(row("UUID")), .StrValue = Convert.ToString(row("Estatus Cancelación Global")), .IntValue = idprogress})
                            End Try
                        Finally
                            ' Runs in Finally, so failed rows also advance the progress counter,
                            ' and IntValue numbers rows across all groups.
                            idprogress += 1
                        End Try
                    Next
                    CallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "acumuladorIteraciones", .MssgGral = "Estamos enviando una misma notificación a los proveedores para notificar la Aceptación de todas las Cancelaciones Aceptadas", .MssgDet = "Notificación de Cancelaciones Aceptadas por el Sistema de Cancelaciones Automáticas"})

                    ' A group in which no request succeeded sends nothing: an empty list would
                    ' throw outside the row handlers and end the whole run.
                    If CancelacionInfoArray.Count > 0 Then cancelacionbal.NotificarRespuestaMultipleAProveedorPlantilla(CancelacionInfoArray, AceptacionSolicitudes)
                    CancelacionInfoArray = New List(Of CLS_FacturasCancelacion_Info)
                Next
                ' On success the listener receives iniciarSinchronizacionCompleted twice: once
                ' here with a message and once from the Finally block without one.
                CallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "iniciarSinchronizacionCompleted", .MssgGral = "Cancelación de Facturas Automática Finalizada"})
            Catch ex As Exception
                CallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "iniciarSinchronizacionEvent", .MssgError = $"Ocurrió un error al iniciar el proceso Responder Solicitudes de Cancelación Automáticas.<br>{ex.Message}"})
            Finally
                ' This event is fired whether the run succeeded or failed, so the listener can
                ' rely on it to mark the end of the run.
                CallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "iniciarSinchronizacionCompleted"})
            End Try
        End Sub

        ''' <summary>
        ''' Reponder Solicitudes Automaticas de una Factura en Retrospectiva.
        ''' </summary>
        Private Function ResponderSolicitudCancelacion(ByVal CallBack As CLS_BackgroundCallBack, ByVal CancelacionInfo As CLS_FacturasCancelacion_Info, ByVal IsAcceptance As Boolean, ByVal [Type] As CLS_FacturasCancelacion_Info.eTipoCancelacion, ByVal EmailInterno As String, ByVal SendNotification As Boolean) As String
            ' Answers one request and returns an empty string on success, or a message explaining
            ' why the request was not processed. Requests must be in EnProceso status and must
            ' carry an issuer RFC and a motive. The acceptance or rejection goes to
            ' CancelacionCFDI when the general configuration says production; otherwise the
            ' request is stamped and saved locally.
            Try
                ' LoadXMLConfig runs again for every request, so each call reads the configuration
                ' file of whichever project is active at that moment.
                Dim CancelacionesConfig As CLS_CancelacionConfig_Info = LoadXMLConfig()
                Dim ErrorAdicional As String = Nothing
                ' Returns Nothing rather than a message. Callers that test for blank text treat
                ' this as success.
                If CancelacionInfo Is Nothing OrElse CancelacionInfo.Id <= 0 Then
                    Return Nothing
                End If
                CallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "acumuladorIteraciones", .MssgGral = "ReponderSolicitudesCancelacion", .MssgDet = CancelacionInfo.UUID})

                Dim EmailsInternos As String
                Dim GeneralConfigCFDI As New CLS_GeneralConfigInfo
                Dim ComprobanteBAL As New CLS_ComprobanteBAL
                Dim FacturaCancelacion_BAL As New CLS_FacturasCancelacion_BAL
                Dim SupplierBAL As New CLS_SupplierBAL
                Dim cancelacionCFDI As New CLS_CancelacionCFDI

                Dim cancelacionbal As New CLS_Cancelacion_BAL
                Dim GeneralConfigBAL As New CLS_GeneralConfigBAL
                Dim FacturacionCFDI As New CLS_GeneralConfigInfo

                If [Type] <> 0 Then
                    Dim RFCEmisor As String = CancelacionInfo.RFCReceptor
                Else
                    Dim RFCEmisor As String = CancelacionInfo.RFCEmisor

                End If
                ' LoadGeneralConfiguracion is reached through the
                ' CoreFoundation.eBook.BusinessLayer.Facturak.CLS_GeneralConfigBAL type. A Nothing
                ' result skips both the service call and the local save below, while the email
                ' steps still run.
                FacturacionCFDI = CType(GeneralConfigBAL, CoreFoundation.eBook.BusinessLayer.Facturak.CLS_GeneralConfigBAL).LoadGeneralConfiguracion
                If CancelacionInfo Is Nothing Then
                    Return "No existe la cancelación en el sistema."
                End If
                ' Any status other than EnProceso ends the call with a message. In the batch, a
                ' row whose status parses to AceptacionCancelacion is reported and left out of the
                ' combined email.
                If CancelacionInfo.EstatusCancelacion <> CLS_ComprobanteInfo.eEstatusCancelacion.EnProceso Then
                    Return $"La solicitud de cancelación de la Serie [{CancelacionInfo.FolioSerie}] con Folio [{CancelacionInfo.FolioNumber}] no se encuentra valida para responder cancelación del emisor [{CancelacionInfo.RFCEmisor}]"
                End If

                If String.IsNullOrWhiteSpace(CancelacionInfo.RFCEmisor) Then
                    Return $"No se ha especificado el Emisor en la Solicitud de Cancelación del UUID {CancelacionInfo.UUID} aún no configurada. Para poder actualizar su estatus en el sistema, contacte al emisor de la cancelación."
                End If
                ' The batch reads the motive with Convert.ToString, which turns DBNull into an
                ' empty string, so a DBNull motive ends here with this message.
                If String.IsNullOrWhiteSpace(CancelacionInfo.MotivoCancelacion) Then
                    Return "El Motivo De Rechazo de Cancelación es obligatorio."
                End If
                EmailsInternos = If([Type] = 0, CancelacionInfo.EmailReceptor, CancelacionInfo.EmailEmisor)
                If Not String.IsNullOrWhiteSpace(EmailsInternos) Then
                    EmailsInternos += $";{EmailInterno}"
                Else
                    EmailsInternos = EmailInterno
                End If
                If Not FacturacionCFDI Is Nothing Then
                    ' In production, only the CancelacionCFDI call is made. The fields set in the
                    ' other branch are not stamped, and FacturaCancelacion_BAL.Save is not called
                    ' from here.
                    If FacturacionCFDI.CFDIEnProduccion Then
                        If IsAcceptance Then
                            cancelacionCFDI.AceptarCancelacion(CancelacionInfo.UUID, CancelacionInfo.MotivoCancelacion)
                        Else
                            cancelacionCFDI.RechazarCancelacion(CancelacionInfo.UUID, CancelacionInfo.MotivoCancelacion)
                        End If
                    Else
                        ' Outside production the answer is recorded locally: date, user and type
                        ' are stamped, and a text status plus the matching enum value are set
                        ' before Save.
                        CancelacionInfo.FechaCancelacion = DateTime.Now
                        CancelacionInfo.UsuarioEstatus = PROCNASA.GLOBAL.gUsuario.Login
                        CancelacionInfo.Tipo = [Type]
                        CancelacionInfo.Estatus = IIf(IsAcceptance, "Aceptado", "Rechazado")
                        ' IIf returns Object, so the chosen enum is converted to Integer and then
                        ' assigned back to the enum property through an implicit conversion.
                        CancelacionInfo.EstatusCancelacion = CType(IIf(IsAcceptance, CLS_ComprobanteInfo.eEstatusCancelacion.AceptacionCancelacion, CLS_ComprobanteInfo.eEstatusCancelacion.RechazoCancelacion), Integer)
                        FacturaCancelacion_BAL.Save(CancelacionInfo)
                    End If
                End If

                Try
                    ' This overwrites EmailEmisor on the caller's object, not on a copy. After the
                    ' call, the batch and ReponderSolicitudes hold the merged address list on the
                    ' same instance.
                    CancelacionInfo.EmailEmisor = EmailsInternos
                    If Not CancelacionesConfig Is Nothing AndAlso Not String.IsNullOrEmpty(CancelacionesConfig.GeneralConfig.AdminEmail) Then
                        ' AdminEmail is appended with ";" only when it is non-empty. A Nothing
                        ' GeneralConfig throws here, and the inner catch records that as an error
                        ' message.
                        CancelacionInfo.EmailEmisor &= ";" & CancelacionesConfig.GeneralConfig.AdminEmail
                    End If
                    If SendNotification Then
                        ' IsDecline is passed as False, so this call loads the
                        ' AceptarCancelacionDeProveedor template and the table says "aceptó".
                        ' ResponderSolicitudAsync passes SendNotification True; the batch passes
                        ' False.
                        cancelacionbal.NotificarRespuestaAProveedorPlantilla(CancelacionInfo, False, CancelacionInfo.MotivoCancelacion)
                    End If
                Catch ex As Exception
                    ' Errors from the email steps are collected rather than thrown, so a request
                    ' already answered or saved above still returns to its caller. VB string
                    ' concatenation treats the initial Nothing as empty.
                    ErrorAdicional += ex.Message
                End Try
                ' IIf returns Object, which is converted to the String return value: empty on
                ' success, or the collected error text.
                Return IIf(String.IsNullOrWhiteSpace(ErrorAdicional), String.Empty, ErrorAdicional)
            Catch ex As Exception
                CallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "iniciarSinchronizacionEvent", .MssgError = ex.Message})
                ' The Boolean False is converted to the string "False". The batch treats that as a
                ' failure because it is not blank, and the error itself has already been reported
                ' through CallBack.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Verificar Si el email interno de las solicitudes de cancelaciones es el mismo que los configurados en los proveedores.
        ''' </summary>
        ''' <param name="CallBack"></param>
        ''' <param name="RFCSupplier"></param>
        ''' <param name="emailInterno"></param>
        Private Sub ActualizarEmailProveedor(ByVal CallBack As CLS_BackgroundCallBack, ByVal RFCSupplier As String, ByVal emailInterno As String)
            ' Replaces a supplier's stored Email with a list built from the incoming emailInterno
            ' when the two differ. Errors are reported through CallBack and not thrown, so the
            ' batch continues.
            Try
                Dim SupplierBal As New CLS_SupplierBAL
                Dim Filtros As New Dictionary(Of String, String)
                Dim SupplierInfo As CLS_SupplierInfo
                SupplierInfo = SupplierBal.GetEntityObjectByRfc(RFCSupplier)
                ' The supplier lookup runs before this check, so a failing lookup is reported even
                ' when emailInterno is blank.
                If String.IsNullOrWhiteSpace(emailInterno) Then
                    Return
                End If

                If Not SupplierInfo Is Nothing AndAlso Not String.IsNullOrWhiteSpace(SupplierInfo.Email) AndAlso SupplierInfo.Email.Replace(" ", String.Empty) <> emailInterno.Replace(" ", String.Empty) Then

                    ' Configuración para dividir por comas, punto y coma y espacios
                    Dim separadores() As Char = New Char() {","c, ";"c, " "c}

                    ' Split without RemoveEmptyEntries keeps the empty pieces between adjacent
                    ' separators. Such a piece is never added below, because IndexOf("") returns
                    ' 0, which fails the "< 0" test.
                    Dim oCorreosEmailInterno() As String = SupplierInfo.Email.Split(separadores)
                    Dim oCorreosEmailInterno2() As String = emailInterno.Split(separadores)
                    Dim emailsFinales As String = String.Empty

                    For Each CorreoBase As String In oCorreosEmailInterno
                        For Each correoSecundario As String In oCorreosEmailInterno2
                            If CorreoBase = correoSecundario AndAlso emailsFinales.IndexOf(CorreoBase) < 0 Then
                                If Not String.IsNullOrWhiteSpace(emailsFinales) Then emailsFinales &= ";"
                                emailsFinales &= CorreoBase
                            ElseIf CorreoBase <> correoSecundario AndAlso emailsFinales.IndexOf(correoSecundario) < 0 Then
                                If Not String.IsNullOrWhiteSpace(emailsFinales) Then emailsFinales &= ";"
                                emailsFinales &= correoSecundario
                            End If
                        Next
                    Next
                    SupplierInfo.Email = emailsFinales

                    ' The supplier is saved with the merged list only inside the branch where the
                    ' addresses differed.
                    SupplierBal.Save(SupplierInfo)

                End If
            Catch ex As Exception
                CallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "iniciarSinchronizacionEvent", .MssgError = ex.Message})
            End Try

        End Sub
        ''' <summary>
        ''' Decides whether a request is held back from an automatic answer. It returns True and
        ''' sets the motive when the issue date is at or before the RejectPrevious cutoff. When
        ''' RejectAfterHours is above zero it also returns True, setting the motive only inside the
        ''' hour window. It returns False only when RejectAfterHours is zero or less and the issue
        ''' date is newer than the cutoff.
        ''' </summary>
        Private Function ValidarRetencionSolicitud(ByRef CancelacionInfo As CLS_FacturasCancelacion_Info, ByVal CancelacionesConfig As CLS_CancelacionConfig_Info) As Boolean
            Try
                Dim FechaEmisionDoc As Date = CancelacionInfo.FechaEmision
                Dim FechaSolicitudDoc As Date = CancelacionInfo.FechaSolicitud
                Dim FechaEmisionYeard As Integer
                Dim FechaActualYeard As Integer
                ' Any value other than "AÑO" counts months across years. With RejectPrevious 1 in
                ' year mode, an invoice from last year or earlier is retained. In month mode
                ' during March, invoices from February and earlier are retained, last December's
                ' included.
                If CancelacionesConfig.GeneralConfig.TypeRejectPrevious = "AÑO" Then
                    FechaEmisionYeard = FechaEmisionDoc.Year
                    FechaActualYeard = Date.Now.Year
                Else
                    FechaEmisionYeard = FechaEmisionDoc.Year * 12 + FechaEmisionDoc.Month
                    FechaActualYeard = Date.Now.Year * 12 + Date.Now.Month
                End If
                ' With RejectPrevious 0, every issue date not in the future meets this test, so
                ' every such request is retained here.
                If FechaEmisionYeard <= FechaActualYeard - CancelacionesConfig.GeneralConfig.RejectPrevious Then ' No permitir que el sistema pase por alto la rentención anterior a lo configurado
                    CancelacionInfo.MotivoCancelacion = "El motivo de cancelación de Timbre Rechazado, la cancelación de CFDI requiere cancelación con aceptación del receptor de un CFDI previo a 2021."
                    Return True
                End If
                If CancelacionesConfig.GeneralConfig.RejectAfterHours > 0 Then
                    ' With RejectAfterHours 24, a request made 30 hours ago meets 30 >= 24 and 30
                    ' <= 72, so the motive is set. At 80 hours it is outside the window: no motive
                    ' is set, but True is still returned.
                    If FechaEmisionYeard > FechaActualYeard - CancelacionesConfig.GeneralConfig.RejectPrevious AndAlso DateDiff(DateInterval.Hour, FechaSolicitudDoc, Date.Now) >= CancelacionesConfig.GeneralConfig.RejectAfterHours AndAlso DateDiff(DateInterval.Hour, FechaSolicitudDoc, Date.Now) <= 72 Then
                        CancelacionInfo.MotivoCancelacion = "La Solicitud se encuentra en periodo de tiempo con poca luz en el sistema, favor de actualizar los datos y verificar periódicamente"
                    End If
                    Return True
                End If
                Return False
            Catch ex As Exception
                ' Any exception, such as a Nothing GeneralConfig, is rethrown with this fixed
                ' message and the original message appended after "<br>".
                Throw New Exception($"La Solicitud Se encuentra retenida, requiere ser modificado su estatus a Cancelada Aceptaciónrc ESTANDAR o CANCELADA SIN Aceptación.<br>{ex.Message}")
            End Try
        End Function


        ''' <summary>
        ''' Reponder Solicitudes Automaticas de una Facctura en Retrospectiva.
        ''' </summary>
        Public Async Sub ReponderSolicitudes(CallBack As CLS_BackgroundCallBack, solicitudes As List(Of CLS_FacturasCancelacion_Info), motivo As String, email As String)
            ' Accepts each request in the list, sending one acceptance email per request through
            ' ResponderSolicitudCancelacion with type 1 and an empty internal address.
            ' ResponderSolicitudAsync contains no Await, so each request is processed
            ' synchronously inside the first loop. As an Async Sub, callers cannot await it;
            ' CallBack events are its only signal of completion or failure.
            Try
                Dim cronometro As Stopwatch = Stopwatch.StartNew()
                Dim tasks As New List(Of Task(Of CLS_FacturasCancelacion_Info))

                For Each solicitud As CLS_FacturasCancelacion_Info In solicitudes
                    Try
                        CallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "acumuladorIteraciones", .MssgGral = "Aceptando", .MssgDet = "Cancelación"}) 'Para ver en GRID de ProcLorvavex
                        ' An exception inside an Async function is stored in its task rather than
                        ' thrown at the call. Such failures surface at Task.WhenAll and reach the
                        ' outer catch, not this one.
                        Dim tarea As Task(Of CLS_FacturasCancelacion_Info) = ResponderSolicitudAsync(CallBack, solicitud, True, 1, String.Empty)
                        tasks.Add(tarea)
                    Catch ex As Exception
                        Console.WriteLine(ex.Message)
                    End Try
                Next

                ' Every task is already complete, so WhenAll returns at once. The array holds the
                ' same request objects, in the order the tasks were added.
                Dim resultados As CLS_FacturasCancelacion_Info() = Await Task.WhenAll(tasks)

                For Each solicitud As CLS_FacturasCancelacion_Info In resultados
                    ' Each result is the same object taken from the input list, so Find by UUID
                    ' always matches. procesadoExito is fired once per request whatever
                    ' ResponderSolicitudCancelacion returned, because that method's result is
                    ' discarded.
                    Dim Accepted As CLS_FacturasCancelacion_Info = solicitudes.Find(Function(s) s.UUID = solicitud.UUID)
                    If Not Accepted Is Nothing Then
                        Dim prueba As CLS_FacturasCancelacion_Info = solicitud
                        CallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "procesadoExito"})
                    End If
                Next

                cronometro.Stop()

                ' Elapsed.Seconds is only the seconds part of the time, from 0 to 59; a 75-second
                ' run prints 15.
                Console.WriteLine(cronometro.Elapsed.Seconds)

                CallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "iniciarSinchronizacionCompleted", .MssgGral = "Cancelación de Facturas Automática Finalizada"}) 'Para ver en GRID de ProcLorvavex
            Catch ex As Exception
                CallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "iniciarSinchronizacionEvent", .MssgError = $"Ocurrió un error al iniciar el proceso Responder Solicitudes de Cancelación Automáticas.<br>{ex.Message}"})
            End Try
        End Sub

        ''' <summary>
        ''' Aceptar Solicitudes Automaticas de una Facctura en Retrospectiva.
        ''' </summary>
        Private Async Function ResponderSolicitudAsync(
                                    CallBack As CLS_BackgroundCallBack, ByVal solicitud As CLS_FacturasCancelacion_Info,
                                    ByVal IsAcceptance As Boolean, ByVal [Type] As CLS_FacturasCancelacion_Info.eTipoCancelacion, ByVal EmailInterno As String
                                    ) As Task(Of CLS_FacturasCancelacion_Info)
            ' Runs synchronously and discards the string result. The returned object carries any
            ' changes made inside, such as the merged EmailEmisor and, outside production, the new
            ' status.
            ResponderSolicitudCancelacion(CallBack, solicitud, IsAcceptance, [Type], EmailInterno, True)
            Return solicitud
        End Function

#End Region

    End Class


End Namespace
