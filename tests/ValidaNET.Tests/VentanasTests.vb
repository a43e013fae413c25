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
    Public Sub New()
        Configuracion.Cargar()
    End Sub

    <Fact>
    Public Sub VentanaPrincipal_MuestraElMenuInstaladoYSusOpcionesLlevanAlUsuario()
        If CLng(Estuder("SELECT COUNT(*) FROM cat_menu WHERE menu_PRCCodigo = 'ValidaNet'")) = 0 Then Call New InstaladorTests().ExecuteAssemblyBookStructure_InstalaYLaSegundaVezActualiza()
        Using Ventana As New xVEM100011
            Ventana.Show()
            Application.DoEvents()
            Dim Paginas As List(Of String) = Ventana.RibbonControl.Pages.Cast(Of DevExpress.XtraBars.Ribbon.RibbonPage).Select(Function(p) p.Text).ToList
            Assert.Contains("Configuración", Paginas)
            Assert.Contains("Procesos", Paginas)
        End Using
        Assert.Equal("ADMIN ADMIN DCV", xVEM100011.Argumentos("&USR &PASS DCV"))
    End Sub

    <Fact>
    Public Sub ImportacionDeCFD_ImportaElXmlElegido()
        Dim Uuid As String = Guid.NewGuid.ToString.ToUpper
        ImportacionTests.Timbrar(Uuid)
        Dim Archivo As String = Path.Combine(Path.GetTempPath(), Uuid & ".xml")
        File.WriteAllText(Archivo, ImportacionTests.Cfdi(Uuid, "77", "LOR010101AB1").Replace("2024-06-01", Date.Today.ToString("yyyy-MM-dd")))
        Using Dialogo As New LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms.xFEC610014 With {.CFDDirection = CLS_ComprobanteInfo.eCFDDirection.eIn}
            Dialogo.AgregarArchivos({Archivo})
            Dialogo.Importar()
            Assert.True(CBool(Dialogo.ImportCFDXMLTable.Rows(0)("Imported")), CStr(Dialogo.ImportCFDXMLTable.Rows(0)("ResultMessage")))
        End Using
        Assert.Contains(Uuid, CStr(Sistema("SELECT CFDXML FROM eFact_ReceivedCFD WHERE UUID = @p0", Uuid)))
    End Sub
End Class

''' <summary>
''' CHKAUTO (ValidaNET.exe ADMIN ADMIN CHKAUTO) informa su avance al lanzador por la tubería ConnectionServer; sin los
''' instaladores de OpenSSL en la carpeta de trabajo la instalación falla y lo dice por la tubería.
''' </summary>
Public Class ChkAutoTests
    <Fact>
    Public Sub ChkAuto_InformaAvanceYErrorPorLaTuberia()
        Dim Carpeta As String = AppDomain.CurrentDomain.BaseDirectory
        Dim Temporal As String = Path.Combine(Path.GetTempPath(), "validanet_chkauto_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Temporal)
        Dim Bitacora As String = Path.Combine(Temporal, "avance.log")
        Dim Lanzar = Function(Programa As String, Argumentos As String) As Process
                         Dim Inicio As New ProcessStartInfo(Programa, Argumentos) With {.UseShellExecute = False, .WorkingDirectory = Carpeta}
                         Inicio.EnvironmentVariables("MONO_IOMAP") = "all"
                         ' La tubería es un socket en la carpeta temporal (TMPDIR) del lanzador y del programa: la de esta corrida.
                         Inicio.EnvironmentVariables("TMPDIR") = Temporal
                         Return Process.Start(Inicio)
                     End Function
        Using Lanzador As Process = Lanzar("python3", String.Format("""{0}"" ""{1}"" ConnectionServer --once", Path.Combine(Configuracion.RaizDelRepositorio, "stubs", "launcher", "launcher.py"), Bitacora))
            For i As Integer = 1 To 100
                If File.Exists(Path.Combine(Temporal, "CoreFxPipe_ConnectionServer")) Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Using Programa As Process = Lanzar("mono", String.Format("""{0}"" ADMIN ADMIN CHKAUTO", Path.Combine(Carpeta, "ValidaNET.exe")))
                Assert.True(Programa.WaitForExit(120000))
                Assert.Equal(0, Programa.ExitCode)
            End Using
            Assert.True(Lanzador.WaitForExit(10000))
        End Using
        Dim Avance As String() = File.ReadAllLines(Bitacora)
        Directory.Delete(Temporal, True)
        Assert.Equal("[PROGRESS]0", Avance.First)
        Assert.Contains("[PROGRESS]100", Avance)
        Assert.StartsWith("[ERROR]:CLS_ChkValidaNet.ExecuteAssemblyBookStructure:", Avance.Last)
        Assert.Contains("No fue posible encontrar el instalador del open SSL vcredist_x86.exe", Avance.Last)
    End Sub
End Class
