Imports System.Collections.Specialized
Imports System.Data.Common
Imports System.IO
Imports System.Net
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.DefaultBooks
Imports LORVAVEX.MINETRA.Satelites.CancelaNET.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.CancelaNET.DataLayer
Imports LORVAVEX.MINETRA.Satelites.CancelaNET.EntityObjects
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.Facturak.EntityObjects
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.BackgroundTask
Imports LORVAVEX.PROCNASA.DataAccess

''' <summary>
''' CancelaNET's business layer against the SAT stand-in, the SMTP sink and the database.
''' </summary>
Public Class CancelacionTests
    Private Const Proveedor As String = "PRO010101AB1"
    ''' <summary>
    ''' Collects the Response of every GralCallBack raised through Llamada, in the order raised.
    ''' xUnit builds a new instance for each test, so every test sees only its own steps.
    ''' </summary>
    Private ReadOnly Pasos As New List(Of CLS_BackgroundResponseInfo)
    Private ReadOnly Llamada As New CLS_BackgroundCallBack
    Private ReadOnly Compania As String

    Public Sub New()
        Configuracion.Cargar()
        ' The switch to project 1's connection has to succeed before the company is read, because
        ' Compania is the RFC every request below is addressed to.
        Assert.True(New CLS_Cancelacion_BAL().ChangeConfig99Connection(1))
        Compania = New CLS_CompaniaBAL().GetCompaniaInfo.Rfc
        ' Any business call given Llamada reports its progress into Pasos, which lets the
        ' assertions check per-row messages and the final step sequence.
        AddHandler Llamada.GralCallBack, Sub(s, e) Pasos.Add(e.Response)
    End Sub

    <Fact>
    Public Sub ResponderSolicitudes_CambiaElEstadoEnElSatYAvisaAlProveedor()
        Dim admin As String = Unico("admin") & "@pruebas.local"
        Dim cfg As New CLS_CancelacionConfig_Info
        cfg.GeneralConfig.AdminEmail = admin
        ' Saves the configuration file with a unique admin address, so the notice sent after the
        ' batch can be picked out of the shared test mailbox by that address.
        cfg.SaveToFile("CancelaNET_1.xpacet")
        ' Each request is registered in the SAT service, cancelled there by the supplier and saved
        ' in the book, so all three start in process.
        Dim a = Solicitud(), b = Solicitud(), c = Solicitud()
        Dim bal As New CLS_Cancelacion_BAL
        Dim dt As DataTable = bal.ConfiguracionTablaComprobantes()
        ' a has an acceptance reason and c a blank one, and both go through the accepting batch
        ' (True). b goes alone through a rejecting batch (False) built from a fresh table.
        Fila(dt, a, "Aceptada en pruebas")
        Fila(dt, c, "")
        bal.ReponderSolicitudesCancelacion(Llamada, dt, True)
        dt = bal.ConfiguracionTablaComprobantes()
        Fila(dt, b, "Rechazada en pruebas")
        bal.ReponderSolicitudesCancelacion(Llamada, dt, False)

        Assert.Equal("Cancelado con aceptación", Estatus(a).EstatusCancelacion)
        Assert.Equal("Solicitud rechazada", Estatus(b).EstatusCancelacion)
        ' c stays in process because its blank reason stops that row. The step it reports has c's
        ' UUID in MssgDet and the mandatory-reason text in MssgGral.
        Assert.Equal("En proceso", Estatus(c).EstatusCancelacion)
        Assert.Contains(Pasos, Function(p) p.MssgDet = c.UUID AndAlso p.MssgGral = "El Motivo De Rechazo de Cancelación es obligatorio.")
        ' Single fails unless exactly one mail mentions a's UUID. That mail must reach the
        ' configured admin, leave c out and keep no [[ marker in its body.
        Dim aviso As XElement = Correos(a.UUID).Single
        Assert.Contains(admin, aviso.<Para>.<Direccion>.Select(Function(d) d.Value))
        Assert.DoesNotContain(c.UUID, aviso.<Cuerpo>.Value)
        Assert.DoesNotContain("[[", aviso.<Cuerpo>.Value)
        ' El aviso del lote rechazado dice que se rechazó.
        Dim rechazo As String = Correos(b.UUID).Single.<Cuerpo>.Value
        ' The rejection notice names b's UUID and does not use the accepted wording.
        Assert.Contains("rechazó la cancelación con número de UUID " & b.UUID, rechazo)
        Assert.DoesNotContain("Aceptado", rechazo)
    End Sub

    <Fact>
    Public Sub ResponderSolicitudes_UnaFilaConErrorNoDetieneElLote()
        Dim a = Solicitud(), b = Solicitud()
        Dim bal As New CLS_Cancelacion_BAL
        Dim dt As DataTable = bal.ConfiguracionTablaComprobantes()
        ' La fila con error es la única de su emisor: su grupo no avisa a nadie y el lote sigue con el siguiente.
        Dim f As DataRow = Fila(dt, a, "Aceptada en pruebas")
        f("Total") = "no es un número" : f("RFC Emisor") = "XEXX010101000"
        Fila(dt, b, "Aceptada en pruebas")
        bal.ReponderSolicitudesCancelacion(Llamada, dt, True)

        ' The broken row stays in process and reports an error step with its UUID. b, handled
        ' after it in the same call, is still accepted.
        Assert.Equal("En proceso", Estatus(a).EstatusCancelacion)
        Assert.Equal("Cancelado con aceptación", Estatus(b).EstatusCancelacion)
        Assert.Contains(Pasos, Function(p) p.MssgDet = a.UUID AndAlso p.MssgGral.StartsWith("Error al Reponder Solicitud de Cancelación"))
    End Sub

    <Fact>
    Public Sub Notificaciones_LlegaCadaCorreoAlBuzon()
        Dim bal As New CLS_Cancelacion_BAL
        ' The marker goes into both the UUID and the responsible address, so every mail produced
        ' below mentions it and Correos can collect them.
        Dim marca As String = Unico("N")
        Dim responsable As String = marca & "@pruebas.local"
        Dim info As New CLS_FacturasCancelacion_Info With {.UUID = marca, .RFCEmisor = Proveedor, .RFCReceptor = Compania, .ReceptorRazonSocial = "Lorvavex",
            .EmailEmisor = responsable, .Total = 1160, .FechaEmision = Today, .EstatusCancelacion = 6}
        Dim dt As DataTable = bal.ConfiguracionTablaComprobantes()
        Fila(dt, info, "")
        ' Each of the six notification calls must report True.
        Assert.True(bal.NotificarErrorAdministradores(marca))
        Assert.True(bal.NotificarErrorResponsables(responsable))
        Assert.True(bal.NotificarResumenCancelacionAdministrador(dt))
        Assert.True(bal.NotificarResumenCancelacionResponsables(responsable, dt))
        Assert.True(bal.NotificarRespuestaAProveedor(info, True, "Comentario"))
        Assert.True(bal.NotificarRespuestaAProveedorPlantilla(info, False, "Motivo"))

        Dim buzon As List(Of XElement) = Correos(marca)
        ' Six calls must leave six mails with the marker. Two of them go to the administrator
        ' configured in dbCONFIG99, and the template-based reply must show the reason with no [[
        ' left.
        Assert.Equal(6, buzon.Count)
        Assert.Equal(2, buzon.Where(Function(m) m.<Para>.<Direccion>.Value = "admin@lorvavex.local").Count)
        Assert.Contains(buzon, Function(m) m.<Asunto>.Value = "Cancelación rechazada por " & Compania)
        Assert.Contains(buzon, Function(m) m.<Asunto>.Value.StartsWith("Respuesta a sus solicitudes") AndAlso m.<Cuerpo>.Value.Contains("Motivo") AndAlso Not m.<Cuerpo>.Value.Contains("[["))
    End Sub

    <Fact>
    Public Sub Notificaciones_SinConfiguracionSmtpFallan()
        ' The shared configuration is pointed at a throwaway database and put back in Finally,
        ' because every other test reads the same GLOBAL.CONFIG.
        Dim original As String = [GLOBAL].CONFIG.EstuderConnectionString
        Dim base As String = Unico("bal_")
        SqlHelper.ExecuteNonQuery(String.Format("CREATE DATABASE {0}", base), original)
        Try
            ' CREATE TABLE ... LIKE copies only the structure. The one row inserted next, with an
            ' empty server and port 0, is all the notifier can read.
            SqlHelper.ExecuteNonQuery(String.Format("CREATE TABLE {0}.dbCONFIG99 LIKE dbCONFIG99", base), original)
            SqlHelper.ExecuteNonQuery(String.Format("INSERT INTO {0}.dbCONFIG99 (SmtpServer, SmtpPort, AdministratorEmail) VALUES (@p0, @p1, @p2)", base), original, "", 0, "admin@lorvavex.local")
            ' The builder keeps server and credentials from the saved string and replaces only the
            ' Database key.
            Dim cs As New DbConnectionStringBuilder With {.ConnectionString = original}
            cs("Database") = base
            [GLOBAL].CONFIG.EstuderConnectionString = cs.ConnectionString
            ' The message is the method's own prefix followed by the missing-SMTP text, and it is
            ' compared in full.
            Dim ex = Assert.Throws(Of Exception)(Function() New CLS_Cancelacion_BAL().NotificarErrorAdministradores("E1"))
            Assert.Equal("Error al Notificar Error A Administradores No se han definido parámetros para el envío de correos electrónicos", ex.Message)
        Finally
            ' Restoring before the DROP leaves the global configuration right even if the drop
            ' fails.
            [GLOBAL].CONFIG.EstuderConnectionString = original
            SqlHelper.ExecuteNonQuery(String.Format("DROP DATABASE {0}", base), original)
        End Try
    End Sub

    <Fact>
    Public Sub CancelacionMasiva_CancelaEnElSatYGuardaElResultado()
        ' Two uppercase UUIDs of 12 hex digits each. Only vigente is registered in the SAT
        ' service, so the row for desconocido has to fail.
        Dim vigente As String = Unico("").ToUpper, desconocido As String = Unico("").ToUpper
        Registrar(vigente, Compania, Proveedor, 50, "Cancelable sin aceptación")
        ' Clone copies the schema of GetVigentes without its rows, so the positional values in
        ' Rows.Add must follow that column order.
        Dim dt As DataTable = New CLS_ComprobantesACancelar_BAL().GetVigentes().Clone
        dt.Rows.Add(Nothing, Today, Nothing, "A", "1", Compania, Proveedor, vigente, 50, False)
        dt.Rows.Add(Nothing, Today, Nothing, "A", "2", Compania, Proveedor, desconocido, 10, False)
        ' Both rows go through one call, and the failing row must not stop the other.
        Call New CLS_ComprobantesACancelar_BAL().CancelacionMasiva(dt.Rows.Cast(Of DataRow).ToList, Llamada)

        ' There is one CancelacionImportada step per row, and the run ends with
        ' CancelacionCompleta followed by Terminar.
        Assert.Equal(2, Pasos.Where(Function(p) p.StepCustom = "CancelacionImportada").Count)
        Assert.Equal({"CancelacionCompleta", "Terminar"}, Pasos.Skip(Pasos.Count - 2).Select(Function(p) p.StepCustom))
        Dim dal As New CLS_ComprobantesACancelar_DAL
        ' Each row's outcome is read back through the DAL by UUID. The registered one is cancelled
        ' with an acuse that names it. The unknown one is not cancelled, and its Observaciones
        ' contain 205.
        Dim hecho = dal.GetEntityObject(vigente), fallido = dal.GetEntityObject(desconocido)
        Assert.True(hecho.Cancelado)
        Assert.Contains(vigente, hecho.Acuse)
        Assert.False(fallido.Cancelado)
        Assert.Contains("205", fallido.Observaciones)
    End Sub

#Region "Ayudas"
    Private Shared Function Unico(ByVal Prefijo As String) As String
        ' The N format gives 32 hex digits without hyphens, and the first 12 follow the prefix.
        ' Unico("N") is therefore a 13-character string.
        Return Prefijo & Guid.NewGuid.ToString("N").Substring(0, 12)
    End Function

    ''' <summary>Registra el CFDI en el SAT de pruebas.</summary>
    Private Shared Sub Registrar(ByVal UUID As String, ByVal Emisor As String, ByVal Receptor As String, ByVal Total As Double, ByVal Cancelable As String)
        ' Posts the fields as a form to the cfdi endpoint under UrlServicioSAT.
        Using w As New WebClient
            w.UploadValues([GLOBAL].CONFIG.UrlServicioSAT & "cfdi", New NameValueCollection From {{"uuid", UUID}, {"emisor", Emisor}, {"receptor", Receptor}, {"total", CStr(Total)}, {"cancelable", Cancelable}})
        End Using
    End Sub

    ''' <summary>
    ''' Un CFDI del proveedor a la compañía cuya cancelación el proveedor pide al SAT; queda en el libro.
    ''' </summary>
    Private Function Solicitud() As CLS_FacturasCancelacion_Info
        Dim info As New CLS_FacturasCancelacion_Info With {.UUID = Guid.NewGuid.ToString.ToUpper, .RFCEmisor = Proveedor, .RFCReceptor = Compania,
            .EmisorRazonSocial = "Proveedor de pruebas", .ReceptorRazonSocial = "Lorvavex", .FechaEmision = Today, .FechaSolicitud = Now, .Total = 116,
            .EstatusCancelacion = CInt(LORVAVEX.MINETRA.Satelites.Facturak.CLS_ComprobanteInfo.eEstatusCancelacion.EnProceso),
            .EmailEmisor = "proveedor@pruebas.local", .EmailReceptor = "cuentas@pruebas.local", .Tipo = CLS_FacturasCancelacion_Info.eTipoCancelacion.Recibidas}
        ' The CFDI must exist in the SAT service before the supplier's CancelarCFDI. Save runs
        ' last, so the book only holds a request the SAT already knows.
        Registrar(info.UUID, Proveedor, Compania, info.Total, "Cancelable con aceptación")
        Call New CLS_CancelacionCFDI().CancelarCFDI(info.UUID, Proveedor, Compania, info.Total, "02")
        Call New CLS_FacturasCancelacion_BAL().Save(info)
        Return info
    End Function

    Private Shared Function Fila(ByVal dt As DataTable, ByVal i As CLS_FacturasCancelacion_Info, ByVal Motivo As String) As DataRow
        ' Values are positional and must follow the column order of
        ' ConfiguracionTablaComprobantes. The reason goes in the thirteenth column and the last
        ' column is left empty.
        Return dt.Rows.Add(i.Id, i.RFCEmisor, i.RFCReceptor, i.UUID, i.FechaSolicitud, i.EmisorRazonSocial, i.ReceptorRazonSocial, i.FechaEmision, i.Total,
                           i.EstatusCancelacion, i.EmailEmisor, i.EmailReceptor, Motivo, String.Empty)
    End Function

    Private Shared Function Estatus(ByVal i As CLS_FacturasCancelacion_Info) As CLS_CfdiStatusInfo
        ' Asks the SAT service rather than the book, so the assertions see the state left by the
        ' answer that was sent.
        Return New CLS_CancelacionCFDI().ConsultarEstatus(i.UUID, i.RFCEmisor, i.RFCReceptor, i.Total)
    End Function
#End Region
End Class
