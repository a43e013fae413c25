Imports System.Collections.Specialized
Imports System.Net
Imports System.Reflection
Imports System.Windows.Forms
Imports LORVAVEX.MINETRA.Satelites.ValidaNET
Imports LORVAVEX.PROCNASA

''' <summary>
''' La ventana de facturas recibidas de CEA13 (xFEC630013 ReceivedInvoicesForm2): se activa como lo haría el escritorio
''' y busca el mes de una factura importada como lo hace RECEIVECFD. Los mensajes se cierran y se anotan.
''' </summary>
Public Class RecibidasVersionesTests
    Private ReadOnly Textos As New List(Of String)

    ''' <summary>(1) La activación arma usuarios y fechas; Buscar lista la factura de febrero de 2024.</summary>
    <Fact>
    Public Sub Lista_SeActivaYBuscaElMes()
        Configuracion.Cargar()
        Dim Uuid As String = Guid.NewGuid.ToString.ToUpper
        Dim Carpeta As String = Path.Combine(Path.GetTempPath(), "recibidas2_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Carpeta)
        Using c As New WebClient
            c.UploadValues([GLOBAL].CONFIG.UrlServicioSAT & "cfdi", New NameValueCollection From {{"uuid", Uuid}, {"emisor", "PRO010101AB1"}, {"receptor", "LOR010101AB1"}, {"total", "700"}, {"cancelable", "Cancelable sin aceptación"}})
        End Using
        File.WriteAllText(Path.Combine(Carpeta, "f.xml"), "<cfdi:Comprobante xmlns:cfdi=""http://www.sat.gob.mx/cfd/4"" Version=""4.0"" Serie=""R"" Folio=""7"" Fecha=""2024-02-10T10:00:00"" " &
            "SubTotal=""700.00"" Total=""700.00"" Moneda=""MXN"" TipoDeComprobante=""I"" MetodoPago=""PUE"" FormaPago=""03"" NoCertificado=""30001000000400002434"" Sello=""abc"">" &
            "<cfdi:Emisor Rfc=""PRO010101AB1"" Nombre=""Proveedor Uno S.A. de C.V.""/><cfdi:Receptor Rfc=""LOR010101AB1"" Nombre=""Lorvavex Pruebas S.A. de C.V.""/>" &
            "<cfdi:Complemento><tfd:TimbreFiscalDigital xmlns:tfd=""http://www.sat.gob.mx/TimbreFiscalDigital"" Version=""1.1"" UUID=""" & Uuid & """/></cfdi:Complemento></cfdi:Comprobante>")
        Call New CLS_ImportAndValidateCFDXMLBAL With {.ExecutionPath = Carpeta}.PerformReceiveCFDS(New List(Of String) From {"0", Carpeta})
        Using Reloj As Timer = Responder(), frm As New ReceivedInvoicesForm2
            frm.Show()
            ' Sin administrador de ventanas, Xvfb no activa la ventana: se le avisa como lo haría él.
            GetType(Form).GetMethod("OnActivated", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, {EventArgs.Empty})
            Assert.Equal("Todos", CStr(CType(frm.UsrTextEdit.Properties.DataSource, DataTable).Rows(0)("LOGIN")))
            frm.UsrTextEdit.EditValue = 0
            frm.YearBarEditItem.DateTime = New Date(2024, 2, 1)
            frm.MonthBarEditItem.DateTime = New Date(2024, 2, 29)
            frm.SearchBarButtonItem.PerformClick()
            Application.DoEvents()
            Assert.Empty(Textos)
            Assert.Single(CType(frm.GridControl1.DataSource, DataView).Table.Select(String.Format("UUID = '{0}'", Uuid)))
        End Using
    End Sub

    ''' <summary>(2) El botón CBB guarda el documento con el proveedor que daría la ayuda F4; el mismo serie y folio se rechaza.</summary>
    <Fact>
    Public Sub Cbb_GuardaYRechazaElDuplicado()
        Configuracion.Cargar()
        Dim Folio As String = CStr(Environment.TickCount And &H7FFFFFFF), Archivo As String = Path.Combine(Path.GetTempPath(), "cbb_" & Folio & ".pdf")
        File.WriteAllText(Archivo, "%PDF-1.4 cbb")
        ' El programa arranca en es-MX (MyApplication): el total se escribe como moneda "$1,160.00" y se vuelve a leer.
        Dim Cultura As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("es-MX")
        For Each Vez As Integer In {1, 2}
            Using Reloj As Timer = Responder(), frm As New ReceivedCbbImportForm
                frm.Show()
                frm.txtRfc.Text = "PRO010101AB1" : frm.txtRazonSocial.Text = "Proveedor Uno S.A. de C.V."
                frm.dtpFecha.DateTime = New Date(2024, 2, 12)
                frm.txtSerie.Text = "CBB" : frm.txtFolio.Text = Folio
                frm.txtSubtotal.Text = "1,000.00" : frm.txtIva.Text = "160"
                GetType(ReceivedCbbImportForm).GetMethod("CalculateTotalAmount", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, Nothing)
                frm.txtArchivo.Text = Archivo
                frm.GuardarBarButtonItem.PerformClick()
                Application.DoEvents()
            End Using
        Next
        Threading.Thread.CurrentThread.CurrentCulture = Cultura
        Assert.Equal({"Documento almacenado correctamente.", String.Format("Documento Serie:CBB Folio:{0} del proveedor RFC:PRO010101AB1, ya ha sido registrado.", Folio)}, Textos)
        Assert.Equal(1160.0, CDbl(Configuracion.Sistema("SELECT TotalAmount FROM eFact_ReceivedCFD WHERE EmisorRFC = 'PRO010101AB1' AND Serie = 'CBB' AND Folio = @p0", Folio)))
    End Sub

    ''' <summary>Cierra cada mensaje con "Sí" y anota su texto.</summary>
    Private Function Responder() As Timer
        Dim Reloj As New Timer With {.Interval = 100}
        AddHandler Reloj.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(v) v.Visible AndAlso v.GetType().Name = "MessageBoxForm").ToList
                                       Textos.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                       f.DialogResult = DialogResult.Yes
                                   Next
                               End Sub
        Reloj.Start()
        Return Reloj
    End Function
End Class
