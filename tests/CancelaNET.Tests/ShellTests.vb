Imports System.Collections.ObjectModel
Imports System.Diagnostics
Imports System.IO
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.ApplicationServices
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.BusinessLayer
Imports LORVAVEX.PROCNASA.DataAccess

''' <summary>
''' El arranque de CancelaNet (CancelaApplication, MainForm, InvoiceMenuOptions) como lo usa un usuario. Las
''' instalaciones van a bases de prueba propias, hechas de nuevo en cada prueba.
''' </summary>
Public Class ShellTests
    Implements IDisposable
    Private ReadOnly Anterior As CLS_Config99
    Private ReadOnly Raiz As DirectoryInfo
    ''' <summary>Carpeta temporal y sufijo de las bases de esta corrida, para no cruzarse con otra.</summary>
    Private ReadOnly Temporal As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "shell_" & Process.GetCurrentProcess().Id)).FullName
    Private ReadOnly Ebook As String = "shell_ebook_" & Process.GetCurrentProcess().Id, Estuder As String = "shell_estuder_" & Process.GetCurrentProcess().Id

    Public Sub New()
        Configuracion.Cargar()
        Anterior = [GLOBAL].CONFIG
        Raiz = New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Do Until Directory.Exists(Path.Combine(Raiz.FullName, "db"))
            Raiz = Raiz.Parent
        Loop
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        [GLOBAL].CONFIG = Anterior
        SqlHelper.ExecuteNonQuery(String.Format("DROP DATABASE IF EXISTS {0}; DROP DATABASE IF EXISTS {1}", Ebook, Estuder), Anterior.SystemConnectionString)
        Directory.Delete(Temporal, True)
    End Sub

    ''' <summary>(1) Lee la configuración, revisa la base, abre la ventana principal; sus tres botones vuelven a abrir el programa con el usuario en la pantalla de cancelación que nombran.</summary>
    <Fact>
    Public Sub Inicio_LeeConfiguracionAbreVentanaYRelanzaConElUsuario()
        [GLOBAL].CONFIG = Nothing
        Iniciar()
        Assert.Equal("-1043493251", [GLOBAL].CONFIG.CLAVE_SISTEMA)
        Assert.True(SqlHelper.VerifyDatabaseConnection([GLOBAL].CONFIG.SystemConnectionString))
        [GLOBAL].gUsuario = Classes.CLS_USUARIO.GetUsuaurioByLogin_("ADMIN")
        ' El programa se vuelve a abrir por el nombre de su ensamble: aquí un guion con ese nombre anota sus argumentos.
        Dim Carpeta As String = Directory.CreateDirectory(Path.Combine(Temporal, "relanza")).FullName
        Dim Anotados As String = Path.Combine(Carpeta, "args.txt")
        Dim Guion As String = Path.Combine(Carpeta, GetType(MainForm).Assembly.GetName().Name)
        File.WriteAllText(Guion, String.Format("#!/bin/sh{0}echo ""$*"" >> ""{1}""{0}", vbLf, Anotados))
        Process.Start("chmod", "+x """ & Guion & """").WaitForExit()
        File.Delete(Anotados)
        Dim Actual As String = Environment.CurrentDirectory
        Using frm As MainForm = AppRuntime.Forms.F_PPAL
            frm.Show()
            Assert.Equal("Archivos|Seguridad|Contabilidad|Cuentas por Pagar", String.Join("|", frm.RibbonControl.Pages.Cast(Of DevExpress.XtraBars.Ribbon.RibbonPage).Select(Function(p) p.Text)))
            Environment.CurrentDirectory = Carpeta
            Try
                For Each Boton As DevExpress.XtraBars.BarItem In {frm.OpenAppButton, frm.OpenSecondAppButton, frm.ThirdAppButton}
                    Dim Lineas As Integer = If(File.Exists(Anotados), File.ReadAllLines(Anotados).Length, 0)
                    Assert.Empty(Mensajes(AddressOf Boton.PerformClick))
                    For i As Integer = 1 To 100
                        If File.Exists(Anotados) AndAlso File.ReadAllLines(Anotados).Length > Lineas Then Exit For
                        Threading.Thread.Sleep(100)
                    Next
                Next
            Finally
                Environment.CurrentDirectory = Actual
            End Try
        End Using
        Assert.Equal({"ADMIN ADMIN -1043518358", "ADMIN ADMIN OPCIONCN089 0", "ADMIN ADMIN OPCIONCN089 1"}, File.ReadAllLines(Anotados))
    End Sub

    ''' <summary>(2) Con clave y contraseña buenas sigue con el usuario; una opción desconocida lo dice.</summary>
    <Fact>
    Public Sub InicioDeSesion_UsuarioBuenoSigueYOpcionDesconocidaSeAvisa()
        [GLOBAL].gUsuario = Nothing
        Iniciar("ADMIN", "ADMIN")
        Assert.Equal("ADM", [GLOBAL].gUsuario.Iniciales)
        Assert.Equal({"Información|La opción 'OPCIONXYZ' no está definida."}, Mensajes(AddressOf New InvoiceMenuOptions(" opcionXyz ").PerformOption))
    End Sub

    ''' <summary>(3) OPCIONCN085 instala con la ventana de avance; OPCIONCN086 sin ventana, con el avance por la tubería.</summary>
    <Fact>
    Public Sub Instalacion_ConVentanaYSinVentanaPorLaTuberia()
        UsarBasesNuevas()
        Dim Vistas As New List(Of String)
        Assert.Equal("Información|Proceso terminado correctamente.", Mensajes(AddressOf New InvoiceMenuOptions("OPCIONCN085").PerformOption, Vistas).Last)
        Assert.Contains("xFrmProgress:11", Vistas)
        Assert.Equal(13, Sistema("SELECT COUNT(*) FROM MAESTRA"))

        ' OPCIONCN086 en otro proceso, con su Config99.xml apuntando a las bases de prueba y el lanzador escuchando.
        UsarBasesNuevas()
        Dim Carpeta As String = Directory.CreateDirectory(Path.Combine(Temporal, "cn086")).FullName
        For Each Archivo As String In Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory).Where(Function(a) a.EndsWith(".dll") OrElse a.EndsWith(".exe"))
            File.Copy(Archivo, Path.Combine(Carpeta, Path.GetFileName(Archivo)), True)
        Next
        File.WriteAllText(Path.Combine(Carpeta, "Config99.xml"), File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Config99.xml")).Replace(">eBook<", ">" & Ebook & "<").Replace(">Estuder<", ">" & Estuder & "<"))
        Dim Bitacora As String = Path.Combine(Carpeta, "tuberia.log")
        File.Delete(Bitacora)
        ' La tubería es un socket en la carpeta temporal (TMPDIR) del lanzador y del programa: la de esta corrida.
        Dim Tuberia As String = Path.Combine(Temporal, "CoreFxPipe_cancelanetProc")
        Dim Lanzar = Function(Programa As String, Argumentos As String) As Process
                         Dim Inicio As New ProcessStartInfo(Programa, Argumentos) With {.UseShellExecute = False}
                         Inicio.EnvironmentVariables("TMPDIR") = Temporal
                         Return Process.Start(Inicio)
                     End Function
        Using Lanzador As Process = Lanzar("python3", String.Format("""{0}"" ""{1}"" --once", Path.Combine(Raiz.FullName, "stubs", "launcher", "launcher.py"), Bitacora))
            For i As Integer = 1 To 100
                If File.Exists(Tuberia) Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Using Programa As Process = Lanzar("mono", String.Format("""{0}"" ADMIN ADMIN OPCIONCN086", Path.Combine(Carpeta, "CancelaNet.exe")))
                Assert.True(Programa.WaitForExit(120000))
                Assert.Equal(0, Programa.ExitCode)
            End Using
            Assert.True(Lanzador.WaitForExit(10000))
        End Using
        Dim Avance As String() = File.ReadAllLines(Bitacora)
        Assert.Equal("ProgressPercent:0", Avance.First)
        Assert.Equal("ProgressPercent:100", Avance.Last)
        Assert.All(Avance, Sub(l) Assert.Matches("^ProgressPercent:\d+$", l))
        Assert.Equal(13, Sistema("SELECT COUNT(*) FROM MAESTRA"))
    End Sub

    ''' <summary>(11) Una opción que corre una sola vez por proyecto y ventana avisa cuando la ventana ya está abierta.</summary>
    <Fact>
    Public Sub UnaSolaInstancia_SegundaVezAvisa()
        Dim Nombre As String = String.Format("Global\MINETRA_LORVAVEX_{0}_{1}_{2}", [GLOBAL].CONFIG.ProjectCode, Process.GetCurrentProcess().ProcessName, "CancelacionDetailForm")
        Using Primera As New CLS_Mutex(True, Nombre, False)
            Dim Opcion As New InvoiceMenuOptions("OPCIONCN088")
            Opcion.ParameterList.Add("0")
            Dim Textos As List(Of String) = Mensajes(AddressOf Opcion.PerformOption)
            Assert.Single(Textos)
            Assert.StartsWith("MINETRA[LORVAVEX]|Ya existe una instancia ejecutándose de CancelacionDetailForm.", Textos(0))
        End Using
    End Sub

    ''' <summary>
    ''' Corre el inicio de la aplicación (el manejador de Startup) con esos argumentos de línea de comandos; deja
    ''' la cultura del hilo como estaba.
    ''' </summary>
    Private Shared Sub Iniciar(ByVal ParamArray Argumentos() As String)
        Dim Cultura As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        GetType(CancelaApplication).GetMethod("CancelaApplication_Startup", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(AppRuntime.AppInfo, {AppRuntime.AppInfo, New StartupEventArgs(New ReadOnlyCollection(Of String)(Argumentos))})
        Threading.Thread.CurrentThread.CurrentCulture = Cultura
    End Sub

    ''' <summary>
    ''' Corre la acción contestando "Sí" a cada mensaje que muestre; regresa cada mensaje como "título|texto". Cada
    ''' otra ventana que abra la anota en Vistas como "tipo:renglones de sus tablas" y la cierra.
    ''' </summary>
    Private Shared Function Mensajes(ByVal Accion As Action, Optional ByVal Vistas As List(Of String) = Nothing) As List(Of String)
        Dim Textos As New List(Of String)
        Dim Vistos As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form))
        Using Reloj As New Timer With {.Interval = 100}
            AddHandler Reloj.Tick, Sub()
                                       For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                           If Not Vistos.Add(f) Then Continue For
                                           If f.GetType().Name = "MessageBoxForm" Then
                                               Textos.Add(f.Text & "|" & CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                               f.DialogResult = DialogResult.Yes
                                           Else
                                               If Vistas IsNot Nothing Then Vistas.Add(f.GetType().Name & ":" & f.Controls.OfType(Of DataGridView).Sum(Function(g) g.Rows.Count))
                                               f.Close()
                                           End If
                                       Next
                                   End Sub
            Reloj.Start()
            Accion()
        End Using
        Return Textos
    End Function

    ''' <summary>
    ''' Hace de nuevo las bases de esta corrida con las tablas de db/ (sin su USE) y deja la configuración en ellas.
    ''' </summary>
    Private Sub UsarBasesNuevas()
        Dim Base = Function(Nombre As String, Scripts() As String) As String
                       SqlHelper.ExecuteNonQuery(String.Format("DROP DATABASE IF EXISTS {0}; CREATE DATABASE {0}", Nombre), Anterior.SystemConnectionString)
                       Dim cs As String = New MySqlConnector.MySqlConnectionStringBuilder(Anterior.SystemConnectionString) With {.Database = Nombre}.ConnectionString
                       For Each Script As String In Scripts
                           SqlHelper.ExecuteNonQuery(Regex.Replace(File.ReadAllText(Path.Combine(Raiz.FullName, "db", Script)), "^USE .*$", "", RegexOptions.Multiline), cs)
                       Next
                       Return cs
                   End Function
        [GLOBAL].CONFIG = New CLS_Config99("Pruebas") With {.SystemConnectionString = Base(Ebook, {"10_ebook.sql"}), .EstuderConnectionString = Base(Estuder, {"20_estuder.sql", "40_usuarios.sql"})}
    End Sub

    Private Shared Function Sistema(ByVal Sql As String) As Integer
        Return CInt(SqlHelper.ExecuteScalar(Sql, [GLOBAL].CONFIG.SystemConnectionString))
    End Function
End Class
