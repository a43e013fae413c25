Imports System.Collections.Specialized
Imports System.Net
Imports System.Reflection
Imports System.Windows.Forms
Imports LORVAVEX.MINETRA.Satelites.ValidaNET
Imports LORVAVEX.MINETRA.WinForms.Common
Imports LORVAVEX.PROCNASA

''' <summary>
''' Las ventanas de facturas recibidas (xFEC630016 InvoiceValidationForm, la que abren CEA, CEA16 y 63.x;
''' xFEC630013 ReceivedInvoicesForm2, la de CEA13) manejadas por sus botones, sobre facturas importadas como lo hace
''' RECEIVECFD: una PUE, una PPD y el pago de la PPD, de marzo de 2025. Los mensajes se contestan "Sí" y se anotan.
''' </summary>
Public Class RecibidasTests
    ''' <summary>
    ''' Holds the text of each message box the Responder timer answered, in the order they appeared.
    ''' The tests assert on these texts, and Esperar puts them into its timeout message.
    ''' </summary>
    Friend ReadOnly Textos As New List(Of String)
    ''' <summary>Lo que se escribe en el diálogo de texto (CLS_Prompt) y el archivo que se elige en los de archivo.</summary>
    Friend Texto As String, Archivo As String
    ''' <summary>Títulos y textos de las ventanas de vista previa y XML que se abrieron (y se cerraron).</summary>
    Friend ReadOnly Vistas As New List(Of String)
    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets three fresh upper-case GUIDs.
    ''' Its own invoices then never share a UUID with rows left by other tests or earlier runs.
    ''' </summary>
    Friend ReadOnly Pue As String = Guid.NewGuid.ToString.ToUpper, Ppd As String = Guid.NewGuid.ToString.ToUpper, Pago As String = Guid.NewGuid.ToString.ToUpper

    ''' <summary>
    ''' Registers the three UUIDs with the SAT service and writes their CFDI XML into a new temp
    ''' folder. It then imports that folder through PerformReceiveCFDS, so every test starts with a
    ''' PUE, a PPD and the PPD's payment already in eFact_ReceivedCFD.
    ''' </summary>
    Public Sub New()
        ' Runs before anything else because Timbrar reads [GLOBAL].CONFIG.UrlServicioSAT.
        Configuracion.Cargar()
        ' The folder is unique per instance, so the import picks up only these three files.
        Dim Carpeta As String = Path.Combine(Path.GetTempPath(), "recibidas_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Carpeta)
        ' The totals registered with the service match the XML totals: 1160 for the PUE, 2320 for
        ' the PPD and 0 for the payment. Each UUID gets a different cancellation kind.
        Timbrar(Pue, "1160", "Cancelable sin aceptación") : Timbrar(Ppd, "2320", "Cancelable con aceptación") : Timbrar(Pago, "0", "No cancelable")
        File.WriteAllText(Path.Combine(Carpeta, "pue.xml"), Cfdi(Pue, "1", 1160, "PUE", "I", ""))
        File.WriteAllText(Path.Combine(Carpeta, "ppd.xml"), Cfdi(Ppd, "2", 2320, "PPD", "I", ""))
        ' The payment is type P with total 0. Its Pagos 2.0 complement has one DoctoRelacionado
        ' pointing at the PPD for the full 2320.00, and that link becomes the PPD's child row in
        ' the "Pagos" relation.
        File.WriteAllText(Path.Combine(Carpeta, "pago.xml"), Cfdi(Pago, "3", 0, "PUE", "P", "<pago20:Pagos xmlns:pago20=""http://www.sat.gob.mx/Pagos20"" Version=""2.0""><pago20:Pago FechaPago=""2025-03-20T12:00:00"">" &
                                                                                        "<pago20:DoctoRelacionado IdDocumento=""" & Ppd & """ ImpPagado=""2320.00""/></pago20:Pago></pago20:Pagos>"))
        ' ExecutionPath and the second list entry both point at the temp folder. The "0" is passed
        ' as it stands.
        Dim Bal As New CLS_ImportAndValidateCFDXMLBAL With {.ExecutionPath = Carpeta}
        Bal.PerformReceiveCFDS(New List(Of String) From {"0", Carpeta})
    End Sub

    ''' <summary>
    ''' Builds a minimal CFDI 4.0 text with series R, a fixed date inside the month Buscar searches,
    ''' and fixed issuer and receiver. SubTotal and Total share the same value. Complemento is
    ''' placed before the TimbreFiscalDigital that carries the UUID.
    ''' </summary>
    Friend Shared Function Cfdi(ByVal Uuid As String, ByVal Folio As String, ByVal Total As Double, ByVal Metodo As String, ByVal Tipo As String, ByVal Complemento As String) As String
        ' InvariantCulture together with {2:0.00} always gives a dot and two decimals. For
        ' example, Total 1160 renders as 1160.00 for both SubTotal and Total, whatever the machine
        ' culture.
        Return String.Format(Globalization.CultureInfo.InvariantCulture, "<cfdi:Comprobante xmlns:cfdi=""http://www.sat.gob.mx/cfd/4"" Version=""4.0"" Serie=""R"" Folio=""{1}"" Fecha=""2025-03-05T10:00:00"" " &
            "SubTotal=""{2:0.00}"" Total=""{2:0.00}"" Moneda=""MXN"" TipoDeComprobante=""{4}"" MetodoPago=""{3}"" FormaPago=""03"" NoCertificado=""30001000000400002434"" Sello=""abc"">" &
            "<cfdi:Emisor Rfc=""PRO010101AB1"" Nombre=""Proveedor Uno S.A. de C.V.""/><cfdi:Receptor Rfc=""LOR010101AB1"" Nombre=""Lorvavex Pruebas S.A. de C.V.""/>" &
            "<cfdi:Complemento>{5}<tfd:TimbreFiscalDigital xmlns:tfd=""http://www.sat.gob.mx/TimbreFiscalDigital"" Version=""1.1"" UUID=""{0}""/></cfdi:Complemento></cfdi:Comprobante>", Uuid, Folio, Total, Metodo, Tipo, Complemento)
    End Function

    ''' <summary>
    ''' Posts the UUID, fixed RFCs, total and cancellation kind to the service's "cfdi" endpoint.
    ''' Total is a string here and is sent as is. The tests cancel through the "cancelar" endpoint
    ''' on the same base URL.
    ''' </summary>
    Friend Shared Sub Timbrar(ByVal Uuid As String, ByVal Total As String, ByVal Cancelable As String)
        Using c As New WebClient
            c.UploadValues([GLOBAL].CONFIG.UrlServicioSAT & "cfdi", New NameValueCollection From {{"uuid", Uuid}, {"emisor", "PRO010101AB1"}, {"receptor", "LOR010101AB1"}, {"total", Total}, {"cancelable", Cancelable}})
        End Using
    End Sub

#Region "Pruebas"
    ''' <summary>(1) La lista del mes con sus pagos (PUE: la propia factura; PPD: su complemento), sin el pago en la lista de facturas.</summary>
    <Fact>
    Public Sub Lista_BuscaElMesConSusPagos()
        ' Abrir has already searched the month, so the grid is loaded when the assertions start.
        Using frm As InvoiceValidationForm = Abrir(Of InvoiceValidationForm)()
            ' The grid is bound to a DataView; its underlying Table is used so DataTable.Select
            ' and the "Pagos" relation are available.
            Dim Facturas As DataTable = CType(frm.GridControl3.DataSource, DataView).Table
            ' Only two of the three UUIDs are rows here: the PUE and the PPD. The type P payment
            ' must not appear as an invoice.
            Assert.Equal(2, Facturas.Select(String.Format("UUID IN ('{0}', '{1}', '{2}')", Pue, Ppd, Pago)).Length)
            ' The PPD's child rows in the "Pagos" relation are its payment complements. Here there
            ' is exactly one, the payment UUID, read from PUUID.
            Dim Pagos As DataRow() = Facturas.Select(String.Format("UUID = '{0}'", Ppd))(0).GetChildRows("Pagos")
            Assert.Equal(Pago, CStr(Pagos.Single()("PUUID")))
            ' A PUE counts as paid by itself, so its single child row carries its own total of
            ' 1160.
            Assert.Equal(1160.0, CDbl(Facturas.Select(String.Format("UUID = '{0}'", Pue))(0).GetChildRows("Pagos").Single()("PIMPORTE")))
        End Using
    End Sub

    ''' <summary>(2) Importa por el diálogo de importación (xFEC610014) un XML recibido y la lista lo muestra al volver.</summary>
    <Fact>
    Public Sub Importar_PorElDialogoYBuscaDeNuevo()
        Dim Nuevo As String = Guid.NewGuid.ToString.ToUpper
        ' The new UUID is registered with the SAT service before import, like the seeded invoices.
        Timbrar(Nuevo, "500", "Cancelable sin aceptación")
        ' Archivo is what the Responder hands to the import dialog through AgregarArchivos before
        ' calling Importar.
        Archivo = Path.Combine(Path.GetTempPath(), Nuevo & ".xml")
        File.WriteAllText(Archivo, Cfdi(Nuevo, "9", 500, "PUE", "I", ""))
        Using frm As InvoiceValidationForm = Abrir(Of InvoiceValidationForm)()
            frm.ImportCFDBarButtonItem.PerformClick()
            ' Single proves the import added exactly one row for the new UUID and the list was
            ' reloaded.
            Assert.Single(CType(frm.GridControl3.DataSource, DataView).Table.Select(String.Format("UUID = '{0}'", Nuevo)))
        End Using
    End Sub

    ''' <summary>(3) Valida ante el SAT las marcadas: la cancelada allá queda cancelada aquí; el resumen cuenta cada caso.</summary>
    <Fact>
    Public Sub ValidarSat_MarcaLasCanceladasYResume()
        ' Only the PUE is cancelled at the service; the PPD stays valid. The summary should
        ' therefore count one cancellation out of the two marked invoices.
        Using c As New WebClient
            c.UploadValues([GLOBAL].CONFIG.UrlServicioSAT & "cancelar", New NameValueCollection From {{"uuid", Pue}, {"emisor", "PRO010101AB1"}, {"motivo", "02"}})
        End Using
        Using frm As InvoiceValidationForm = Abrir(Of InvoiceValidationForm)()
            Marcar(frm.GridControl3, Pue, Ppd)
            frm.btnValidarContraSAT.PerformClick()
        End Using
        ' Validation sets both the local flag (IsCancelled) and the SAT flag (IsCancelledSAT) for
        ' the PUE.
        Assert.Equal({True, True}, {CBool(Dato("IsCancelled", Pue)), CBool(Dato("IsCancelledSAT", Pue))})
        Assert.False(CBool(Dato("IsCancelledSAT", Ppd)))
        ' Only the opening lines of the summary are compared. Text after "0 comprobantes NO" is
        ' not checked.
        Assert.Contains(Textos, Function(t) t.StartsWith("El proceso de validación ha finalizado, se encontraron: " & vbCrLf & "1 comprobantes cancelados en SAT." & vbCrLf & "0 comprobantes cancelados en el Sistema." & vbCrLf & "0 comprobantes NO"))
    End Sub

    ''' <summary>(4) Cancela la marcada con el motivo del diálogo (xFEC830010); con el envío automático a Guardata, su archivo queda cancelado.</summary>
    <Fact>
    Public Sub Cancelar_ConMotivoYArchivoEnGuardata()
        ' Guardata switches the config to project 2 with automatic sending on and runs this
        ' action. It restores the previous config even when the action throws.
        Guardata(Sub()
                     Using frm As InvoiceValidationForm = Abrir(Of InvoiceValidationForm)()
                         Marcar(frm.GridControl3, Ppd)
                         ' The Responder answers the cancellation dialog by choosing Motivo index
                         ' 1. That choice is why the stored acuse is expected to hold Motivo 02.
                         frm.CancelBarButtonItem.PerformClick()
                     End Using
                 End Sub, True)
        Assert.True(CBool(Dato("IsCancelled", Ppd)))
        Assert.Contains("<Motivo>02</Motivo>", CStr(Dato("AcuseCancelacion", Ppd)))
        ' Read straight from the Guardata database of project 2, not from the system database.
        Assert.True(CBool(SqlHelperGuardata("SELECT Cancelado FROM gMaestra WHERE UUID = @p0", Ppd)))
    End Sub

    ''' <summary>(5) El menú de estatus se arma del catálogo: "Estatus Pagado" marca la pagada y anota su historial; "Remover Estatus" la deja sin estatus.</summary>
    <Fact>
    Public Sub EstatusDePago_PagaYAnotaElHistorial()
        Using frm As InvoiceValidationForm = Abrir(Of InvoiceValidationForm)()
            ' The status items are looked up by caption among sbiPagado's links. First throws if a
            ' caption is missing.
            Dim Estatus As Func(Of String, DevExpress.XtraBars.BarItem) = Function(c) frm.sbiPagado.LinksPersistInfo.Cast(Of DevExpress.XtraBars.LinkPersistInfo).Select(Function(l) l.Item).First(Function(i) i.Caption = c)
            Marcar(frm.GridControl3, Pue)
            Estatus("Estatus Pagado").PerformClick()
            ' "Estatus Pagado" sets IsPaid and EstadoPagado 2, and writes a HistorialEstatusPagado
            ' row with that status name.
            Assert.Equal({True, 2}, {CBool(Dato("IsPaid", Pue)), CInt(Dato("EstadoPagado", Pue))})
            Assert.Equal("Estatus Pagado", CStr(Configuracion.Sistema("SELECT Estatus FROM HistorialEstatusPagado WHERE UUID = @p0", Pue)))
            ' Searches again and marks the PUE again among the reloaded rows before using the
            ' second menu item.
            Buscar(frm) : Marcar(frm.GridControl3, Pue)
            Estatus("Remover Estatus").PerformClick()
            Assert.Equal({False, 0}, {CBool(Dato("IsPaid", Pue)), CInt(Dato("EstadoPagado", Pue))})
            ' After removal the row's IMAGE cell is DBNull.
            Assert.IsType(Of DBNull)(CType(frm.GridControl3.DataSource, DataView).Table.Select(String.Format("UUID = '{0}'", Pue))(0)("IMAGE"))
        End Using
    End Sub

    ''' <summary>(6) Vista previa, visor de XML y acuse de la factura.</summary>
    <Fact>
    Public Sub Ver_VistaPreviaXmlYAcuse()
        ' The row Id and the book id of eFact_ReceivedCFD together address the record that the
        ' attachment below is stored against.
        Dim Id As Integer = CInt(Dato("Id", Ppd)), Libro As Integer = New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.CLS_Book().GetBookId("eFact_ReceivedCFD")
        Archivo = Path.Combine(Path.GetTempPath(), "acuse_" & Ppd & ".pdf")
        File.WriteAllText(Archivo, "%PDF-1.4")
        ' Stores a PDF in the PPD's PDFFile_ACUSE field before the window opens. This gives
        ' btnPreviewEntrada an acuse to show, whose text boxes then carry "Acuse: " and the file
        ' name.
        Call New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.CLS_FileFieldAttachmentBAL().UploadFile(Libro, "E", Id, "PDFFile_ACUSE", "AD", Archivo)
        Using frm As InvoiceValidationForm = Abrir(Of InvoiceValidationForm)()
            Marcar(frm.GridControl3, Ppd)
            frm.PreviewBarButtonItem.PerformClick()
            frm.ViewXMLBarButtonItem.PerformClick()
            frm.btnPreviewEntrada.PerformClick()
        End Using
        Assert.Contains(Vistas, Function(v) v.StartsWith("FacturaPreview") AndAlso v.Contains(Ppd))
        Assert.Contains(Vistas, Function(v) v.StartsWith("xFEC750010") AndAlso v.Contains(Ppd))
        Assert.Contains(Vistas, Function(v) v.StartsWith("FacturaPreview") AndAlso v.Contains("Acuse: acuse_" & Ppd & ".pdf"))
    End Sub

    ''' <summary>(7) Exporta las marcadas (no los primeros renglones) y su XML.</summary>
    <Fact>
    Public Sub Exportar_LasMarcadasYSuXml()
        ' Archivo changes between the two buttons. First it is a file path for the Excel save
        ' dialog, then the folder given to the XML export's folder dialog.
        Dim Carpeta As String = Path.Combine(Path.GetTempPath(), "exportar_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Carpeta)
        Using frm As InvoiceValidationForm = Abrir(Of InvoiceValidationForm)()
            Marcar(frm.GridControl3, Ppd)
            Archivo = Path.Combine(Carpeta, "seleccion.xls")
            frm.BarButtonItemExporExcelSelec.PerformClick()
            Archivo = Carpeta
            frm.ExportXmlBarButtonItem.PerformClick()
        End Using
        ' Reads the saved sheet back. Single proves only the marked PPD was written, not the first
        ' rows of the grid.
        Dim Hoja As DataTable = LORVAVEX.PROCNASA.BusinessLayer.CLS_Excel.GetExcelDataSet(Path.Combine(Carpeta, "seleccion.xls")).Tables(0)
        Assert.Equal(Ppd, CStr(Hoja.Rows.Cast(Of DataRow).Single()("UUID")))
        Assert.Contains(Ppd, File.ReadAllText(Path.Combine(Carpeta, Ppd & ".xml")))
    End Sub

    ''' <summary>(8) Anexa un PDF a la factura y la lista lo muestra como anexo; las demás columnas quedan (el IVA sigue vacío).</summary>
    <Fact>
    Public Sub AdjuntarPdf_LoAnexaYLoLista()
        ' The content is only a PDF header line. The file dialog receives this path through
        ' Archivo.
        Archivo = Path.Combine(Path.GetTempPath(), "factura_" & Pue & ".pdf")
        File.WriteAllText(Archivo, "%PDF-1.4 factura")
        Using frm As InvoiceValidationForm = Abrir(Of InvoiceValidationForm)()
            Marcar(frm.GridControl3, Pue)
            frm.AdjuntarPDFBarButtonItem.PerformClick()
            Assert.Contains(Textos, Function(t) t.Contains("ha sido adjuntado correctamente"))
            Buscar(frm)
            ' HASATTACHMENT is checked after a fresh search, so it reflects the stored attachment.
            Assert.True(CBool(CType(frm.GridControl3.DataSource, DataView).Table.Select(String.Format("UUID = '{0}'", Pue))(0)("HASATTACHMENT")))
        End Using
        ' Attaching leaves Iva untouched, so it stays null.
        Assert.IsType(Of DBNull)(Dato("Iva", Pue))
        ' The stored attachment keeps the original file name under the PDFFile field of the PUE's
        ' record.
        Assert.Equal("factura_" & Pue & ".pdf", New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.CLS_FileFieldAttachmentBAL().GetFileName(
            New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.CLS_Book().GetBookId("eFact_ReceivedCFD"), "pdf", CInt(Dato("Id", Pue)), "PDFFile"))
    End Sub

    ''' <summary>(9) Envía al proveedor el acuse con el PDF del reporte GetImportResultCFD; llega al buzón SMTP.</summary>
    <Fact>
    Public Sub EnviarAcuse_LlegaConElPdfDelReporte()
        ' Sent mail lands as files in this folder. Listing the folder first lets the test look
        ' only at files the click created.
        Dim Buzon As String = Path.Combine(Configuracion.RaizDelRepositorio, ".data", "smtp")
        Dim Antes As New HashSet(Of String)(Directory.GetFiles(Buzon))
        Using frm As InvoiceValidationForm = Abrir(Of InvoiceValidationForm)()
            Marcar(frm.GridControl3, Pue)
            frm.EnviaAcuseBarButtonItem.PerformClick()
        End Using
        Assert.Contains("1 correos fueron enviados satisfactoriamente.", Textos)
        ' Single requires exactly one new message that mentions this PUE's acuse.
        Dim Correo As String = Directory.GetFiles(Buzon).Where(Function(f) Not Antes.Contains(f)).Select(Function(f) File.ReadAllText(f)).Single(Function(t) t.Contains("AcuseValidacion_" & Pue))
        ' The attachment header is followed by a blank line and then the start of the encoded PDF
        ' body.
        Assert.Contains("filename=AcuseValidacion_" & Pue & ".PDF" & vbCrLf & vbCrLf & "JVBERi0", Correo)
        ' The recipient is the supplier's Email from Supplier, with its semicolons shown as ", "
        ' in the To header.
        Assert.Contains("To: " & CStr(Configuracion.Sistema("SELECT Email FROM Supplier WHERE Rfc = 'PRO010101AB1'")).Replace(";", ", "), Correo)
    End Sub

    ''' <summary>(10) Envía las marcadas al archivo de Guardata (proyecto 2 del seed) y la siguiente búsqueda las muestra enviadas.</summary>
    <Fact>
    Public Sub EnviarAGuardata_LasArchivaYLasMarca()
        ' The flag is captured inside the action because the form is disposed before the
        ' assertions. Automatico is False, so only the button sends.
        Dim Enviada As Object = Nothing
        Guardata(Sub()
                     Using frm As InvoiceValidationForm = Abrir(Of InvoiceValidationForm)()
                         Marcar(frm.GridControl3, Pue, Ppd)
                         frm.Sent2GuardataBarButtonItem.PerformClick()
                         Buscar(frm)
                         Enviada = CType(frm.GridControl3.DataSource, DataView).Table.Select(String.Format("UUID = '{0}'", Pue))(0)("IsInGuardata")
                     End Using
                 End Sub, False)
        ' Both marked invoices reach Guardata's gMaestra with Origen 'Proveedores'.
        Assert.Equal(2L, CLng(SqlHelperGuardata("SELECT COUNT(*) FROM gMaestra WHERE UUID IN (@p0, @p1) AND Origen = 'Proveedores'", Pue, Ppd)))
        Assert.True(CBool(Enviada))
        Assert.Contains("2 documentos enviados correctamente.", Textos)
    End Sub

    ''' <summary>(11) El digitalizador arranca con usuario, contraseña, VISOR, RFC, FactRecibidas, folio, libro e Id.</summary>
    <Fact>
    Public Sub Digitalizar_ArrancaElDigitalizadorConSusDatos()
        ' The log path comes from PROGRAMAS_DIR when that variable is set, otherwise from
        ' .data/programas under the repository root. The test compares the log's last line with
        ' the expected launch data.
        Dim Bitacora As String = Path.Combine(If(Environment.GetEnvironmentVariable("PROGRAMAS_DIR"), Path.Combine(Configuracion.RaizDelRepositorio, ".data", "programas")), "InterfazDigitalizador.log")
        ' El digitalizador se busca en la carpeta de trabajo, como junto al programa.
        Dim Carpeta As String = Environment.CurrentDirectory
        ' The stub program folder becomes the working directory while the window runs. The
        ' previous directory is put back once the form is disposed.
        Environment.CurrentDirectory = Path.Combine(Configuracion.RaizDelRepositorio, "stubs", "programas")
        ' Counting lines first lets the wait detect a new line even when the log holds earlier
        ' runs.
        Dim Antes As Integer = If(File.Exists(Bitacora), File.ReadAllLines(Bitacora).Length, 0)
        Using frm As InvoiceValidationForm = Abrir(Of InvoiceValidationForm)()
            ' The focused row decides whose data are sent. First throws if the PUE is not in the
            ' view.
            frm.GridViewFacRec.FocusedRowHandle = Enumerable.Range(0, frm.GridViewFacRec.RowCount).First(Function(i) CStr(frm.GridViewFacRec.GetRowCellValue(i, "UUID")) = Pue)
            frm.DigitalizacionBarButtonItem.PerformClick()
        End Using
        Environment.CurrentDirectory = Carpeta
        ' The program runs outside this process, so the test polls for up to 60 s until the log
        ' grows.
        Esperar(Function() File.Exists(Bitacora) AndAlso File.ReadAllLines(Bitacora).Length > Antes)
        ' The expected line is tab-joined: program name, user, password, VISOR, issuer RFC,
        ' FactRecibidas, "1", book id and the PUE's row Id.
        Assert.Equal(String.Join(vbTab, {"InterfazDigitalizador", "ADMIN", [GLOBAL].gUsuario.Password, "VISOR", "PRO010101AB1", "FactRecibidas", "1",
                                         CStr(New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.CLS_Book().GetBookId("eFact_ReceivedCFD")), CStr(Dato("Id", Pue))}), File.ReadAllLines(Bitacora).Last)
    End Sub

    ''' <summary>(12) Validación interna, comentario, referencia, la liga con SAP desde un Excel y la referencia a la selección.</summary>
    <Fact>
    Public Sub EdicionesPorRenglon_SeGuardan()
        ' The Excel file links the PPD to an SAP document. The same path is what the file dialog
        ' receives when btnRelSap asks for a file.
        Archivo = Path.Combine(Path.GetTempPath(), "sap_" & Guid.NewGuid.ToString("N") & ".xlsx")
        Dim Sap As New DataTable("SAP")
        For Each c As String In {"UUID", "DocSAP", "MonSAP", "ImporteSAP"}
            Sap.Columns.Add(c)
        Next
        Sap.Rows.Add(Ppd, "5100001", "MXN", "2320")
        LORVAVEX.PROCNASA.BusinessLayer.CLS_Excel.Save2ExcelFile(Sap, Archivo)
        Using frm As InvoiceValidationForm = Abrir(Of InvoiceValidationForm)()
            Marcar(frm.GridControl3, Ppd)
            ' Texto is set before each button because the Responder reads it when the prompt
            ' appears.
            frm.btnValidacionInterna.PerformClick()
            Texto = "Revisada por compras"
            frm.btnComentarios.PerformClick()
            Texto = "OC-77"
            frm.btnReferencia.PerformClick()
            frm.btnRelSap.PerformClick()
            ' Un archivo que no es un libro de Excel: la liga con SAP avisa el error.
            File.WriteAllText(Archivo, "no es un libro")
            ' Counting messages first lets the assertion require exactly one new message from the
            ' unreadable file.
            Dim Avisos As Integer = Textos.Count
            frm.btnRelSap.PerformClick()
            Assert.Equal(Avisos + 1, Textos.Count)
            ' Marking the PUE moves the selection, so the reference button below acts only on it.
            Marcar(frm.GridControl3, Pue)
            Texto = "OC-88"
            frm.BarButtonItemReferencias.PerformClick()
        End Using
        ' Values are compared as strings, so the boolean ValInterna reads "True" and ImporteSAP
        ' reads "2320".
        Assert.Equal({"True", "Revisada por compras", "OC-77", "5100001", "2320"}, {"ValInterna", "Comentario", "Referencia", "DocSAP", "ImporteSAP"}.Select(Function(c) Convert.ToString(Dato(c, Ppd))))
        Assert.Equal("OC-88", Convert.ToString(Dato("Referencia", Pue)))
    End Sub
#End Region

#Region "Ayudantes"
    ''' <summary>Abre la ventana como la abre su código, espera su preparación y busca marzo de 2025.</summary>
    Friend Function Abrir(Of T As {Form, New})() As T
        ' The Responder timer starts before Show, so dialogs raised while the window loads are
        ' answered. It is disposed together with the form.
        Dim frm As New T
        Dim Reloj As Timer = Responder()
        AddHandler frm.Disposed, Sub() Reloj.Dispose()
        frm.Show()
        ' Sin administrador de ventanas, Xvfb no activa la ventana: se le avisa como lo haría él.
        GetType(Form).GetMethod("OnActivated", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, {EventArgs.Empty})
        ' The cast goes through CObj because T is only constrained to Form. The wait lasts until
        ' the ribbon form's bStart flag is False.
        Esperar(Function() Not CType(CObj(frm), LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm).bStart)
        ' The search runs only after preparation ends, so the grid is loaded when Abrir returns.
        Buscar(frm)
        Return frm
    End Function

    ''' <summary>Busca marzo de 2025 con el control de búsqueda de la ventana.</summary>
    Friend Shared Sub Buscar(ByVal frm As Form)
        ' Each window family has its own search controls. The two ReceivedInvoicesForm types are
        ' handled first and return early.
        If TypeOf frm Is ReceivedInvoicesForm Then
            Dim Rif As ReceivedInvoicesForm = CType(frm, ReceivedInvoicesForm)
            ' This ribbon takes the month name capitalised, while the SearchMothXYear control
            ' below takes it in lower case.
            Rif.YearBarEditItem.EditValue = 2025 : Rif.MonthBarEditItem.EditValue = "Marzo" : Rif.SearchBarButtonItem.PerformClick()
            Return
        End If
        If TypeOf frm Is ReceivedInvoicesForm2 Then
            Dim Rif2 As ReceivedInvoicesForm2 = CType(frm, ReceivedInvoicesForm2)
            ' This window searches a date range that covers the whole month, with UsrTextEdit set
            ' to 0.
            Rif2.UsrTextEdit.EditValue = 0 : Rif2.YearBarEditItem.DateTime = New Date(2025, 3, 1) : Rif2.MonthBarEditItem.DateTime = New Date(2025, 3, 31)
            Rif2.SearchBarButtonItem.PerformClick()
            Return
        End If
        ' Single throws unless exactly one PanelControl1 holds exactly one SearchMothXYear.
        Dim Busqueda As SearchMothXYear = frm.Controls.Find("PanelControl1", True).Single.Controls.OfType(Of SearchMothXYear).Single
        Busqueda.YearBarEditItem.EditValue = 2025
        Busqueda.MonthBarEditItem.EditValue = "marzo"
        CType(Busqueda.Controls("Aceptar"), Button).PerformClick()
        ' Pumps messages so work queued by the click can run before the caller reads the grid.
        Application.DoEvents()
    End Sub

    ''' <summary>Marca en la lista los renglones de los UUIDs.</summary>
    Friend Shared Sub Marcar(ByVal Rejilla As DevExpress.XtraGrid.GridControl, ParamArray Uuids() As String)
        ' Declared as Nothing first so the lambda on the next line can call itself and walk every
        ' nested control.
        Dim Descendientes As Func(Of Control, IEnumerable(Of Control)) = Nothing
        Descendientes = Function(c) c.Controls.Cast(Of Control).SelectMany(Function(h) {h}.Concat(Descendientes(h)))
        ' A row matches when its bound DataRowView comes from the "Compr" table and its UUID is
        ' one of those asked for.
        Dim Marcados As Func(Of DataGridView, List(Of DataGridViewRow)) = Function(g) g.Rows.Cast(Of DataGridViewRow).Where(Function(r) TypeOf r.DataBoundItem Is DataRowView AndAlso
            CType(r.DataBoundItem, DataRowView).Row.Table.TableName = "Compr" AndAlso Uuids.Contains(Convert.ToString(CType(r.DataBoundItem, DataRowView)("UUID")))).ToList
        ' Takes the first nested DataGridView holding any match. First throws if no grid shows the
        ' UUIDs.
        Dim Tabla As DataGridView = Descendientes(Rejilla).OfType(Of DataGridView).First(Function(g) Marcados(g).Count > 0)
        Dim Renglones = Marcados(Tabla)
        ' CurrentCell must be a visible cell, so the first visible one is used. Setting it also
        ' selects that cell, which is why the selection is cleared before the matching rows are
        ' selected.
        Tabla.CurrentCell = Renglones(0).Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
        Tabla.ClearSelection()
        Renglones.ForEach(Sub(r) r.Selected = True)
    End Sub

    ''' <summary>
    ''' Contesta "Sí" a cada mensaje y anota su texto; escribe Texto en los diálogos de texto (CLS_Prompt e InputBox),
    ''' elige el motivo 02 de cancelación y, en un diálogo de archivo, Archivo.
    ''' </summary>
    Private Function Responder() As Timer
        ' A WinForms Timer ticks on the UI thread, and modal dialogs keep pumping messages, so
        ' every 100 ms it can handle whatever window is open.
        Dim Reloj As New Timer With {.Interval = 100}
        AddHandler Reloj.Tick, Sub()
                                   ' ToList copies OpenForms because closing forms in the loop
                                   ' changes the collection.
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                                       ' Hidden forms are skipped so only dialogs on screen are
                                       ' answered.
                                       If Not f.Visible Then Continue For
                                       Select Case f.Name
                                           Case "CLS_Prompt"
                                               f.Controls("Valor").Text = Texto
                                               CType(f.Controls("Aceptar"), Button).PerformClick()
                                           Case "xFEC830010"
                                               ' Index 1 of the Motivo list is what the
                                               ' cancellation tests expect to be stored as Motivo
                                               ' 02.
                                               CType(f.Controls("Motivo"), ComboBox).SelectedIndex = 1
                                               CType(f.Controls("Aceptar"), Button).PerformClick()
                                           Case "FacturaPreview", "xFEC750010", "ReceivedCbbImportForm"
                                               ' Records the form name, its title and all its text
                                               ' boxes joined with spaces. The tests search this
                                               ' text for a UUID or file name.
                                               Vistas.Add(f.Name & " " & f.Text & " " & String.Join(" ", f.Controls.OfType(Of TextBox).Select(Function(t) t.Text)))
                                               f.Close()
                                           Case "xFEC610014"
                                               Dim Importacion = CType(f, LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms.xFEC610014)
                                               ' The import dialog is driven directly with Archivo
                                               ' instead of through its buttons, then closed.
                                               Importacion.AgregarArchivos({Archivo})
                                               Importacion.Importar()
                                               f.Close()
                                           Case Else
                                               ' Mono's message box keeps its text in the private
                                               ' field msgbox_text. Setting DialogResult to Yes
                                               ' closes the box as if "Sí" had been pressed.
                                               If f.GetType().Name = "MessageBoxForm" Then
                                                   Textos.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                                   f.DialogResult = DialogResult.Yes
                                               ElseIf f.GetType().DeclaringType Is GetType(CommonDialog) Then
                                                   ElegirArchivo(f)
                                               ElseIf f.Text = "Referencia" Then
                                                   f.Controls.OfType(Of TextBox).Single.Text = Texto
                                                   f.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
                                               ElseIf f.Text = "Vista previa" Then
                                                   Vistas.Add(f.Text & " " & f.Controls(0).Text)
                                                   f.Close()
                                               End If
                                       End Select
                                   Next
                               End Sub
        Reloj.Start()
        Return Reloj
    End Function

    ''' <summary>En el diálogo de archivo (o de carpeta) de Mono elige Archivo y acepta.</summary>
    Private Sub ElegirArchivo(ByVal f As Form)
        ' The private owner field leads from the dialog window back to the FileDialog or
        ' FolderBrowserDialog component that opened it.
        Dim Dialogo As Object = f.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
        If TypeOf Dialogo Is FolderBrowserDialog Then
            ' For folders, the path is written straight into the private selectedPath and the
            ' window is accepted with OK.
            GetType(FolderBrowserDialog).GetField("selectedPath", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(Dialogo, Archivo)
            f.DialogResult = DialogResult.OK
        Else
            ' For files, Archivo is typed into the name box and the open/save button is pressed,
            ' as a user would.
            CType(GetType(FileDialog).GetField("fileNameComboBox", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Dialogo), ComboBox).Text = Archivo
            CType(GetType(FileDialog).GetField("openSaveButton", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Dialogo), Button).PerformClick()
        End If
    End Sub

    ''' <summary>Columna de la factura recibida con el UUID.</summary>
    Friend Shared Function Dato(ByVal Columna As String, ByVal Uuid As String) As Object
        ' The column name is formatted into the query text, while the UUID goes in as parameter
        ' @p0. The result is the first column of the first matching row.
        Return Configuracion.Sistema(String.Format("SELECT {0} FROM eFact_ReceivedCFD WHERE UUID = @p0", Columna), Uuid)
    End Function

    Friend Shared Function SqlHelperGuardata(ByVal Sql As String, ParamArray Valores() As Object) As Object
        ' The connection is built from the server, user, password and database of system project
        ' 2.
        Dim Proyecto = New LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_Project().GetProjectFromSys(2)
        Return LORVAVEX.PROCNASA.DataAccess.SqlHelper.ExecuteScalar(Sql, LORVAVEX.PROCNASA.DataAccess.SqlHelper.BuildSQLConnectionString(Proyecto.EbookServer, Proyecto.EbookUser, Proyecto.EbookPassword, Proyecto.EbookDatabase), Valores)
    End Function

    ''' <summary>Hace la acción con Guardata configurado (el proyecto 2 del seed) y, con Automatico, el envío automático.</summary>
    Friend Shared Sub Guardata(ByVal Accion As Action, ByVal Automatico As Boolean)
        ' Saves the current Guardata settings so the Finally block can put them back.
        Dim Antes As DataTable = LORVAVEX.PROCNASA.DataAccess.SqlHelper.ExecuteDatatable("SELECT IdGuardataProject, IsAutomaticSending2Guardata FROM GeneralConfig", [GLOBAL].CONFIG.SystemConnectionString)
        Configuracion.Sistema("UPDATE GeneralConfig SET IdGuardataProject = 2, IsAutomaticSending2Guardata = @p0", Automatico)
        Try
            Accion()
        Finally
            ' Restores the saved values even when the action throws, so later tests see the
            ' original settings.
            Configuracion.Sistema("UPDATE GeneralConfig SET IdGuardataProject = @p0, IsAutomaticSending2Guardata = @p1", Antes.Rows(0)(0), Antes.Rows(0)(1))
        End Try
    End Sub

    ''' <summary>Atiende la ventana hasta que se cumple la condición (a lo más 60 s).</summary>
    Friend Sub Esperar(ByVal Condicion As Func(Of Boolean))
        ' After 60 s it throws, and the exception text lists every message answered so far.
        Dim Limite As Date = Now.AddSeconds(60)
        Do Until Condicion()
            If Now > Limite Then Throw New TimeoutException("La ventana no terminó: " & String.Join(" | ", Textos))
            ' Pumps messages so the window and the Responder timer keep running, sleeping 50 ms
            ' between checks.
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
    End Sub
#End Region
End Class
