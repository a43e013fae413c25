Imports System.Collections.Specialized
Imports System.Net
Imports System.Reflection
Imports System.Windows.Forms
Imports System.Xml.Linq
Imports LORVAVEX.MINETRA.Satelites.ValidaNET
Imports LORVAVEX.PROCNASA

''' <summary>
''' La ventana de facturas recibidas de CEA13 (xFEC630013 ReceivedInvoicesForm2) manejada por sus botones, activada como
''' lo haría el escritorio y buscando marzo de 2025 para todos los usuarios, sobre las facturas que RecibidasTests importa
''' como RECEIVECFD (una PUE, una PPD y su pago) y con sus mismos ayudantes; y la captura de CBB con su ayuda F4.
''' </summary>
Public Class RecibidasVersionesTests
    Private ReadOnly R As New RecibidasTests
    Private ReadOnly Textos As New List(Of String)

    Private Function Abrir() As ReceivedInvoicesForm2
        Return R.Abrir(Of ReceivedInvoicesForm2)()
    End Function

    ''' <summary>(1) La activación arma la lista de usuarios; el rango lista la PPD con su pago como detalle, no el pago.</summary>
    <Fact>
    Public Sub Lista_SeActivaYBuscaConSusPagos()
        Using frm As ReceivedInvoicesForm2 = Abrir()
            Assert.Equal("Todos", CStr(CType(frm.UsrTextEdit.Properties.DataSource, DataTable).Rows(0)("LOGIN")))
            Dim Facturas As DataTable = CType(frm.GridControl1.DataSource, DataView).Table
            Assert.Empty(Facturas.Select(String.Format("UUID = '{0}'", R.Pago)))
            RecibidasTests.Marcar(frm.GridControl1, R.Ppd)
            Assert.Equal(R.Pago, CStr(frm.PagosGridView.GetRowCellValue(0, "PUUID")))
        End Using
    End Sub

    ''' <summary>(3) Valida ante el SAT: la PUE cancelada allá queda cancelada aquí, la PPD no; el resumen lo cuenta.</summary>
    <Fact>
    Public Sub ValidarSat_MarcaLasCanceladasYResume()
        Using c As New WebClient
            c.UploadValues([GLOBAL].CONFIG.UrlServicioSAT & "cancelar", New NameValueCollection From {{"uuid", R.Pue}, {"emisor", "PRO010101AB1"}, {"motivo", "02"}})
        End Using
        Using frm As ReceivedInvoicesForm2 = Abrir()
            RecibidasTests.Marcar(frm.GridControl1, R.Pue, R.Ppd)
            frm.btnValidarContraSAT.PerformClick()
        End Using
        Assert.Equal({True, True, False}, {CBool(RecibidasTests.Dato("IsCancelled", R.Pue)), CBool(RecibidasTests.Dato("IsCancelledSAT", R.Pue)), CBool(RecibidasTests.Dato("IsCancelled", R.Ppd))})
        Assert.Contains(R.Textos, Function(t) t.StartsWith("El proceso de validación ha finalizado, se encontraron: " & vbCrLf & "1 comprobantes cancelados en SAT." & vbCrLf & "0 comprobantes cancelados en el Sistema."))
        ' Un XML con saltos de línea LF y una cancelada que el SAT ya no encuentra: se cuenta y sigue cancelada.
        Configuracion.Sistema("UPDATE eFact_ReceivedCFD SET CFDXML = REPLACE(CFDXML, ' Total=', @p0), IsCancelled = 1 WHERE UUID = @p1", vbLf & "Total=", R.Ppd)
        RecibidasTests.Timbrar(R.Ppd, "1", "Cancelable con aceptación")
        Using frm As ReceivedInvoicesForm2 = Abrir()
            RecibidasTests.Marcar(frm.GridControl1, R.Ppd)
            frm.btnValidarContraSAT.PerformClick()
        End Using
        Assert.True(CBool(RecibidasTests.Dato("IsCancelled", R.Ppd)))
        Assert.Contains(R.Textos, Function(t) t.Contains("1 comprobantes NO encontrados en el SAT."))
    End Sub

    ''' <summary>
    ''' (4) Cancela con el motivo del diálogo (xFEC830010). Con el envío automático, esta versión pide el proyecto de
    ''' Guardata solo al servicio de licencias, que lo niega: el archivo no se toca.
    ''' </summary>
    <Fact>
    Public Sub Cancelar_ConMotivoSinLicenciaParaGuardata()
        RecibidasTests.Guardata(Sub()
                                    Using frm As ReceivedInvoicesForm2 = Abrir()
                                        RecibidasTests.Marcar(frm.GridControl1, R.Ppd)
                                        frm.CancelBarButtonItem.PerformClick()
                                    End Using
                                End Sub, True)
        Assert.True(CBool(RecibidasTests.Dato("IsCancelled", R.Ppd)))
        Assert.Contains("<Motivo>02</Motivo>", CStr(RecibidasTests.Dato("AcuseCancelacion", R.Ppd)))
        Assert.Contains("Comprobante Cancelado correctamente", R.Textos)
        Assert.Null(RecibidasTests.SqlHelperGuardata("SELECT Cancelado FROM gMaestra WHERE UUID = @p0", R.Ppd))
    End Sub

    ''' <summary>(5) Las opciones fijas del estatus: programar y quitarlo a una, pagar otra.</summary>
    <Fact>
    Public Sub Estatus_ProgramaRemueveYPaga()
        Dim Programado As New List(Of Boolean)
        Using frm As ReceivedInvoicesForm2 = Abrir()
            For Each Opcion As DevExpress.XtraBars.BarItem In {frm.iProgramado, frm.iCancelEstatusPaid}
                RecibidasTests.Marcar(frm.GridControl1, R.Pue)
                Opcion.PerformClick()
                Programado.Add(CBool(RecibidasTests.Dato("IsProgramado", R.Pue)))
            Next
            RecibidasTests.Marcar(frm.GridControl1, R.Ppd)
            frm.iPagado.PerformClick()
        End Using
        Assert.Equal({True, False}, Programado)
        Assert.True(CBool(RecibidasTests.Dato("IsPaid", R.Ppd)))
    End Sub

    ''' <summary>(6) Vista previa, visor de XML y acuse (PDF de entrada) de la factura.</summary>
    <Fact>
    Public Sub Ver_VistaPreviaXmlYAcuse()
        Dim Libro As Integer = New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.CLS_Book().GetBookId("eFact_ReceivedCFD")
        Dim Acuse As String = Path.Combine(Path.GetTempPath(), "acuse_" & R.Ppd & ".pdf")
        File.WriteAllText(Acuse, "%PDF-1.4")
        Call New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.CLS_FileFieldAttachmentBAL().UploadFile(Libro, "E", CInt(RecibidasTests.Dato("Id", R.Ppd)), "PDFFile_ACUSE", "AD", Acuse)
        Using frm As ReceivedInvoicesForm2 = Abrir()
            For Each Boton As DevExpress.XtraBars.BarItem In {frm.PreviewBarButtonItem, frm.ViewXMLBarButtonItem, frm.btnPreviewEntrada}
                RecibidasTests.Marcar(frm.GridControl1, R.Ppd)
                Boton.PerformClick()
            Next
        End Using
        Assert.Contains(R.Vistas, Function(v) v.StartsWith("FacturaPreview") AndAlso v.Contains(R.Ppd))
        Assert.Contains(R.Vistas, Function(v) v.StartsWith("xFEC750010") AndAlso v.Contains(R.Ppd))
        Assert.Contains(R.Vistas, Function(v) v.Contains("Acuse: acuse_" & R.Ppd & ".pdf"))
    End Sub

    ''' <summary>(7) Exporta el XML de la marcada a la carpeta elegida.</summary>
    <Fact>
    Public Sub Exportar_ElXmlDeLaMarcada()
        R.Archivo = Path.Combine(Path.GetTempPath(), "exportar2_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(R.Archivo)
        Using frm As ReceivedInvoicesForm2 = Abrir()
            RecibidasTests.Marcar(frm.GridControl1, R.Ppd)
            frm.ExportXmlBarButtonItem.PerformClick()
        End Using
        Assert.Contains(R.Ppd, File.ReadAllText(Path.Combine(R.Archivo, R.Ppd & ".xml")))
    End Sub

    ''' <summary>(8) Anexa un PDF a la factura; su vista previa lo muestra.</summary>
    <Fact>
    Public Sub AdjuntarPdf_LoAnexaYLoMuestra()
        R.Archivo = Path.Combine(Path.GetTempPath(), "factura2_" & R.Pue & ".pdf")
        File.WriteAllText(R.Archivo, "%PDF-1.4 factura")
        Using frm As ReceivedInvoicesForm2 = Abrir()
            RecibidasTests.Marcar(frm.GridControl1, R.Pue)
            frm.AdjuntarPDFBarButtonItem.PerformClick()
            RecibidasTests.Marcar(frm.GridControl1, R.Pue)
            frm.PreviewBarButtonItem.PerformClick()
        End Using
        Assert.Contains(R.Textos, Function(t) t.Contains("ha sido adjuntado correctamente"))
        Assert.Contains(R.Vistas, Function(v) v.Contains("Archivo: factura2_" & R.Pue & ".pdf"))
    End Sub

    ''' <summary>(9) El acuse llega al proveedor con la tabla del resultado en la plantilla y el PDF del reporte.</summary>
    <Fact>
    Public Sub EnviarAcuse_LlegaConLaTablaYElPdf()
        Dim Buzon As String = Path.Combine(Configuracion.RaizDelRepositorio, ".data", "smtp")
        Dim Antes As New HashSet(Of String)(Directory.GetFiles(Buzon))
        Using frm As ReceivedInvoicesForm2 = Abrir()
            RecibidasTests.Marcar(frm.GridControl1, R.Pue)
            frm.btnEnvioAcuse.PerformClick()
        End Using
        Assert.Contains("1 correos fueron enviados satisfactoriamente.", R.Textos)
        Dim Nuevos = Directory.GetFiles(Buzon).Where(Function(f) Not Antes.Contains(f)).ToList
        Assert.Contains(Nuevos, Function(f) f.EndsWith(".eml") AndAlso File.ReadAllText(f).Contains("filename=AcuseValidacion_" & R.Pue & ".PDF"))
        Assert.Contains(Nuevos, Function(f) f.EndsWith(".xml") AndAlso XDocument.Load(f).Root.Element("Cuerpo").Value.Contains("<td>" & R.Pue & "</td>"))
    End Sub

    ''' <summary>(10) Enviar a Guardata pide el proyecto al servicio de licencias, que lo niega: nada se envía.</summary>
    <Fact>
    Public Sub EnviarAGuardata_SinLicenciaNoEnvia()
        RecibidasTests.Guardata(Sub()
                                    Using frm As ReceivedInvoicesForm2 = Abrir()
                                        RecibidasTests.Marcar(frm.GridControl1, R.Pue)
                                        frm.Sent2GuardataBarButtonItem.PerformClick()
                                    End Using
                                End Sub, False)
        Assert.Contains("No encontré la configuracion del proyecto de guardata.", R.Textos)
        Assert.False(CBool(RecibidasTests.Dato("IsInGuardata", R.Pue)))
    End Sub

    ''' <summary>(11) El digitalizador de esta versión arranca con usuario, contraseña, VISOR, RFC, FactRecibidas, folio, libro e Id.</summary>
    <Fact>
    Public Sub Digitalizar_ArrancaElDigitalizadorConSusDatos()
        Dim Bitacora As String = Path.Combine(If(Environment.GetEnvironmentVariable("PROGRAMAS_DIR"), Path.Combine(Configuracion.RaizDelRepositorio, ".data", "programas")), "InterfaseDigitalizacion.log")
        Dim Carpeta As String = Environment.CurrentDirectory
        Environment.CurrentDirectory = Path.Combine(Configuracion.RaizDelRepositorio, "stubs", "programas")
        Dim Antes As Integer = If(File.Exists(Bitacora), File.ReadAllLines(Bitacora).Length, 0)
        Using frm As ReceivedInvoicesForm2 = Abrir()
            frm.GridView1.FocusedRowHandle = Enumerable.Range(0, frm.GridView1.RowCount).First(Function(i) Convert.ToString(frm.GridView1.GetRowCellValue(i, "UUID")) = R.Pue)
            frm.DigitalizacionBarButtonItem.PerformClick()
        End Using
        Environment.CurrentDirectory = Carpeta
        R.Esperar(Function() File.Exists(Bitacora) AndAlso File.ReadAllLines(Bitacora).Length > Antes)
        Assert.Equal(String.Join(vbTab, {"InterfaseDigitalizacion", "ADMIN", [GLOBAL].gUsuario.Password, "VISOR", "PRO010101AB1", "FactRecibidas", "1",
                                         CStr(New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.CLS_Book().GetBookId("eFact_ReceivedCFD")), CStr(RecibidasTests.Dato("Id", R.Pue))}), File.ReadAllLines(Bitacora).Last)
    End Sub

    ''' <summary>(12) Validación interna, comentario, referencia y la liga con SAP desde un Excel.</summary>
    <Fact>
    Public Sub EdicionesPorRenglon_SeGuardan()
        R.Archivo = Path.Combine(Path.GetTempPath(), "sap2_" & Guid.NewGuid.ToString("N") & ".xlsx")
        Dim Sap As New DataTable("SAP")
        For Each c As String In {"UUID", "DocSAP", "MonSAP", "ImporteSAP"}
            Sap.Columns.Add(c)
        Next
        Sap.Rows.Add(R.Ppd, "5100002", "MXN", "2320")
        LORVAVEX.PROCNASA.BusinessLayer.CLS_Excel.Save2ExcelFile(Sap, R.Archivo)
        Using frm As ReceivedInvoicesForm2 = Abrir()
            frm.btnRelSap.PerformClick()
            For Each Edicion In {Tuple.Create(frm.btnValidacionInterna, ""), Tuple.Create(frm.btnComentarios, "Revisada por compras"), Tuple.Create(frm.btnReferencia, "OC-78")}
                RecibidasTests.Marcar(frm.GridControl1, R.Ppd)
                R.Texto = Edicion.Item2
                Edicion.Item1.PerformClick()
            Next
        End Using
        Assert.Equal({"True", "Revisada por compras", "OC-78", "5100002", "2320"}, {"ValInterna", "Comentario", "Referencia", "DocSAP", "ImporteSAP"}.Select(Function(c) Convert.ToString(RecibidasTests.Dato(c, R.Ppd))))
    End Sub

    ''' <summary>(13) La captura de CBB toma el proveedor de la ayuda F4 y guarda el documento; el mismo serie y folio se rechaza.</summary>
    <Fact>
    Public Sub Cbb_GuardaConLaAyudaF4YRechazaElDuplicado()
        Dim Folio As String = CStr(Environment.TickCount And &H7FFFFFFF), Archivo As String = Path.Combine(Path.GetTempPath(), "cbb_" & Folio & ".pdf")
        File.WriteAllText(Archivo, "%PDF-1.4 cbb")
        ' El programa arranca en es-MX (MyApplication): el total se escribe como moneda "$1,160.00" y se vuelve a leer.
        Dim Cultura As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("es-MX")
        For Each Vez As Integer In {1, 2}
            Using Reloj As Timer = Responder(), frm As New ReceivedCbbImportForm
                frm.Show()
                GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm.txtRfc, {New KeyEventArgs(Keys.F4)})
                frm.dtpFecha.DateTime = New Date(2024, 2, 12)
                frm.txtSerie.Text = "CBB" : frm.txtFolio.Text = Folio
                frm.txtSubtotal.Text = "1,000.00" : frm.txtIva.Text = "160"
                frm.txtArchivo.Text = Archivo
                frm.GuardarBarButtonItem.PerformClick()
                Application.DoEvents()
            End Using
        Next
        Threading.Thread.CurrentThread.CurrentCulture = Cultura
        Assert.Equal({"Documento almacenado correctamente.", String.Format("Documento Serie:CBB Folio:{0} del proveedor RFC:PRO010101AB1, ya ha sido registrado.", Folio)}, Textos)
        Assert.Equal({"1160", "Proveedor Uno S.A. de C.V."}, {"TotalAmount", "EmisorRazonSocial"}.Select(Function(c) Convert.ToString(Configuracion.Sistema(
            String.Format("SELECT {0} FROM eFact_ReceivedCFD WHERE EmisorRFC = 'PRO010101AB1' AND Serie = 'CBB' AND Folio = @p0", c), Folio))))
    End Sub

    ''' <summary>Cierra cada mensaje con "Sí" y anota su texto; en la ayuda F4 filtra el proveedor PRO010101AB1 y lo acepta.</summary>
    Private Function Responder() As Timer
        Dim Reloj As New Timer With {.Interval = 100}
        AddHandler Reloj.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(v) v.Visible).ToList
                                       If f.GetType().Name = "MessageBoxForm" Then
                                           Textos.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                           f.DialogResult = DialogResult.Yes
                                       ElseIf f.Name.StartsWith("AyudaF4_") Then
                                           f.Controls.OfType(Of TextBox).Single.Text = "PRO010101AB1"
                                           CType(f.AcceptButton, Button).PerformClick()
                                       End If
                                   Next
                               End Sub
        Reloj.Start()
        Return Reloj
    End Function
End Class
