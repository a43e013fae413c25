Imports LORVAVEX.MINETRA.Satelites.ValidaNET.BusinessLayer.AssemblyStructures
Imports LORVAVEX.PROCNASA.DataAccess

''' <summary>
''' Instalación de ValidaNET (CLS_ChkValidaNet) sobre las bases de trabajo; se puede repetir sin duplicar.
''' </summary>
Public Class InstaladorTests
    ''' <summary>
    ''' Captured when the instance is built, before any test changes it, so both tests can restore
    ''' the current directory in Finally.
    ''' </summary>
    Private ReadOnly Anterior As String = Environment.CurrentDirectory

    Public Sub New()
        Configuracion.Cargar()
    End Sub

    <Fact>
    Public Sub ExecuteAssemblyBookStructure_InstalaYLaSegundaVezActualiza()
        Try
            ' The step looks for the installer files in the current directory, so the directory is
            ' pointed at the folder that CarpetaConInstaladores fills.
            Environment.CurrentDirectory = CarpetaConInstaladores()
            ' Two runs on the same databases: the counts asserted below must be the same as after
            ' one run, so the second run must not duplicate anything.
            For Vez As Integer = 1 To 2
                Dim Avance As New List(Of Integer)
                Dim chk As New CLS_ChkValidaNet
                ' Every reported percentage is collected so the last one can be checked to be 100
                ' on each run.
                AddHandler chk.ProgressPercent, Sub(n) Avance.Add(n)
                chk.ExecuteAssemblyBookStructure()
                Assert.Equal(100, Avance.Last)
            Next
        Finally
            Environment.CurrentDirectory = Anterior
        End Try
        ' CHKConnections is expected to be Nothing once the step has finished.
        Assert.Null(SqlHelper.CHKConnections)
        Assert.Equal(1L, CLng(Estuder("SELECT COUNT(*) FROM cat_menu WHERE menu_PRCCodigo = 'ValidaNet' AND menu_MNUParentId = 0")))
        Assert.Equal("&USR &PASS DCV", CStr(Estuder("SELECT o.img_MNUParametros FROM cat_menu m JOIN cat_opcionesmenu o ON o.img_MNUId = m.menu_MNUId WHERE m.menu_MNUNombreCaption = 'Verificación de tablas'")))
        ' Exactly four ribbon items of type 2 after two runs, so the second run added none.
        Assert.Equal(4L, CLng(Estuder("SELECT COUNT(*) FROM cat_ribbonconfiguration WHERE rbc_PRCCodigo = 'ValidaNet' AND rbc_RBCTipoItem = 2")))
        Assert.Equal(1L, CLng(Estuder("SELECT COUNT(*) FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = 'dbconfig99' AND COLUMN_NAME = 'BackupFrecuency'")))
        Assert.Equal(1L, CLng(Sistema("SELECT COUNT(*) FROM ProceduresDb WHERE Code = 'ValInterna' AND Name = 'MetodoDePago'")))
        Assert.Equal(3L, CLng(Sistema("SELECT COUNT(*) FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = 'digital_documentos' AND COLUMN_NAME IN ('IsImageDigital', 'Digital_Folio', 'Digital_PDF_Path')")))
        ' COL_LENGTH 400 (200 caracteres) pasa la primera vez a NVARCHAR(400); la segunda ya no la toca.
        Assert.Equal(400L, CLng(Sistema("SELECT CHARACTER_MAXIMUM_LENGTH FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = 'efact_receivedcfd' AND COLUMN_NAME = 'CondicionesPago'")))
        ' EstatusPagado must hold exactly three rows after both runs.
        Assert.Equal(3L, CLng(Sistema("SELECT COUNT(*) FROM EstatusPagado")))
    End Sub

    <Fact>
    Public Sub ExecuteAssemblyBookStructure_SinInstaladoresDeOpenSSLFallaYDeshace()
        ' An empty folder, so the step cannot find the installer files.
        Dim Carpeta As String = Path.Combine(Path.GetTempPath(), "validanet_sin_openssl")
        Directory.CreateDirectory(Carpeta)
        Try
            Environment.CurrentDirectory = Carpeta
            ' ThrowsAny accepts Exception or any type derived from it; the message names the
            ' missing installer.
            Dim ex As Exception = Assert.ThrowsAny(Of Exception)(Sub() Call New CLS_ChkValidaNet().ExecuteAssemblyBookStructure())
            Assert.Contains("No fue posible encontrar el instalador del open SSL vcredist_x86.exe", ex.Message)
        Finally
            Environment.CurrentDirectory = Anterior
        End Try
        ' CHKConnections is still expected to be Nothing after the step has failed.
        Assert.Null(SqlHelper.CHKConnections)
    End Sub
End Class
