Imports System.Collections.Specialized
Imports System.Net
Imports System.Windows.Forms
Imports LORVAVEX.MINETRA.Satelites.Facturak
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.Facturak.EntityObjects
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.BusinessLayer

''' <summary>
''' CancelaNET's satellite viewers (SatelliteLauncher, the options that open Facturak and eBook screens) against
''' the seed satellites of db/50_satelites.sql: project 1 (eBook) and project 2 (Guardata). Each test works on a
''' configuration of its own, since the satellites rewrite the global one, and reads the modal window it opens.
''' </summary>
Public Class VisoresTests
    Implements IDisposable
    ''' <summary>
    ''' Holds the global configuration that was in place before this instance replaced it, so
    ''' Dispose can put that same object back.
    ''' </summary>
    Private ReadOnly Previa As CLS_Config99

    ''' <summary>
    ''' Cargar runs first so a global configuration and user exist; the current CONFIG is then saved
    ''' and replaced by a freshly read "Pruebas" configuration, so each test starts from its own
    ''' copy.
    ''' </summary>
    Public Sub New()
        Configuracion.Cargar()
        Previa = [GLOBAL].CONFIG
        [GLOBAL].CONFIG = New CLS_Config99("Pruebas")
        [GLOBAL].CONFIG.Read()
    End Sub

    ''' <summary>
    ''' xUnit creates one instance per test and disposes it afterwards, so each test's configuration
    ''' swap is undone here.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        [GLOBAL].CONFIG = Previa
    End Sub

    <Fact>
    Public Sub FacturaSerial_MuestraElReporteDeCancelacionDeGuardata()
        Dim Datos As DataTable = Nothing
        ' The reader runs inside the timer tick while the modal window is still open, so the
        ' grid's DataSource is captured into Datos by the closure before the window closes.
        Dim Titulo As String = AlAbrirse(Sub() Opcion("OPCION_FACTURA_SERIAL_OBJ", "0:2", "3B4C5D6E-0004-4F00-9000-000000000402", "0", "0", "False"),
                                         Function(f)
                                             Datos = CType(Buscar(Of DevExpress.XtraGrid.GridControl)(f).DataSource, DataTable)
                                             Return f.Text
                                         End Function)
        Assert.Equal("EF. Correo y leyenda, cancelación", Titulo)
        ' Single() fails on zero rows or on more than one, so this also checks that exactly one
        ' cancellation row is shown.
        Assert.Equal("502", Datos.Rows.Cast(Of DataRow).Single()("Folio"))
    End Sub

    <Fact>
    Public Sub VisorXmlYAcuse_BuscanEnTodosLosSatelites()
        ' Only Guardata is mapped, to project 2, so the lookups below have just that one project
        ' to search.
        Dim Proyectos As New Dictionary(Of SatelliteLauncher.Satellite, Integer) From {{SatelliteLauncher.Satellite.Guardata, 2}}
        ' Both dialogs show their text in a TextBox, and Buscar returns the first one found in a
        ' depth-first walk of the form's controls.
        Dim Xml As String = AlAbrirse(Sub() SatelliteLauncher.ShowSatelliteXmlDialog(Proyectos, "7A11B2C3-0002-4F00-9000-000000000201", 0, SatelliteLauncher.Satellite.Guardata, True), Function(f) Buscar(Of TextBox)(f).Text)
        Dim Acuse As String = AlAbrirse(Sub() SatelliteLauncher.ShowSatelliteCancelAckDialog(Proyectos, "7A11B2C3-0002-4F00-9000-000000000201", 0, SatelliteLauncher.Satellite.Guardata, True), Function(f) Buscar(Of TextBox)(f).Text)
        Assert.Contains("Folio=""3301""", Xml)
        Assert.Contains("<Respuesta>Aceptacion</Respuesta>", Acuse)
        ' The same lookup with False as the last argument must throw; xUnit's Throws requires the
        ' type to be exactly Exception, not a derived type.
        Assert.Throws(Of Exception)(Function() SatelliteLauncher.GetSatelliteXml(Proyectos, "7A11B2C3-0002-4F00-9000-000000000201", 0, SatelliteLauncher.Satellite.Guardata, False))
    End Sub

    ''' <summary>CancelacionDetailForm (OPCIONCN088 0): XML, acknowledgement and Guardata relation (the preview), found by UUID, of the issued invoice of a request that has no folio yet.</summary>
    <Fact>
    Public Sub DetalleDeCancelaciones_VisorXmlAcuseYRelacionDeLaEmitida()
        ' The request is saved with this UUID and no folio, and the grid row is later located by
        ' this UUID.
        Dim UUID As String = "5E0C4A10-0001-4F00-9000-000000000102"
        ' Seeds a request in process of type PorCancelar, the same TipoCancelacion set on the form
        ' below, so the form lists it.
        Call New CLS_FacturasCancelacion_BAL().Save(New CLS_FacturasCancelacion_Info With {.UUID = UUID, .RFCEmisor = "LOR010101AB1", .RFCReceptor = "CLI010101AA1",
            .FechaEmision = Today, .FechaSolicitud = Now, .EstatusCancelacion = CLS_ComprobanteInfo.eEstatusCancelacion.EnProceso, .Tipo = CLS_FacturasCancelacion_Info.eTipoCancelacion.PorCancelar})
        Using frm As New CancelacionDetailForm With {.TipoCancelacion = CLS_FacturasCancelacion_Info.eTipoCancelacion.PorCancelar}
            ' Show rather than ShowDialog keeps the form non-modal, so the test can keep driving
            ' it while its buttons open modal windows that AlAbrirse reads.
            frm.Show()
            ' Scans row handles 0 to RowCount-1 and focuses the first row whose UUID cell matches;
            ' First throws if the seeded row is missing. The buttons below act on the focused row.
            frm.MainGridView.FocusedRowHandle = Enumerable.Range(0, frm.MainGridView.RowCount).First(Function(i) Convert.ToString(frm.MainGridView.GetRowCellValue(i, "UUID")) = UUID)
            Assert.Contains("Folio=""102""", AlAbrirse(Sub() frm.VerXmlBarButtonItem.PerformClick(), Function(f) Buscar(Of TextBox)(f).Text))
            Assert.Contains("<EstatusUUID>201</EstatusUUID>", AlAbrirse(Sub() frm.VerAcuseBarButtonItem.PerformClick(), Function(f) Buscar(Of TextBox)(f).Text))
            ' The relation button is expected to open a window whose title is the preview text
            ' followed by the UUID.
            Assert.Equal("Vista previa " & UUID, AlAbrirse(Sub() frm.RelacionarGuardataButtonItem.PerformClick(), Function(f) f.Text))
        End Using
    End Sub

    <Fact>
    Public Sub EstadoCfdi_EsElQueGuardaElSat()
        ' A fresh upper-case UUID keeps this test's record apart from anything already registered
        ' with the service.
        Dim UUID As String = Guid.NewGuid.ToString.ToUpper
        Using Sat As New WebClient
            ' Registers the CFDI at the configured SAT service URL and then cancels it, so the
            ' status lookup has a cancelled record to report.
            Sat.UploadValues([GLOBAL].CONFIG.UrlServicioSAT & "cfdi", New NameValueCollection From {{"uuid", UUID}, {"emisor", "LOR010101AB1"}, {"receptor", "CLI010101AA1"}, {"total", "1160"}, {"cancelable", "Cancelable sin aceptación"}})
            Sat.UploadValues([GLOBAL].CONFIG.UrlServicioSAT & "cancelar", New NameValueCollection From {{"uuid", UUID}, {"emisor", "LOR010101AB1"}})
        End Using
        ' The option's parameters: RFC emisor, RFC receptor, total (text) and UUID.
        Dim Estado = CLS_ComprobanteBAL.GetCfdiStatus("LOR010101AB1", "CLI010101AA1", CDbl("1160"), UUID)
        Assert.Equal("Cancelado", Estado.Estado)
        Assert.Equal("Cancelado sin aceptación", Estado.EstatusCancelacion)
        ' The same UUID with total 1 instead of 1160 is expected to be "No Encontrado", so the
        ' lookup matches the total as well as the UUID.
        Assert.Equal("No Encontrado", CLS_ComprobanteBAL.GetCfdiStatus("LOR010101AB1", "CLI010101AA1", 1, UUID).Estado)
    End Sub

    <Fact>
    Public Sub OpcionesFacturak_MuestranLosDocumentosDeSusLibros()
        ' Each option opens a modal grid window, and the reader returns its DataTable, which stays
        ' usable after the window is closed.
        Dim Ultimo As DataTable = AlAbrirse(Sub() Opcion("OPCIONCN081"), Function(f) CType(Buscar(Of DevExpress.XtraGrid.GridControl)(f).DataSource, DataTable))
        Dim CartasPorte As DataTable = AlAbrirse(Sub() Opcion("OPCIONCN082"), Function(f) CType(Buscar(Of DevExpress.XtraGrid.GridControl)(f).DataSource, DataTable))
        Dim Emitidos As DataTable = AlAbrirse(Sub() Opcion("OPCIONCN081FACTURAK"), Function(f) CType(Buscar(Of DevExpress.XtraGrid.GridControl)(f).DataSource, DataTable))
        ' Book "42" is read directly so the shown Id can be compared with ActualFolio minus one;
        ' for example, ActualFolio 10 expects Id 9.
        Dim Libro = New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.CLS_Book().GetBook("42")
        Assert.Equal(Libro.ActualFolio - 1, CInt(Ultimo.Rows.Cast(Of DataRow).Single()("Id")))
        ' The configured CFDI version picks the screen; each shows only its version's carta porte invoices.
        Assert.NotEmpty(CartasPorte.Rows)
        Assert.All(CartasPorte.Rows.Cast(Of DataRow), Sub(r) Assert.Contains("CartaPorte20", CStr(r("Xml"))))
        ' Distinct over the Version column must yield one value, so every listed carta porte
        ' shares a single CFDI version.
        Assert.Single(CartasPorte.Rows.Cast(Of DataRow).Select(Function(r) r("Version")).Distinct)
        Assert.Contains(Emitidos.Rows.Cast(Of DataRow), Function(r) CStr(r("Version")) = "3.3")
    End Sub

    ''' <summary>Runs the option as the command line does: its key, then its parameters.</summary>
    Private Shared Sub Opcion(ByVal Clave As String, ByVal ParamArray Parametros() As String)
        ' The key goes to the constructor and the parameters are appended in order to
        ' ParameterList before PerformOption runs.
        Dim o As New InvoiceMenuOptions(Clave)
        o.ParameterList.AddRange(Parametros)
        o.PerformOption()
    End Sub

    ''' <summary>Runs the action, which opens a modal window, reads that window once it shows and closes it.</summary>
    Private Shared Function AlAbrirse(Of T)(ByVal Accion As Action, ByVal Leer As Func(Of Form, T)) As T
        ' Resultado and Leida are written by the tick handler, which runs on this same UI thread
        ' while the modal loop started by Accion pumps messages.
        Dim Resultado As T
        Dim Leida As Boolean = False
        ' A Windows Forms timer only ticks through the message loop, so it fires while the modal
        ' window opened by Accion is pumping; Accion does not return until that window closes.
        Using Reloj As New Timer With {.Interval = 300}
            AddHandler Reloj.Tick, Sub()
                                       ' The last visible open form is taken as the newly opened
                                       ' window; until one appears, the tick returns and waits
                                       ' another 300 ms.
                                       Dim f As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Visible)
                                       If f Is Nothing Then Return
                                       ' The timer is stopped before reading so a later tick
                                       ' cannot read or close a second window.
                                       Reloj.Stop()
                                       Resultado = Leer(f)
                                       Leida = True
                                       ' Closing the window ends its modal loop, which lets Accion
                                       ' return.
                                       f.Close()
                                   End Sub
            Reloj.Start()
            Accion()
        End Using
        ' If Accion returned without any window showing, the tick never read anything and the test
        ' fails with this message.
        Assert.True(Leida, "No window opened.")
        Return Resultado
    End Function

    ''' <summary>
    ''' Depth-first search: returns the control itself if it is a T, otherwise the first match among
    ''' its children in Controls order, or Nothing if none matches.
    ''' </summary>
    Private Shared Function Buscar(Of T As Control)(ByVal c As Control) As T
        If TypeOf c Is T Then Return CType(c, T)
        For Each h As Control In c.Controls
            Dim x As T = Buscar(Of T)(h)
            If x IsNot Nothing Then Return x
        Next
        Return Nothing
    End Function
End Class
