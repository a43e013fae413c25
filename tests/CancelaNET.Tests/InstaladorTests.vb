Imports System.IO
Imports System.Text.RegularExpressions
Imports LORVAVEX.MINETRA.Satelites.CancelaNET.BusinessLayer
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.BusinessLayer
Imports LORVAVEX.PROCNASA.DataAccess

''' <summary>
''' Instalación de CancelaNET (CLS_Cancelacion_CHK) en las bases chk_ebook y chk_estuder, hechas de nuevo en
''' cada prueba con las tablas de db/10_ebook.sql y db/20_estuder.sql.
''' </summary>
Public Class InstaladorTests
    Implements IDisposable
    ''' <summary>
    ''' Holds the configuration in force before the test. It is put back in Dispose, and its
    ''' connection is used to create and drop the chk databases.
    ''' </summary>
    Private ReadOnly Anterior As CLS_Config99

    Public Sub New()
        Configuracion.Cargar()
        Anterior = [GLOBAL].CONFIG
        ' xUnit creates a new instance for each test, so both databases are rebuilt from their
        ' scripts every time. BaseNueva reads Anterior, so Anterior must be set first.
        [GLOBAL].CONFIG = New CLS_Config99("Pruebas") With {.SystemConnectionString = BaseNueva("chk_ebook", "10_ebook.sql"), .EstuderConnectionString = BaseNueva("chk_estuder", "20_estuder.sql")}
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        [GLOBAL].CONFIG = Anterior
        ' Runs on the previous connection, because the configuration just swapped out pointed at
        ' the databases being dropped.
        SqlHelper.ExecuteNonQuery("DROP DATABASE IF EXISTS chk_ebook; DROP DATABASE IF EXISTS chk_estuder", Anterior.SystemConnectionString)
    End Sub

    <Fact>
    Public Sub ExecuteAssemblyBookStructure_InstalaLibrosFilasMenuYRibbon()
        Dim chk As New CLS_Cancelacion_CHK
        Dim Avance As New List(Of Integer)
        AddHandler chk.ProgressPercent, Sub(n) Avance.Add(n)
        ' The run must return 11, report 100 as its last progress value, leave no step Pendiente
        ' and release the shared CHK connections.
        Assert.Equal(11, chk.ExecuteAssemblyBookStructure())
        Assert.Equal(100, Avance.Last)
        Assert.DoesNotContain(chk.ProgressTable.Rows.Cast(Of DataRow), Function(r) CStr(r("Estatus")) = "Pendiente")
        Assert.Null(SqlHelper.CHKConnections)
        Assert.Equal(13, Sistema("SELECT COUNT(*) FROM MAESTRA"))
        Assert.Equal(5, Sistema("SELECT COUNT(*) FROM TipoOperacion"))
        Assert.Equal(2, Sistema("SELECT COUNT(*) FROM Series WHERE Serie IN ('CR', 'CP')"))
        Assert.Equal(5, Sistema("SELECT COUNT(*) FROM EmailTemplate"))
        Assert.Equal(1, Sistema("SELECT COUNT(*) FROM Reportes WHERE Procedimiento = 'spCancelacionesPendientes'"))
        ' Inserts rows with status 6 and 4. The installed procedure, called with -1, must return
        ' only U1, labelled EnProceso.
        SqlHelper.ExecuteNonQuery("INSERT INTO FacturasCancelacion (UUID, EstatusCancelacion, Tipo) VALUES ('U1', 6, 1), ('U2', 4, 1)", [GLOBAL].CONFIG.SystemConnectionString)
        Dim Pendientes As DataTable = SqlHelper.ExecuteDatatable("CALL spCancelacionesPendientes(-1)", [GLOBAL].CONFIG.SystemConnectionString)
        Assert.Equal("U1 EnProceso", String.Join(";", Pendientes.Rows.Cast(Of DataRow).Select(Function(r) r("UUID") & " " & r("EstatusCancelacionTexto"))))
        Assert.Equal(15, Estuder("SELECT COUNT(*) FROM cat_menu WHERE menu_PRCCodigo = 'CancelaNET'"))
        Assert.Equal(9, Estuder("SELECT COUNT(*) FROM cat_opcionesmenuidioma"))
        Assert.Equal(2, Estuder("SELECT COUNT(*) FROM cat_ribbonconfiguration r INNER JOIN cat_menu m ON m.menu_MNUId = r.rbc_MNUId"))

        ' Una segunda corrida encuentra el ribbon y las carpetas del menú y no los repite.
        Dim Ribbon As Integer = Estuder("SELECT COUNT(*) FROM cat_ribbonconfiguration")
        ' A second run must find the existing ribbon rows and menu folder and add none of them
        ' again.
        chk.ExecuteAssemblyBookStructure()
        Assert.Equal(Ribbon, Estuder("SELECT COUNT(*) FROM cat_ribbonconfiguration"))
        Assert.Equal(1, Estuder("SELECT COUNT(*) FROM cat_menu WHERE menu_MNUNombreCaption = 'Cancelación CFD y CFDI'"))
    End Sub

    <Fact>
    Public Sub ExecuteAssemblyBookStructure_PasoQueFallaDeshaceTodoYLlegaElError()
        ' Dropping Observaciones and the ribbon table makes the installation fail at its ribbon
        ' step.
        SqlHelper.ExecuteNonQuery("ALTER TABLE ComprobantesACancelar DROP COLUMN Observaciones", [GLOBAL].CONFIG.SystemConnectionString)
        SqlHelper.ExecuteNonQuery("DROP TABLE cat_ribbonconfiguration", [GLOBAL].CONFIG.EstuderConnectionString)
        ' The error reaches the caller with Ribbon in its message, and the shared CHK connections
        ' are released even after the failure.
        Dim ex As Exception = Assert.Throws(Of Exception)(Function() New CLS_Cancelacion_CHK().ExecuteAssemblyBookStructure())
        Assert.Contains("Ribbon", ex.Message)
        Assert.Null(SqlHelper.CHKConnections)
        ' The counts match the databases as the scripts left them, minus the dropped column: no
        ' routines, two MAESTRA rows and an empty cat_menu. This shows the steps done before the
        ' failure were undone.
        Assert.Equal(3, Sistema("SELECT COUNT(*) FROM information_schema.TABLES WHERE TABLE_SCHEMA = DATABASE()"))
        Assert.Equal(14, Sistema("SELECT COUNT(*) FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = 'ComprobantesACancelar'"))
        Assert.Equal(0, Sistema("SELECT COUNT(*) FROM information_schema.ROUTINES WHERE ROUTINE_SCHEMA = DATABASE()"))
        Assert.Equal(2, Sistema("SELECT COUNT(*) FROM MAESTRA"))
        Assert.Equal(0, Estuder("SELECT COUNT(*) FROM cat_menu"))
    End Sub

    Private Shared Function Sistema(ByVal Sql As String) As Integer
        Return CInt(SqlHelper.ExecuteScalar(Sql, [GLOBAL].CONFIG.SystemConnectionString))
    End Function

    Private Shared Function Estuder(ByVal Sql As String) As Integer
        Return CInt(SqlHelper.ExecuteScalar(Sql, [GLOBAL].CONFIG.EstuderConnectionString))
    End Function

    ''' <summary>
    ''' Borra y crea la base con las tablas del script de db/ (sin su USE); regresa su cadena de conexión.
    ''' </summary>
    Private Function BaseNueva(ByVal Base As String, ByVal Script As String) As String
        ' Dropping first lets a database left over from an interrupted run be replaced.
        SqlHelper.ExecuteNonQuery(String.Format("DROP DATABASE IF EXISTS {0}; CREATE DATABASE {0}", Base), Anterior.SystemConnectionString)
        ' Server and credentials come from the previous connection, and only the database name
        ' changes.
        Dim cs As String = New MySqlConnector.MySqlConnectionStringBuilder(Anterior.SystemConnectionString) With {.Database = Base}.ConnectionString
        Dim Carpeta As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        ' Walks up from the test binaries until a folder holds db/Script. If no ancestor has it,
        ' Parent becomes Nothing and the loop throws.
        Do Until File.Exists(Path.Combine(Carpeta.FullName, "db", Script))
            Carpeta = Carpeta.Parent
        Loop
        ' Multiline makes ^ and $ match each line, so every USE line is removed and all statements
        ' run in the new database.
        SqlHelper.ExecuteNonQuery(Regex.Replace(File.ReadAllText(Path.Combine(Carpeta.FullName, "db", Script)), "^USE .*$", "", RegexOptions.Multiline), cs)
        Return cs
    End Function
End Class
