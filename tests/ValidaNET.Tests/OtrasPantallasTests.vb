Imports System.Globalization
Imports System.Threading
Imports System.Windows.Forms
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.Interfaces
Imports LORVAVEX.MINETRA.Satelites.ValidaNET
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess

''' <summary>
''' El conector (82.04), la configuración general (AAK1) y la eliminación de registros (xFEC770010) de ValidaNET,
''' movidos por sus propios manejadores sobre facturas recibidas sembradas aquí; Responder contesta sus ventanas modales.
''' </summary>
Public Class OtrasPantallasTests
    ''' <summary>
    ''' Header table name of the received book, resolved once per instance and used by the seed
    ''' inserts and the count queries.
    ''' </summary>
    Private ReadOnly Tabla As String

    Public Sub New()
        Configuracion.Cargar()
        Dim Recibidas As New CLS_ReceivedComprobanteBAL
        ' The received book and its columns are prepared before the table name is resolved, so the
        ' seed insert finds the columns it writes.
        Recibidas.VerifyReceivedCFDRows(True)
        Recibidas.Addcolumns()
        Tabla = SqlHelper.GetHeaderTableName(CLS_ReceivedComprobanteBAL.ReceivedBookName)
    End Sub

    <Fact>
    Public Sub Conector_ConsultaLasRecibidasDelPeriodoLasEditaEnExcelYEscribeElArchivo()
        ' Dated inside March 2003, the period queried below.
        Dim Uuid As String = Recibida(#3/10/2003 10:00:00 AM#, 1160)
        Dim Carpeta As String = Path.Combine(Path.GetTempPath(), "conector_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Carpeta)
        ' The form writes its TEMP workbook under the current directory and the test forces the
        ' es-MX culture, so both are saved here and restored in Finally.
        Dim Antes As String = Environment.CurrentDirectory, Cultura As CultureInfo = Thread.CurrentThread.CurrentCulture
        Try
            Environment.CurrentDirectory = Carpeta
            Thread.CurrentThread.CurrentCulture = New CultureInfo("es-MX")
            Dim Rfc As String = New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.DefaultBooks.CLS_CompaniaBAL().GetCompaniaInfo().Rfc.Trim
            ' The file is expected to be named VaNT_<RFC>_.txt; the save dialog should propose
            ' that name without the extension, which is checked below.
            Dim Archivo As String = Path.Combine(Carpeta, "VaNT_" & Rfc & "_.txt"), Propuesto As New List(Of String)
            ' Responder's timer fills any save dialog with Archivo and closes every other modal
            ' window; disposing it at End Using stops it.
            Using frm As New ValidaNetConnectorForm With {.SourceDataFrom = ValidaNetConnectorForm.TypeSource.ValidaNET}, Reloj = Responder(frm, Function(f) Guardar(f, Archivo, Propuesto) OrElse Cerrar(f))
                frm.Show()
                frm.dtpFechaInicio.EditValue = #3/1/2003#
                frm.dtpFechaFinal.EditValue = #3/31/2003#
                frm.bbtnConsultar.PerformClick()
                Dim Fila As DataRow = Renglon(frm, Uuid)
                Assert.Equal(1160.0, CDbl(Fila("Importe")))
                Assert.Equal("PRO010101AB1", Fila("RFC"))

                ' The export writes a DetailGrid*.xls under TEMP in the current directory, and
                ' Single requires exactly one.
                frm.btnExportaXlsEdit.PerformClick()
                Dim Libro As String = Directory.GetFiles(Path.Combine(Carpeta, "TEMP"), "DetailGrid*.xls").Single
                ' Capturar edits the workbook as a user would, and ImportDetailDataFromTempExcel
                ' then reads it back into the grid.
                Capturar(Libro, Uuid, "CuentaMayor1", "6010")
                Assert.True(frm.ImportDetailDataFromTempExcel(Libro))
                Assert.Equal("6010", Renglon(frm, Uuid)("CuentaMayor1"))
                ' The emission date must come back unchanged from the Excel round trip.
                Assert.Equal(#3/10/2003 10:00:00 AM#, CDate(Renglon(frm, Uuid)("FechaEmision")))

                ' Generating the file opens the save dialog, where Guardar records the proposed
                ' name and types Archivo.
                frm.bbtnGenerarArchivo.PerformClick()
                Assert.Equal("VaNT_" & Rfc & "_", Propuesto.Single)
                ' The line with the UUID must contain "3|2003", the month and the year joined by
                ' the pipe separator.
                Assert.Contains(String.Join("|", "3", "2003"), File.ReadAllLines(Archivo).Single(Function(l) l.Contains(Uuid)))
                Assert.Contains("|6010|", File.ReadAllText(Archivo))
            End Using
        Finally
            Environment.CurrentDirectory = Antes
            Thread.CurrentThread.CurrentCulture = Cultura
        End Try
    End Sub

    <Fact>
    Public Sub ConfiguracionGeneral_GuardaLaGeneralYLaInterfaseConElProyectoElegido()
        Dim General As New CLS_GeneralConfigBAL, Interfase As New CLS_InterfaseBetaConfigBAL
        ' Both configurations are read first so Finally can save them back, whatever the test
        ' changed.
        Dim AntesGeneral = General.LoadGeneralConfiguracion(), AntesInterfase = Interfase.LoadConfiguration()
        Try
            ' Elegir picks the entry starting with "2 - " in the project selector, and any other
            ' modal window is closed.
            Using frm As New xVNC100010, Reloj = Responder(frm, Function(f) Elegir(f, "2 - ") OrElse Cerrar(f))
                frm.Show()
                Assert.Equal(AntesGeneral.ImportInputDirectory, frm.ImportInputDirectoryButtonEdit.Text)
                frm.OldDaysAllowedForImportSpinEdit.Value = 45
                ' Inverting the stored value guarantees the saved value differs from the one read
                ' before, whichever it was.
                frm.AutoStartCheckEdit.Checked = Not AntesInterfase.AutoStart
                ' Clicking the edit's first button opens the project selector that Elegir answers,
                ' which is expected to set IdGuardataProject to 2.
                frm.GuardataButtonEdit.PerformClick(frm.GuardataButtonEdit.Properties.Buttons(0))
                frm.SaveConfigButton.PerformClick()
                Assert.Equal(DialogResult.OK, frm.DialogResult)
            End Using
            Dim G = General.LoadGeneralConfiguracion(), I = Interfase.LoadConfiguration()
            Assert.Equal(45, CInt(G.OldDaysAllowedForImport))
            Assert.Equal(2, CInt(G.IdGuardataProject))
            Assert.Equal(Not AntesInterfase.AutoStart, I.AutoStart)
            ' Saving is expected to copy the general import directory into the interface's
            ' ImportPath.
            Assert.Equal(G.ImportInputDirectory, I.ImportPath)
        Finally
            General.Save(AntesGeneral)
            Interfase.Save(AntesInterfase)
        End Try
    End Sub

    <Fact>
    Public Sub EliminarRegistros_BorraLasRecibidasDelPeriodoYAvisaAlServidorCero()
        ' Two rows fall in January 2001, including 11 PM on the 31st so the whole last day counts,
        ' and one on 1 February falls outside.
        Dim Dentro As String = Recibida(#1/5/2001#, 100), Fin As String = Recibida(#1/31/2001 11:00:00 PM#, 200), Fuera As String = Recibida(#2/1/2001#, 300)
        Dim Bitacora As String = Path.Combine(Configuracion.RaizDelRepositorio, ".data", "serverzero", "2e7c2574-e1e2-4d39-be02-dc11788e9020.log")
        ' Lines already in the log are counted so only lines written by this run are examined.
        Dim Lineas As Integer = If(File.Exists(Bitacora), File.ReadAllLines(Bitacora).Length, 0)
        Dim Mensajes As New List(Of String), Nuevas As New List(Of String)
        ' Leer stores the message box text, and because of AndAlso only message boxes are closed;
        ' Leer returns False for any other window, so it stays open.
        Using frm As New xFEC770010, Reloj = Responder(frm, Function(f) Leer(f, Mensajes) AndAlso Cerrar(f))
            frm.Show()
            frm.dtFechaIni.EditValue = #1/1/2001#
            frm.dtFechaFin.EditValue = #1/31/2001#
            frm.BarButtonItem1.PerformClick()
            ' Waits up to 20 seconds, pumping messages so the timer can answer the message boxes,
            ' until a new log line ends with " BYE".
            Dim Limite As Date = Date.Now.AddSeconds(20)
            Do Until Nuevas.Any(Function(l) l.EndsWith(" BYE")) OrElse Date.Now > Limite
                Application.DoEvents()
                Thread.Sleep(50)
                If File.Exists(Bitacora) Then Nuevas = File.ReadAllLines(Bitacora).Skip(Lineas).ToList
            Loop
        End Using
        ' Exactly these two messages in this order: 2 records deleted, since the 1 February row is
        ' out of range.
        Assert.Equal({"Se eliminaron 2 registro(s) del 2001/01/01 al 2001/01/31.", "Proceso finalizado."}, Mensajes.ToArray)
        Assert.Equal(0L, CLng(Sistema(String.Format("SELECT COUNT(*) FROM {0} WHERE UUID IN (@p0, @p1)", Tabla), Dentro, Fin)))
        Assert.Equal(1L, CLng(Sistema(String.Format("SELECT COUNT(*) FROM {0} WHERE UUID = @p0", Tabla), Fuera)))
        Assert.Contains(Nuevas, Function(l) l.Contains("HELLO|2e7c2574-e1e2-4d39-be02-dc11788e9020|Eliminar Registros de ValidaNET"))
        Assert.Contains(Nuevas, Function(l) l.EndsWith(" BYE"))
    End Sub

#Region "Auxiliares"
    ''' <summary>Siembra una factura recibida válida de PRO010101AB1 con la fecha y el total; regresa su UUID.</summary>
    Private Function Recibida(ByVal Fecha As Date, ByVal Total As Double) As String
        Dim Uuid As String = Guid.NewGuid.ToString.ToUpper
        ' SubTotal is Total/1.16 (1160 gives 1000), and the date fills both InvoiceDate and
        ' FHA_ALTA.
        SqlHelper.ExecuteNonQuery(String.Format("INSERT INTO {0} (UUID, VERSION, Serie, Folio, InvoiceDate, EmisorRFC, EmisorRazonSocial, ReceptorRFC, SubTotal, TotalAmount, Currency, MetodoDePago, IsValid, FHA_ALTA, USUARIO) " &
                                                "VALUES (@p0, '4.0', 'T', '1', @p1, 'PRO010101AB1', 'Proveedor Uno S.A. de C.V.', 'LOR010101AB1', @p2, @p3, 'MXN', 'PUE', 1, @p1, 'ADMIN')", Tabla),
                                  [GLOBAL].CONFIG.SystemConnectionString, Uuid, Fecha, Total / 1.16, Total)
        Return Uuid
    End Function

    Private Shared Function Renglon(ByVal frm As ValidaNetConnectorForm, ByVal Uuid As String) As DataRow
        ' Finds the grid row whose ReferenciaFiscal is the UUID; Single throws if there is none or
        ' more than one.
        Return CType(frm.GridControl2.DataSource, DataTable).Rows.Cast(Of DataRow).Single(Function(r) CStr(r("ReferenciaFiscal")) = Uuid)
    End Function

    ''' <summary>Lo que el usuario hace en Excel: escribe el valor en la columna del renglón del UUID y guarda el libro.</summary>
    Private Shared Sub Capturar(ByVal Libro As String, ByVal Uuid As String, ByVal Columna As String, ByVal Valor As String)
        Dim Hoja As NPOI.SS.UserModel.ISheet
        Dim Wb As NPOI.HSSF.UserModel.HSSFWorkbook
        Using f As New FileStream(Libro, FileMode.Open, FileAccess.Read)
            Wb = New NPOI.HSSF.UserModel.HSSFWorkbook(f)
        End Using
        Hoja = Wb.GetSheetAt(0)
        ' Maps each header text in row 0 to its column index; a repeated header text would make
        ' ToDictionary throw.
        Dim Encabezado = Hoja.GetRow(0).Cells.ToDictionary(Function(c) c.StringCellValue, Function(c) c.ColumnIndex)
        ' LastRowNum is the zero-based index of the last row, so 1 To LastRowNum covers every row
        ' after the header.
        For r As Integer = 1 To Hoja.LastRowNum
            If Hoja.GetRow(r).GetCell(Encabezado("ReferenciaFiscal")).StringCellValue = Uuid Then Hoja.GetRow(r).GetCell(Encabezado(Columna)).SetCellValue(Valor)
        Next
        ' The read stream is already closed, and FileMode.Create truncates the file before the
        ' edited workbook is written back.
        Using f As New FileStream(Libro, FileMode.Create, FileAccess.Write)
            Wb.Write(f)
        End Using
    End Sub

    ''' <summary>Mientras no se desecha, cada 100 ms aplica Accion a la ventana modal abierta que no es la pantalla probada.</summary>
    Private Shared Function Responder(ByVal Pantalla As Form, ByVal Accion As Func(Of Form, Boolean)) As Windows.Forms.Timer
        ' A Windows Forms timer ticks on the UI thread only while messages are pumped; the caller
        ' disposes it to stop it.
        Dim Reloj As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler Reloj.Tick, Sub()
                                   ' OpenForms is copied to a list first because Accion may close
                                   ' forms, which would change the collection during iteration.
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                                       ' The tested screen and non-modal forms are skipped, and
                                       ' Accion's result is not used here.
                                       If f IsNot Pantalla AndAlso f.Visible AndAlso f.Modal Then Accion(f)
                                   Next
                               End Sub
        Reloj.Start()
        Return Reloj
    End Function

    ''' <summary>
    ''' Returns True so it can end an OrElse chain or follow an AndAlso.
    ''' </summary>
    Private Shared Function Cerrar(ByVal f As Form) As Boolean
        f.Close()
        Return True
    End Function

    ''' <summary>Guarda el texto del mensaje.</summary>
    Private Shared Function Leer(ByVal f As Form, ByVal Textos As List(Of String)) As Boolean
        ' Only forms whose type is named MessageBoxForm are read, and their text comes by
        ' reflection from the non-public field msgbox_text.
        If f.GetType().Name <> "MessageBoxForm" Then Return False
        Textos.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
        Return True
    End Function

    ''' <summary>En el selector de proyectos, elige el que empieza con el texto y acepta.</summary>
    Private Shared Function Elegir(ByVal f As Form, ByVal Texto As String) As Boolean
        Dim Lista As ListBox = Controles(f).OfType(Of ListBox).FirstOrDefault
        If Lista Is Nothing Then Return False
        ' FindIndex gives -1 when no item starts with the text, which clears the selection; the
        ' dialog is accepted anyway.
        Lista.SelectedIndex = Lista.Items.Cast(Of Object).ToList.FindIndex(Function(i) Convert.ToString(i).StartsWith(Texto))
        f.DialogResult = DialogResult.OK
        Return True
    End Function

    ''' <summary>En el diálogo de guardar, escribe la ruta (sobre el nombre que propone) y lo acepta.</summary>
    Private Shared Function Guardar(ByVal f As Form, ByVal Archivo As String, ByVal Propuesto As List(Of String)) As Boolean
        ' Takes a control whose type is exactly ComboBox and that is editable, so a drop-down-list
        ' combo is not picked as the name box.
        Dim Nombre As ComboBox = Controles(f).OfType(Of ComboBox).FirstOrDefault(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle <> ComboBoxStyle.DropDownList)
        ' The Save button is matched by its text with mnemonic ampersands removed.
        Dim Aceptar As Button = Controles(f).OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Save")
        ' Returning False for any other window lets the OrElse in the caller fall through to
        ' Cerrar.
        If Nombre Is Nothing OrElse Aceptar Is Nothing Then Return False
        Propuesto.Add(Nombre.Text)
        Nombre.Text = Archivo
        Aceptar.PerformClick()
        Return True
    End Function

    ''' <summary>
    ''' Flattens all descendants in pre-order: each child is followed by its own descendants.
    ''' </summary>
    Private Shared Function Controles(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(h) {h}.Concat(Controles(h)))
    End Function
#End Region
End Class
