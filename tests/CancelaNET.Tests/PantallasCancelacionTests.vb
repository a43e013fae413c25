Imports System.Collections.Specialized
Imports System.IO
Imports System.Net
Imports System.Reflection
Imports System.Windows.Forms
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.DefaultBooks
Imports LORVAVEX.MINETRA.Satelites.Facturak
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.Facturak.EntityObjects
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.BusinessLayer
Imports LORVAVEX.PROCNASA.DataAccess

''' <summary>
''' Las pantallas de cancelación de CancelaNet (002_My) manejadas por sus propios botones, contra la base, el SAT
''' de pruebas y el buzón SMTP. Los mensajes que abren se contestan "Sí" y se anotan.
''' </summary>
Public Class PantallasCancelacionTests
    ''' <summary>
    ''' Supplier RFC. It is the issuer of the requests and the receiver of the company's own
    ''' invoices.
    ''' </summary>
    Private Const Proveedor As String = "PRV010101AB2"
    Private ReadOnly Compania As String
    ''' <summary>
    ''' Text of each message box and XML viewer that Responder handles, in order. Tests assert on it
    ''' or require it to be empty.
    ''' </summary>
    Private ReadOnly Textos As New List(Of String)
    ''' <summary>Dirección que se escribe en el diálogo de destinatario de correo.</summary>
    Private Correo As String

    Public Sub New()
        Configuracion.Cargar()
        ' Project code 1 is set on the shared configuration before the company is read and before
        ' any screen opens.
        [GLOBAL].CONFIG.ProjectCode = "1"
        Compania = New CLS_CompaniaBAL().GetCompaniaInfo.Rfc
    End Sub

    ''' <summary>
    ''' (1) CancellationForm en modo automático (OPCIONCN089 1 MANUAL), en un libro propio cuya compañía tiene una solicitud nueva
    ''' en el SAT: la da de alta, avisa por correo (la lista que arma lee columnas por claves ocultas: README) y se cierra sola.
    ''' </summary>
    <Fact>
    Public Sub CancelacionAutomatica_ConsultaAvisaYSeCierra()
        ' The shared configuration is kept so Finally can restore it, because this screen runs
        ' against a book of its own.
        Dim anterior As LORVAVEX.PROCNASA.BusinessLayer.CLS_Config99 = [GLOBAL].CONFIG
        ' The process id in the name keeps concurrent test processes on separate databases.
        Dim base As String = "c2_auto_" & Process.GetCurrentProcess().Id
        ' AUT plus nine uppercase hex digits gives a 12-character RFC unique to this run. It is
        ' used later to find the admin mail.
        Dim rfc As String = "AUT" & Guid.NewGuid.ToString("N").Substring(0, 9).ToUpper
        Dim cs As String = New MySqlConnector.MySqlConnectionStringBuilder(anterior.SystemConnectionString) With {.Database = base}.ConnectionString
        SqlHelper.ExecuteNonQuery(String.Format("DROP DATABASE IF EXISTS {0}; CREATE DATABASE {0}", base), anterior.SystemConnectionString)
        Try
            For Each script As String In {"10_ebook.sql", "30_cancelanet.sql", "60_cancelaciones.sql"}
                ' Only the text before "USE Estuder;" is kept, so the Estuder part of each script
                ' is skipped. Any remaining USE line is removed so the rest runs in the new
                ' database.
                Dim texto As String = File.ReadAllText(Path.Combine(Raiz, "db", script)).Split({"USE Estuder;"}, StringSplitOptions.None)(0)
                SqlHelper.ExecuteNonQuery(Text.RegularExpressions.Regex.Replace(texto, "^USE .*$", "", Text.RegularExpressions.RegexOptions.Multiline), cs)
            Next
            ' Otra compañía, sin proyecto registrado, con una solicitud ya respondida y verificada.
            SqlHelper.ExecuteNonQuery("UPDATE Compania SET Rfc = @p0, RazonSocial = @p0; DELETE FROM Proyectos; INSERT INTO FacturasCancelacion (UUID, Tipo, EstatusCancelacion, FechaVerificacion) VALUES ('R', 1, 4, NOW())", cs, rfc)
            ' Only the system connection changes; Estuder and the SAT service URL stay the same,
            ' and the project code becomes 0.
            [GLOBAL].CONFIG = New LORVAVEX.PROCNASA.BusinessLayer.CLS_Config99("Pruebas") With {.SystemConnectionString = cs, .EstuderConnectionString = anterior.EstuderConnectionString, .ProjectCode = "0", .UrlServicioSAT = anterior.UrlServicioSAT}
            Dim uuid As String = Guid.NewGuid.ToString.ToUpper
            Using w As New WebClient
                w.UploadValues([GLOBAL].CONFIG.UrlServicioSAT & "cfdi", New NameValueCollection From {{"uuid", uuid}, {"emisor", Proveedor}, {"receptor", rfc}, {"total", "19"}})
            End Using
            Call New CLS_CancelacionCFDI().CancelarCFDI(uuid, Proveedor, rfc, 19, "02")
            ' The answering timer lives as long as the form. Type and automatic mode are set
            ' before Show, and the form closes by itself, which ends the wait.
            Using frm As New CancellationForm, r As Timer = Responder()
                frm.SetCancelType(CLS_FacturasCancelacion_Info.eTipoCancelacion.Enviados)
                frm.SetAutoMode(True)
                frm.Show()
                Esperar(Function() frm.IsDisposed)
            End Using
            ' No message may open in automatic mode. The new request is stored in process, and the
            ' admin mail names the company RFC.
            Assert.Empty(Textos)
            Assert.Equal(CInt(CLS_ComprobanteInfo.eEstatusCancelacion.EnProceso), New CLS_FacturasCancelacion_BAL().GetCancelacionInfo(uuid).EstatusCancelacion)
            Assert.Contains(Correos(rfc), Function(m) m.<Para>.<Direccion>.Value = "admin@lorvavex.local")
        Finally
            ' Restored before the drop so later tests see the usual book even if the drop fails.
            [GLOBAL].CONFIG = anterior
            SqlHelper.ExecuteNonQuery(String.Format("DROP DATABASE IF EXISTS {0}", base), anterior.SystemConnectionString)
        End Try
    End Sub

    ''' <summary>(2) CancellationRequestForm acepta las solicitudes que recibe, con avance por renglón y aviso al proveedor.</summary>
    <Fact>
    Public Sub RespuestaDeSolicitudes_AceptaEnElSatYAvisaAlProveedor()
        Dim a = Solicitud(), b = Solicitud()
        Dim correo As String = "prov" & Guid.NewGuid.ToString("N").Substring(0, 10) & "@pruebas.local"
        ' The two UUIDs and AutoSend are set before Show, so the form loads only these requests.
        Using frm As New CancellationRequestForm With {.UuidList = New List(Of String) From {a.UUID, b.UUID}, .AutoSend = True}, r As Timer = Responder()
            frm.Show()
            ' Clicks happen only once the grid is bound and bEnableEvents is true.
            Esperar(Function() frm.InvoiceGrid.DataSource IsNot Nothing AndAlso frm.bEnableEvents)
            frm.NoteBox.Text = "Procede la cancelación"
            ' The second text box gets a unique address, which the notice must reach.
            frm.ReasonEdit.Text = correo
            frm.SearchButton.PerformClick()
            frm.CancelItem.PerformClick()
            ' The test pumps messages until the closing message is captured. After that, each
            ' row's MensajeErrorProcess holds the method name.
            Esperar(Function() Textos.Contains("Cancelación de Facturas Automática Finalizada"))
            Assert.All(frm.CancellationTable.Rows.Cast(Of DataRow), Sub(f) Assert.Equal("ReponderSolicitudesCancelacion", f("MensajeErrorProcess")))
        End Using
        For Each s In {a, b}
            ' Each request is accepted in the SAT service and stored as AceptacionCancelacion in
            ' the book.
            Assert.Equal("Cancelado con aceptación", New CLS_CancelacionCFDI().ConsultarEstatus(s.UUID, Proveedor, Compania, s.Total).EstatusCancelacion)
            Assert.Equal(CInt(CLS_ComprobanteInfo.eEstatusCancelacion.AceptacionCancelacion), New CLS_FacturasCancelacion_BAL().GetCancelacionInfo(s.UUID).EstatusCancelacion)
        Next
        ' A single notice to the typed address covers both UUIDs.
        Dim aviso As XElement = Correos(correo).Single
        Assert.Contains(a.UUID, aviso.<Cuerpo>.Value)
        Assert.Contains(b.UUID, aviso.<Cuerpo>.Value)
        ' Con el segundo campo en blanco, el aviso va a la dirección del emisor que la pantalla leyó de la solicitud.
        Dim c = Solicitud()
        ' Cleared so the next wait cannot match the closing message of the first run.
        Textos.Clear()
        Using frm As New CancellationRequestForm With {.UuidList = New List(Of String) From {c.UUID}, .AutoSend = True}, r As Timer = Responder()
            frm.Show()
            Esperar(Function() frm.InvoiceGrid.DataSource IsNot Nothing AndAlso frm.bEnableEvents)
            frm.NoteBox.Text = "Procede la cancelación"
            frm.SearchButton.PerformClick()
            frm.CancelItem.PerformClick()
            Esperar(Function() Textos.Contains("Cancelación de Facturas Automática Finalizada"))
        End Using
        ' With ReasonEdit left blank, the mail goes to the issuer address saved with c.
        Assert.Contains(Correos(c.UUID), Function(m) m.<Para>.<Direccion>.Any(Function(d) d.Value = c.EmailEmisor))
    End Sub

    ''' <summary>(4) CancellationForm2 cruza la solicitud elegida con la hoja de Excel y la rechaza en segundo plano.</summary>
    <Fact>
    Public Sub CancelacionesConExcel_RechazaLaSolicitudElegida()
        Dim s = Solicitud()
        ' The workbook is named after the UUID in the temp folder, with a header cell Id and the
        ' request's Id below it. This depends on Solicitud storing the Id returned by Save.
        Dim hoja As String = Path.Combine(Path.GetTempPath(), s.UUID & ".xlsx")
        Using libro As New NPOI.XSSF.UserModel.XSSFWorkbook, flujo As New FileStream(hoja, FileMode.Create)
            Dim h = libro.CreateSheet("Solicitudes")
            h.CreateRow(0).CreateCell(0).SetCellValue("Id")
            h.CreateRow(1).CreateCell(0).SetCellValue(s.Id)
            libro.Write(flujo)
        End Using
        Using frm As New CancellationForm2, r As Timer = Responder()
            frm.Show()
            ' Lo que el botón de importar hace con el archivo elegido en su diálogo.
            GetType(CancellationForm2).GetField("dt_Cancelar", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(frm, CLS_Excel.GetExcelDataSet(hoja).Tables(0))
            ' The focused row is the one the reject button acts on.
            frm.DetailsView.FocusedRowHandle = Renglon(frm.DetailsView, "UUID", s.UUID)
            frm.RejectCancelButton.PerformClick()
            ' The summary "1 de 1" shows the one chosen request was answered. The grid row is then
            ' checked for RechazoCancelacion.
            Esperar(Function() Textos.Any(Function(t) t.StartsWith("Respuesta de solicitudes de cancelación: se respondieron 1 de 1")))
            Dim fila As DataRow = frm.DetailsView.GetDataRow(Renglon(frm.DetailsView, "UUID", s.UUID))
            Assert.Equal(CInt(CLS_ComprobanteInfo.eEstatusCancelacion.RechazoCancelacion), CInt(fila("EstatusCancelacion")))
            ' Cada columna del detalle lleva por título el dato que muestra.
            Assert.Equal({"RFCReceptor", "NumCliente"}, {"RFCReceptor", "NumCliente"}.Select(Function(c) frm.DetailsView.Columns.ColumnByFieldName(c).Caption))
            Assert.Equal("Folio", frm.CancellationView.Columns.ColumnByFieldName("Folio")?.Caption)
        End Using
        ' Checked in the SAT service after the form is gone.
        Assert.Equal("Solicitud rechazada", New CLS_CancelacionCFDI().ConsultarEstatus(s.UUID, Proveedor, Compania, s.Total).EstatusCancelacion)
    End Sub

    ''' <summary>(5) CancelInvoicesForm trae los comprobantes vigentes del libro y cancela el elegido en el SAT de pruebas.</summary>
    <Fact>
    Public Sub CancelarFacturas_CancelaLaVigenteElegida()
        Dim uuid As String = Guid.NewGuid.ToString.ToUpper
        Using w As New WebClient
            ' Issued by the company to the supplier and cancelable without acceptance, so it can
            ' be cancelled directly.
            w.UploadValues([GLOBAL].CONFIG.UrlServicioSAT & "cfdi", New NameValueCollection From {{"uuid", uuid}, {"emisor", Compania}, {"receptor", Proveedor}, {"total", "75"}, {"cancelable", "Cancelable sin aceptación"}})
        End Using
        Dim dal As New LORVAVEX.MINETRA.Satelites.CancelaNET.DataLayer.CLS_ComprobantesACancelar_DAL
        ' Inserted in ComprobantesACancelar without Cancelado, so the form's fetch of current
        ' receipts lists it.
        dal.Insert(New LORVAVEX.MINETRA.Satelites.CancelaNET.EntityObjects.CLS_ComprobantesACancelar_Info With {.UUID = uuid, .RFCEmisor = Compania, .RFCReceptor = Proveedor, .Serie = "C", .Folio = "9", .Total = 75, .FechaEmision = Today})
        Using frm As New CancelInvoicesForm, r As Timer = Responder()
            frm.Show()
            frm.GetInvoicesButton.PerformClick()
            ' The message box is modal, so PerformClick returns only after the timer, ticking
            ' inside the modal loop, has answered it. Its text is therefore already in Textos.
            Assert.Contains("Comprobantes obtenidos satisfactoriamente. Para realizar la cancelación, seleccione uno o más comprobantes.", Textos)
            frm.MainView.FocusedRowHandle = Renglon(frm.MainView, "UUID", uuid)
            frm.CancelSelectionButton.PerformClick()
            ' Cancellation finishes later; afterwards the grid row and the DAL record both show it
            ' cancelled.
            Esperar(Function() Textos.Contains("La Cancelación se ha completado."))
            Assert.Equal("Cancelado", frm.MainView.GetRowCellValue(Renglon(frm.MainView, "UUID", uuid), "Estatus"))
        End Using
        Assert.True(dal.GetEntityObject(uuid).Cancelado)
    End Sub

    ''' <summary>(6) El monitor en modo silencioso consulta las solicitudes de los proveedores, avisa al administrador, envía el libro de resultados y se cierra.</summary>
    <Fact>
    Public Sub Monitor_SilenciosoConsultaAvisaEnviaElLibroYSeCierra()
        Dim admin As String = "mon" & Guid.NewGuid.ToString("N").Substring(0, 10) & "@pruebas.local"
        Dim cfg As New LORVAVEX.MINETRA.Satelites.CancelaNET.EntityObjects.CLS_CancelacionConfig_Info
        ' The configuration file turns on supplier searches and names a unique admin. It also maps
        ' the company RFC to project 1 and sends mail to the local SMTP server with an encrypted
        ' password.
        cfg.GeneralConfig.SearchForSupplierCancellation = True
        cfg.GeneralConfig.AdminEmail = admin
        cfg.ProjectsConfig.Add(New LORVAVEX.MINETRA.Satelites.CancelaNET.EntityObjects.CancelacionConfigProjectsConfig With {.RFC = Compania, .ProjectId = 1})
        cfg.EmailConfig = New LORVAVEX.MINETRA.Satelites.CancelaNET.EntityObjects.CancelacionConfigEmailConfig With {.Server = "127.0.0.1", .Port = 2525, .Login = "cancelanet@lorvavex.local", .Password = CLS_Encryption.Encrypt("clave")}
        cfg.SaveToFile("CancelaNET_1.xpacet")
        Dim uuid As String = Guid.NewGuid.ToString.ToUpper
        Using w As New WebClient
            w.UploadValues([GLOBAL].CONFIG.UrlServicioSAT & "cfdi", New NameValueCollection From {{"uuid", uuid}, {"emisor", Proveedor}, {"receptor", Compania}, {"total", "90"}})
        End Using
        Call New CLS_CancelacionCFDI().CancelarCFDI(uuid, Proveedor, Compania, 90, "02")
        Using frm As New CancellationMonitorForm, r As Timer = Responder()
            ' In silent mode the monitor runs unattended and closes itself, which ends the wait.
            frm.SetSilent(True)
            frm.Show()
            Esperar(Function() frm.IsDisposed)
            ' The tray icon is disposed explicitly so it does not stay in the notification area
            ' after the test.
            frm.TrayIcon.Dispose()
        End Using
        ' The supplier's request is stored in process. Exactly one mail naming it goes to the
        ' dbCONFIG99 administrator, while the results workbook goes to the admin from the file.
        Assert.Equal(CInt(CLS_ComprobanteInfo.eEstatusCancelacion.EnProceso), New CLS_FacturasCancelacion_BAL().GetCancelacionInfo(uuid).EstatusCancelacion)
        Assert.Single(Correos(uuid), Function(m) m.<Asunto>.Value.Length > 0 AndAlso m.<Para>.<Direccion>.Value = "admin@lorvavex.local")
        Dim libro As XElement = Correos(admin).Single
        Assert.Equal("Notificación de cancelación", libro.<Asunto>.Value)
        ' The history file is in the working directory under HistorialCancelacionComprobantes,
        ' named with today's date in FORMAT_FECHA_HOY. One line must log the search with a
        ' bracketed time, the company RFC and a bracketed version.
        Dim historial As String = Path.Combine(Environment.CurrentDirectory, "HistorialCancelacionComprobantes", "CancelacionHistorial_" & Now.ToString(FORMAT_FECHA_HOY))
        Assert.Contains(File.ReadAllLines(historial), Function(l) Text.RegularExpressions.Regex.IsMatch(l, "^\[[^\]]+\] - Buscando respuestas de cancelación de comprobantes: RFC \[" & Compania & "\]\. \[Versión [^\]]+\]$"))
    End Sub

    ''' <summary>(7) CancelationForm (modo 0) lista las facturas emitidas del año, sin las solicitudes de proveedores, y guarda el estado que el SAT da a las que no lo tienen.</summary>
    <Fact>
    Public Sub LiberarUuid_LlenaElEstadoDelSatYLoGuarda()
        ' uuid is a company invoice, present in the SAT service and in the book as Emitidas with
        ' no stored status. s is a supplier request that mode 0 must leave out.
        Dim uuid As String = Guid.NewGuid.ToString.ToUpper
        Dim s = Solicitud()
        Using w As New WebClient
            w.UploadValues([GLOBAL].CONFIG.UrlServicioSAT & "cfdi", New NameValueCollection From {{"uuid", uuid}, {"emisor", Compania}, {"receptor", Proveedor}, {"total", "120"}})
        End Using
        Call New CLS_FacturasCancelacion_BAL().Save(New CLS_FacturasCancelacion_Info With {.UUID = uuid, .RFCEmisor = Compania, .RFCReceptor = Proveedor, .Total = 120,
            .FechaEmision = Today, .FechaSolicitud = Now, .Tipo = CLS_FacturasCancelacion_Info.eTipoCancelacion.Emitidas})
        Using frm As New CancelationForm With {.Mode = 0}, r As Timer = Responder()
            frm.Show()
            frm.RefreshButton.PerformClick()
            ' The grid shows the status the SAT service gives. Renglon throws
            ' InvalidOperationException for s because no row holds its UUID.
            Assert.Equal("VIGENTE", frm.DataView.GetRowCellValue(Renglon(frm.DataView, "UUID", uuid), "Estatus"))
            Assert.Throws(Of InvalidOperationException)(Function() Renglon(frm.DataView, "UUID", s.UUID))
        End Using
        ' The status is also saved in the book, and no message opened.
        Assert.Equal("VIGENTE", New CLS_FacturasCancelacion_BAL().GetCancelacionInfo(uuid).Estatus)
        Assert.Empty(Textos)
    End Sub

    ''' <summary>(8) CancelationForm en modo 1 (nómina) muestra estado, fecha y receptor, y "Ver XML" halla el proyecto por el RFC del renglón.</summary>
    <Fact>
    Public Sub LiberarUuidNomina_MuestraColumnasYAbreElXml()
        Dim uuid As String = Guid.NewGuid.ToString.ToUpper
        ' uuid, the XML, Compania and Today fill @p0 to @p3 in that order, so the XML goes to Xml
        ' although it is listed last.
        SqlHelper.ExecuteNonQuery("INSERT INTO Comprobantes (UUID, Version, EmisorRFC, ReceptorRfc, Fecha, Total, Xml) VALUES (@p0, '4.0', @p2, 'EMP010101AB1', @p3, 5000, @p1)",
                                  [GLOBAL].CONFIG.SystemConnectionString, uuid, "<Nomina Folio=""31""/>", Compania, Today)
        Call New CLS_FacturasCancelacion_BAL().Save(New CLS_FacturasCancelacion_Info With {.UUID = uuid, .RFCEmisor = Compania, .RFCReceptor = Proveedor, .ReceptorRazonSocial = "Empleado Uno",
            .FechaEmision = Today, .TipoComprobante = "N", .Estatus = "VIGENTE", .Tipo = CLS_FacturasCancelacion_Info.eTipoCancelacion.Emitidas})
        Dim cfg As New LORVAVEX.MINETRA.Satelites.CancelaNET.EntityObjects.CLS_CancelacionConfig_Info
        ' Uses FACTURAK as the data source. Finally writes a default configuration file back and
        ' deletes the inserted receipt.
        cfg.GeneralConfig.DataSource = "FACTURAK"
        cfg.SaveToFile("CancelaNET_1.xpacet")
        Try
            Using frm As New CancelationForm With {.Mode = 1}, r As Timer = Responder()
                frm.Show()
                frm.RefreshButton.PerformClick()
                Dim i As Integer = Renglon(frm.DataView, "UUID", uuid)
                ' Status, date and receiver are read for the found row through the form's own
                ' column objects.
                Assert.Equal({"VIGENTE", Today, "Empleado Uno"}, {frm.DataView.GetRowCellValue(i, frm.StatusColumn), frm.DataView.GetRowCellValue(i, frm.DateColumn), frm.DataView.GetRowCellValue(i, frm.ReceiverColumn)})
                frm.DataView.FocusedRowHandle = i
                ' Responder records the XML viewer's text and closes it. The expected text has a
                ' space before /> that the stored XML lacks.
                frm.ViewXmlButton.PerformClick()
            End Using
            Assert.Equal({"<Nomina Folio=""31"" />"}, Textos)
        Finally
            Call New LORVAVEX.MINETRA.Satelites.CancelaNET.EntityObjects.CLS_CancelacionConfig_Info().SaveToFile("CancelaNET_1.xpacet")
            SqlHelper.ExecuteNonQuery("DELETE FROM Comprobantes WHERE UUID = @p0", [GLOBAL].CONFIG.SystemConnectionString, uuid)
        End Try
    End Sub

    ''' <summary>(3) CancelacionDetailForm (OPCIONCN088 1) acepta la solicitud elegida con el destinatario y el motivo del diálogo de correo.</summary>
    <Fact>
    Public Sub DetalleDeSolicitudes_AceptaLaElegidaYAvisaAlDestinatario()
        Dim s = Solicitud()
        ' Set before the form opens so Responder types it into the recipient dialog, together with
        ' a fixed reason.
        Correo = "det" & Guid.NewGuid.ToString("N").Substring(0, 10) & "@pruebas.local"
        Using frm As New CancelacionDetailForm With {.TipoCancelacion = CLS_FacturasCancelacion_Info.eTipoCancelacion.EnviadaAProveedor}, r As Timer = Responder()
            frm.Show()
            frm.MainGridView.FocusedRowHandle = Renglon(frm.MainGridView, "UUID", s.UUID)
            ' Accepting opens the recipient dialog, which the timer fills and saves. The success
            ' message follows.
            frm.RespuestaAceptar.PerformClick()
            Assert.Contains("La respuesta de cancelación se ha enviado correctamente.", Textos)
        End Using
        Assert.Equal("Cancelado con aceptación", New CLS_CancelacionCFDI().ConsultarEstatus(s.UUID, Proveedor, Compania, s.Total).EstatusCancelacion)
        Dim aviso As XElement = Correos(Correo).Single
        Assert.Contains(s.UUID, aviso.<Cuerpo>.Value)
        ' The reason typed in the dialog reaches the mail body.
        Assert.Contains("Motivo del diálogo", aviso.<Cuerpo>.Value)
    End Sub

    ''' <summary>(9) CancelacionDetailForm (OPCIONCN088 1) con el origen DIMM en la configuración completa la solicitud sin emisor con el comprobante del archivo de Guardata (el proyecto de la configuración general).</summary>
    <Fact>
    Public Sub DetalleDeSolicitudes_CompletaLaSolicitudDesdeGuardata()
        Dim s = Solicitud()
        ' Connection to project 2. The current IdGuardataProject is saved so Finally can put it
        ' back.
        Dim sistema As String = [GLOBAL].CONFIG.SystemConnectionString, guardata As String = MOD_Funciones.GetProjectConnectionString(2)
        Dim antes As Object = SqlHelper.ExecuteScalar("SELECT IdGuardataProject FROM GeneralConfig", sistema)
        ' Clearing the folio number and issuer name leaves the request incomplete, and
        ' GeneralConfig is pointed at project 2.
        SqlHelper.ExecuteNonQuery("UPDATE FacturasCancelacion SET FolioNumber = NULL, EmisorRazonSocial = NULL WHERE Id = @p0; UPDATE GeneralConfig SET IdGuardataProject = 2", sistema, s.Id)
        ' MAESTRA registers GEF208 with header table gMaestra, whose row for the same UUID
        ' supplies the missing data.
        SqlHelper.ExecuteNonQuery("INSERT INTO MAESTRA (Nombre, TablaEncabezado) VALUES ('GEF208', 'gMaestra'); INSERT INTO gMaestra (UUID, TipoComprobante, FechaFacturacion, RFCEmisor, RFCReceptor, RazonSocialEmisor, RazonSocialReceptor, Serie, Folio, Total) VALUES (@p0, 'Ingreso', @p1, @p2, @p3, 'Proveedor Dos S.A. de C.V.', 'Lorvavex', 'PD', '7001', 348)",
                                  guardata, s.UUID, Today, Proveedor, Compania)
        Dim cfg As New LORVAVEX.MINETRA.Satelites.CancelaNET.EntityObjects.CLS_CancelacionConfig_Info
        cfg.GeneralConfig.DataSource = "DIMM"
        cfg.SaveToFile("CancelaNET_1.xpacet")
        Try
            Using frm As New CancelacionDetailForm With {.TipoCancelacion = CLS_FacturasCancelacion_Info.eTipoCancelacion.EnviadaAProveedor}, r As Timer = Responder()
                frm.Show()
                ' Renglon only confirms the request is listed; loading the form is what completes
                ' and saves it.
                Renglon(frm.MainGridView, "UUID", s.UUID)
            End Using
            Assert.Empty(Textos)
            Dim guardada = New CLS_FacturasCancelacion_BAL().GetCancelacionInfo(s.UUID)
            ' The Guardata type Ingreso is stored as I, and the folio, serie and issuer name are
            ' copied.
            Assert.Equal({"7001", "PD", "Proveedor Dos S.A. de C.V.", "I"}, {guardada.FolioNumber, guardada.FolioSerie, guardada.EmisorRazonSocial, guardada.TipoComprobante})
        Finally
            Call New LORVAVEX.MINETRA.Satelites.CancelaNET.EntityObjects.CLS_CancelacionConfig_Info().SaveToFile("CancelaNET_1.xpacet")
            SqlHelper.ExecuteNonQuery("UPDATE GeneralConfig SET IdGuardataProject = @p0", sistema, antes)
            SqlHelper.ExecuteNonQuery("DELETE FROM MAESTRA WHERE Nombre = 'GEF208'; DELETE FROM gMaestra WHERE UUID = @p0", guardata, s.UUID)
        End Try
    End Sub

#Region "Auxiliares"
    ''' <summary>
    ''' Una solicitud del proveedor a la compañía, pendiente en el SAT de pruebas y dada de alta en el libro.
    ''' </summary>
    Private Function Solicitud() As CLS_FacturasCancelacion_Info
        ' Total 348 matches the total posted to the SAT service. Id is taken from Save so the
        ' request can be found by Id later.
        Dim info As New CLS_FacturasCancelacion_Info With {.UUID = Guid.NewGuid.ToString.ToUpper, .RFCEmisor = Proveedor, .RFCReceptor = Compania,
            .EmisorRazonSocial = "Proveedor de pruebas", .ReceptorRazonSocial = "Lorvavex", .FechaEmision = Today, .FechaSolicitud = Now, .Total = 348,
            .EstatusCancelacion = CInt(CLS_ComprobanteInfo.eEstatusCancelacion.EnProceso), .EmailEmisor = "proveedor@pruebas.local",
            .EmailReceptor = "cuentas@pruebas.local", .FolioSerie = "P", .FolioNumber = "7", .Tipo = CLS_FacturasCancelacion_Info.eTipoCancelacion.Recibidas}
        Using w As New WebClient
            w.UploadValues([GLOBAL].CONFIG.UrlServicioSAT & "cfdi", New NameValueCollection From {{"uuid", info.UUID}, {"emisor", Proveedor}, {"receptor", Compania}, {"total", "348"}})
        End Using
        Call New CLS_CancelacionCFDI().CancelarCFDI(info.UUID, Proveedor, Compania, info.Total, "02")
        info.Id = New CLS_FacturasCancelacion_BAL().Save(info)
        Return info
    End Function

    ''' <summary>Contesta "Sí" a cada mensaje que se abra y anota su texto en Textos (también el del visor de XML, que cierra); llena y acepta el diálogo de destinatario.</summary>
    Private Function Responder() As Timer
        ' A WinForms timer ticks on the UI thread, and only while messages are pumped, either by a
        ' modal loop or by Esperar.
        Dim Reloj As New Timer With {.Interval = 100}
        AddHandler Reloj.Tick, Sub()
                                   ' ToList takes a snapshot, because answering or closing forms
                                   ' changes OpenForms during the loop.
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                                       Dim dialogo = TryCast(f, EmailRecipientDialog)
                                       ' Only a visible, unanswered dialog is filled, so later
                                       ' ticks do not save it twice.
                                       If dialogo IsNot Nothing AndAlso dialogo.Visible AndAlso dialogo.DialogResult = DialogResult.None Then
                                           dialogo.EmailEdit.Text = Correo
                                           dialogo.MessageEdit.Text = "Motivo del diálogo"
                                           dialogo.SaveButtonItem.PerformClick()
                                       End If
                                       ' For the XML viewer, the first control's text is recorded
                                       ' and the viewer is closed.
                                       If TypeOf f Is eFacturasWinForms.xFEC750010 AndAlso f.Visible Then Textos.Add(f.Controls(0).Text) : f.Close()
                                       If f.GetType().Name <> "MessageBoxForm" OrElse Not f.Visible Then Continue For
                                       ' The private msgbox_text field is read by reflection.
                                       ' Setting DialogResult on the modal form closes it with
                                       ' Yes.
                                       Textos.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                       f.DialogResult = DialogResult.Yes
                                   Next
                               End Sub
        Reloj.Start()
        Return Reloj
    End Function

    ''' <summary>Atiende la pantalla hasta que se cumple la condición (a lo más 60 s).</summary>
    Private Shared Sub Esperar(ByVal Condicion As Func(Of Boolean))
        ' Polls for at most 60 seconds. DoEvents lets timers and form events run, and the 50 ms
        ' pause keeps the loop from spinning.
        Dim Limite As Date = Now.AddSeconds(60)
        Do Until Condicion()
            If Now > Limite Then Throw New TimeoutException("La pantalla no terminó")
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
    End Sub

    Private Shared Function Renglon(ByVal Vista As DevExpress.XtraGrid.Views.Grid.GridView, ByVal Columna As String, ByVal Valor As String) As Integer
        ' Returns the index of the first row whose cell text equals Valor. Convert.ToString turns
        ' Nothing into an empty string, and First throws InvalidOperationException when no row
        ' matches.
        Return Enumerable.Range(0, Vista.RowCount).First(Function(i) Convert.ToString(Vista.GetRowCellValue(i, Columna)) = Valor)
    End Function
#End Region
End Class
