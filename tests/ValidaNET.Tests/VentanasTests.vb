Imports System.Windows.Forms
Imports LORVAVEX.MINETRA.Satelites.Facturak
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.Interfaces
Imports LORVAVEX.MINETRA.Satelites.ValidaNET
Imports LORVAVEX.PROCNASA.DataAccess

''' <summary>
''' El programa ValidaNET (007): su ventana principal con el menú que instala CLS_ChkValidaNet y la importación de un CFD
''' elegido (CDA). Las ventanas se abren bajo Xvfb.
''' </summary>
Public Class VentanasTests
    ''' <summary>
    ''' xUnit creates a new instance for each test, so the configuration is loaded again before
    ''' every test, ahead of the database queries and the SAT service address the tests use.
    ''' </summary>
    Public Sub New()
        Configuracion.Cargar()
    End Sub

    <Fact>
    Public Sub VentanaPrincipal_MuestraElMenuInstaladoYSusOpcionesLlevanAlUsuario()
        ' The book structure is installed through the installer test only when no ValidaNet menu
        ' rows exist, so that the window has a menu to build; later runs skip the install.
        If CLng(Estuder("SELECT COUNT(*) FROM cat_menu WHERE menu_PRCCodigo = 'ValidaNet'")) = 0 Then Call New InstaladorTests().ExecuteAssemblyBookStructure_InstalaYLaSegundaVezActualiza()
        Using Ventana As New xVEM100011
            Ventana.Show()
            Application.DoEvents()
            ' The page captions are read after Show and one DoEvents pass. Only two captions are
            ' required, so extra pages do not fail the test.
            Dim Paginas As List(Of String) = Ventana.RibbonControl.Pages.Cast(Of DevExpress.XtraBars.Ribbon.RibbonPage).Select(Function(p) p.Text).ToList
            Assert.Contains("Configuración", Paginas)
            Assert.Contains("Procesos", Paginas)
        End Using
        ' The test expects the &USR and &PASS placeholders to become ADMIN and the literal DCV to
        ' pass through unchanged.
        Assert.Equal("ADMIN ADMIN DCV", xVEM100011.Argumentos("&USR &PASS DCV"))
    End Sub

    <Fact>
    Public Sub ImportacionDeCFD_ImportaElXmlElegido()
        ' A new upper-case GUID each run keeps this test's row apart from earlier imports, so the
        ' final lookup by UUID matches only it.
        Dim Uuid As String = Guid.NewGuid.ToString.ToUpper
        ImportacionTests.Timbrar(Uuid)
        Dim Archivo As String = Path.Combine(Path.GetTempPath(), Uuid & ".xml")
        ' Replace changes every occurrence of the sample's fixed date 2024-06-01 to today's date,
        ' written as yyyy-MM-dd.
        File.WriteAllText(Archivo, ImportacionTests.Cfdi(Uuid, "77", "LOR010101AB1").Replace("2024-06-01", Date.Today.ToString("yyyy-MM-dd")))
        ' The direction eIn imports the file as a received invoice, which is why the last check
        ' reads eFact_ReceivedCFD.
        Using Dialogo As New LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms.xFEC610014 With {.CFDDirection = CLS_ComprobanteInfo.eCFDDirection.eIn}
            Dialogo.AgregarArchivos({Archivo})
            Dialogo.Importar()
            ' The row's ResultMessage is the assertion message, so a failed import reports the
            ' dialog's reason.
            Assert.True(CBool(Dialogo.ImportCFDXMLTable.Rows(0)("Imported")), CStr(Dialogo.ImportCFDXMLTable.Rows(0)("ResultMessage")))
        End Using
        Assert.Contains(Uuid, CStr(Sistema("SELECT CFDXML FROM eFact_ReceivedCFD WHERE UUID = @p0", Uuid)))
    End Sub

    ''' <summary>Con "Emitidos" la empresa es el emisor y el CFDI válido queda en el libro de emitidos (Comprobantes), no en el de recibidas.</summary>
    <Fact>
    Public Sub ImportacionDeCFD_LosEmitidosVanAlLibroDeEmitidos()
        Dim Uuid As String = Guid.NewGuid.ToString.ToUpper
        Using c As New Net.WebClient
            ' Before the import, the UUID is registered with the SAT service as a CFDI from
            ' LOR010101AB1 to CLI020202BB2 for 1160.
            c.UploadValues(LORVAVEX.PROCNASA.GLOBAL.CONFIG.UrlServicioSAT & "cfdi", New Specialized.NameValueCollection From {{"uuid", Uuid}, {"emisor", "LOR010101AB1"}, {"receptor", "CLI020202BB2"}, {"total", "1160"}})
        End Using
        Dim Archivo As String = Path.Combine(Path.GetTempPath(), Uuid & ".xml")
        ' Replacing the sample's PRO010101AB1 Rfc with LOR010101AB1 makes the company the issuer,
        ' which matches the eOut direction.
        File.WriteAllText(Archivo, ImportacionTests.Cfdi(Uuid, "78", "CLI020202BB2").Replace("Rfc=""PRO010101AB1""", "Rfc=""LOR010101AB1"""))
        Using Dialogo As New LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms.xFEC610014 With {.CFDDirection = CLS_ComprobanteInfo.eCFDDirection.eOut}
            Dialogo.AgregarArchivos({Archivo})
            Dialogo.Importar()
            Assert.True(CBool(Dialogo.ImportCFDXMLTable.Rows(0)("Imported")), CStr(Dialogo.ImportCFDXMLTable.Rows(0)("ResultMessage")))
        End Using
        Assert.Equal("CLI020202BB2", Sistema("SELECT ReceptorRfc FROM Comprobantes WHERE UUID = @p0", Uuid))
        Assert.Equal(0L, CLng(Sistema("SELECT COUNT(*) FROM eFact_ReceivedCFD WHERE UUID = @p0", Uuid)))
        ' The issued row is deleted at the end, so repeated runs leave no documents in
        ' Comprobantes.
        Sistema("DELETE FROM Comprobantes WHERE UUID = @p0", Uuid)
    End Sub
End Class

''' <summary>
''' CHKAUTO (ValidaNET.exe ADMIN ADMIN CHKAUTO) informa su avance al lanzador por la tubería ConnectionServer; sin los
''' instaladores de OpenSSL en la carpeta de trabajo la instalación falla y lo dice por la tubería.
''' </summary>
Public Class ChkAutoTests
    <Fact>
    Public Sub ChkAuto_InformaAvanceYErrorPorLaTuberia()
        ' Both processes start in the test's output folder, where ValidaNET.exe is. The OpenSSL
        ' installers are not there, so the install step fails as the test expects.
        Dim Carpeta As String = AppDomain.CurrentDomain.BaseDirectory
        ' Each run gets its own temporary folder. It becomes TMPDIR for both processes, so the
        ' pipe socket of one run cannot meet another run's.
        Dim Temporal As String = Path.Combine(Path.GetTempPath(), "validanet_chkauto_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Temporal)
        Dim Bitacora As String = Path.Combine(Temporal, "avance.log")
        Dim Lanzar = Function(Programa As String, Argumentos As String) As Process
                         Dim Inicio As New ProcessStartInfo(Programa, Argumentos) With {.UseShellExecute = False, .WorkingDirectory = Carpeta}
                         ' MONO_IOMAP=all makes Mono match paths without regard to case or to
                         ' backslash separators.
                         Inicio.EnvironmentVariables("MONO_IOMAP") = "all"
                         ' La tubería es un socket en la carpeta temporal (TMPDIR) del lanzador y del programa: la de esta corrida.
                         Inicio.EnvironmentVariables("TMPDIR") = Temporal
                         Return Process.Start(Inicio)
                     End Function
        ' The Python launcher listens on the ConnectionServer pipe and writes the messages it
        ' receives to the log passed as its first argument.
        Using Lanzador As Process = Lanzar("python3", String.Format("""{0}"" ""{1}"" ConnectionServer --once", Path.Combine(Configuracion.RaizDelRepositorio, "stubs", "launcher", "launcher.py"), Bitacora))
            ' The loop waits up to 100 × 100 ms = 10 s for the socket file. If the file never
            ' appears, the loop ends and the program is started anyway.
            For i As Integer = 1 To 100
                If File.Exists(Path.Combine(Temporal, "CoreFxPipe_ConnectionServer")) Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Using Programa As Process = Lanzar("mono", String.Format("""{0}"" ADMIN ADMIN CHKAUTO", Path.Combine(Carpeta, "ValidaNET.exe")))
                ' The program must finish within 120000 ms and exit with 0 even though the install
                ' fails; the error reaches the test only through the pipe.
                Assert.True(Programa.WaitForExit(120000))
                Assert.Equal(0, Programa.ExitCode)
            End Using
            ' The launcher must exit on its own within 10 s after the program ends.
            Assert.True(Lanzador.WaitForExit(10000))
        End Using
        Dim Avance As String() = File.ReadAllLines(Bitacora)
        ' The log is read first and the folder is deleted before the assertions, so a failed
        ' assertion does not leave the folder behind.
        Directory.Delete(Temporal, True)
        Assert.Equal("[PROGRESS]0", Avance.First)
        Assert.Contains("[PROGRESS]100", Avance)
        ' The error must be the last line the launcher recorded, after a [PROGRESS]100 line
        ' somewhere earlier.
        Assert.StartsWith("[ERROR]:CLS_ChkValidaNet.ExecuteAssemblyBookStructure:", Avance.Last)
        Assert.Contains("No fue posible encontrar el instalador del open SSL vcredist_x86.exe", Avance.Last)
    End Sub
End Class

''' <summary>
''' Procesos de ValidaNET.exe sobre las facturas recibidas: RECIBIDASVALIDASAT pasa de largo un documento sin UUID (CBB) y
''' marca la cancelada en el SAT que sigue; EXPPDFRECPAG escribe cada pago con la moneda de su CFDI.
''' </summary>
Public Class ProcesosTests
    Public Sub New()
        Configuracion.Cargar()
    End Sub

    Private Shared Sub Ejecutar(ByVal Argumentos As String)
        Dim Carpeta As String = AppDomain.CurrentDomain.BaseDirectory
        Dim Inicio As New ProcessStartInfo("mono", String.Format("""{0}"" ADMIN ADMIN {1}", Path.Combine(Carpeta, "ValidaNET.exe"), Argumentos)) With {.UseShellExecute = False, .WorkingDirectory = Carpeta}
        Inicio.EnvironmentVariables("MONO_IOMAP") = "all"
        Using Programa As Process = Process.Start(Inicio)
            ' The wait limit is 60 s. On a timeout the process is killed before the assertion
            ' fails, so no Mono process is left running.
            Dim Termino As Boolean = Programa.WaitForExit(60000)
            If Not Termino Then Programa.Kill()
            Assert.True(Termino)
        End Using
    End Sub

    <Fact>
    Public Sub ValidaContraSat_PasaLosCbbYMarcaLasCanceladas()
        Dim Uuid As String = Guid.NewGuid.ToString.ToUpper
        ' The UUID is stamped with a total of 116 and then cancelled through the SAT service, so
        ' the process should find it cancelled.
        RecibidasTests.Timbrar(Uuid, "116", "Cancelable sin aceptación")
        Using c As New Net.WebClient
            c.UploadValues(LORVAVEX.PROCNASA.GLOBAL.CONFIG.UrlServicioSAT & "cancelar", New Specialized.NameValueCollection From {{"uuid", Uuid}, {"emisor", "PRO010101AB1"}, {"motivo", "02"}})
        End Using
        ' The CBB row has no UUID; its folio is the first 8 characters of the GUID, so each run
        ' inserts a distinct folio. The process must pass over this row and still reach the next
        ' one.
        Sistema("INSERT INTO eFact_ReceivedCFD (VERSION, Serie, Folio, EmisorRFC, ReceptorRFC, TotalAmount, IsCancelled) VALUES ('CBB', 'CBB', @p0, 'PRO010101AB1', 'LOR010101AB1', 116, 0)", Uuid.Substring(0, 8))
        Sistema("INSERT INTO eFact_ReceivedCFD (UUID, VERSION, Serie, Folio, EmisorRFC, ReceptorRFC, TotalAmount, IsCancelled) VALUES (@p0, '4.0', 'U', '71', 'PRO010101AB1', 'LOR010101AB1', 116, 0)", Uuid)
        Ejecutar("RECIBIDASVALIDASAT")
        Assert.True(CBool(Sistema("SELECT IsCancelled FROM eFact_ReceivedCFD WHERE UUID = @p0", Uuid)))
    End Sub

    <Fact>
    Public Sub ExportarPagos_EscribeCadaPagoConSuMoneda()
        Dim Uuid As String = Guid.NewGuid.ToString.ToUpper, Carpeta As String = Path.Combine(Path.GetTempPath(), "pagos_" & Uuid)
        ' Both the currency column and the XML, after its MXN is replaced, carry the code XXX with
        ' a total of 0. The expected "Total: 0.00 XXX" shows that the payment is written with its
        ' CFDI's currency.
        Sistema("INSERT INTO eFact_ReceivedCFD (UUID, VERSION, Serie, Folio, InvoiceDate, EmisorRFC, ReceptorRFC, TotalAmount, Currency, TipoDeComprobante, IsCancelled, CFDXML) " &
                "VALUES (@p0, '4.0', 'UP', '72', @p1, 'PRO010101AB1', 'LOR010101AB1', 0, 'XXX', 'P', 0, @p2)", Uuid, Date.Today, RecibidasTests.Cfdi(Uuid, "72", 0, "PUE", "P", "").Replace("MXN", "XXX"))
        ' The output folder follows the process code, and each payment is written there as its
        ' UUID plus .txt.
        Ejecutar("EXPPDFRECPAG " & Carpeta)
        Assert.Contains("Total: 0.00 XXX", File.ReadAllText(Path.Combine(Carpeta, Uuid & ".txt")))
    End Sub
End Class
