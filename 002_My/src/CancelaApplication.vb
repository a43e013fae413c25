' Configures a Windows Forms application and, at startup, loads connection settings, checks the
' database and can sign a user in from command-line arguments. Main sets the text rendering
' default and passes the arguments to AppRuntime.AppInfo.Run. The Startup handler then fills
' shared [GLOBAL] state (culture, product name and version, CONFIG, gUsuario) before
' OnCreateMainForm supplies F_PPAL. When a third argument is given, an InvoiceMenuOptions action
' runs and the process ends without the main form.
Imports System.Globalization
Imports System.Reflection
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.BusinessLayer

Friend NotInheritable Class CancelaApplication
    Inherits Global.Microsoft.VisualBasic.ApplicationServices.WindowsFormsApplicationBase

    <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
    Public Sub New()
        MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
        Me.IsSingleInstance = False
        Me.EnableVisualStyles = True
        Me.SaveMySettingsOnExit = True
        ' The application exits when the main form closes, even if other forms remain open.
        Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
    End Sub

    <Global.System.Diagnostics.DebuggerHiddenAttribute(),
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced),
     Global.System.STAThreadAttribute()>
    Friend Shared Sub Main(ByVal args As String())
        Global.System.Windows.Forms.Application.SetCompatibleTextRenderingDefault(UseCompatibleTextRendering)
        AppRuntime.AppInfo.Run(args)
    End Sub

    Private Sub CancelaApplication_Startup(ByVal sender As Object, ByVal e As Global.Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
        Try
            ' Only the current thread's culture is set, so later formatting on this thread follows
            ' es-DO.
            Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("es-DO")
            [GLOBAL].SateliteProductName = UiResources.GetStringTwo()
            [GLOBAL].SateliteProductVersion = FileVersionInfo.GetVersionInfo(Assembly.GetExecutingAssembly.Location).FileVersion
            ' An existing CONFIG with a non-blank SystemConnectionString is kept, and the file is
            ' not read again.
            If [GLOBAL].CONFIG Is Nothing OrElse [GLOBAL].CONFIG.SystemConnectionString.Trim = String.Empty Then
                [GLOBAL].CONFIG = New CLS_Config99([GLOBAL].Resource.msg_titulo_msgbox)
                With [GLOBAL].CONFIG
                    .Read()
                    .CONN_STRING_SIST = .EstuderConnectionString
                    .CONN_STRING_PASS = .PassConnectionString
                    .CONN_STRING_BOOK = .SystemConnectionString
                    .CLAVE_SISTEMA = UiResources.GetStringTwo()
                End With
            End If
            ' A failed connection check ends the process after a message, so the code below can
            ' rely on a reachable database.
            If DataAccess.SqlHelper.VerifyDatabaseConnection([GLOBAL].CONFIG.SystemConnectionString) Then
                ' Command-line sign-in is used only when no user is set and at least one argument
                ' exists. The second argument is optional and becomes an empty string when absent.
                If ([GLOBAL].gUsuario Is Nothing OrElse [GLOBAL].gUsuario.Login.Trim = String.Empty) AndAlso e.CommandLine.Count > 0 Then
                    If Classes.CLS_USUARIO.ExistUsuario_(e.CommandLine(0), If(e.CommandLine.Count > 1, e.CommandLine(1), String.Empty)) Then
                        [GLOBAL].gUsuario = Classes.CLS_USUARIO.GetUsuaurioByLogin_(e.CommandLine(0))
                    Else
                        ' End stops the process at once, so neither Startup nor the main form
                        ' continues.
                        MessageBox.Show([GLOBAL].Resource.msg_usuario_incorrecto, [GLOBAL].Resource.msg_Info_de_Acceso, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End
                    End If
                    ' For the arguments "u1 p OPT a b", the option is "OPT" and the loop below
                    ' adds "a" and "b" as parameters.
                    If e.CommandLine.Count > 2 Then
                        Dim _option As New InvoiceMenuOptions(e.CommandLine(2))
                        If e.CommandLine.Count > 3 Then
                            For i As Integer = 3 To e.CommandLine.Count - 1
                                _option.ParameterList.Add(e.CommandLine(i))
                            Next
                        End If
                        _option.PerformOption()
                        End
                    End If
                End If
            Else
                MessageBox.Show([GLOBAL].Resource.msg_connection_fail, String.Empty, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End
            End If
        Catch ex As Exception
            ' Startup is cancelled after this message, so the main window does not open.
            MessageBox.Show(String.Format([GLOBAL].Resource.msg_data_error, ex.TargetSite.Name, ex.Message))
            e.Cancel = True
        End Try
    End Sub

    <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
    Protected Overrides Sub OnCreateMainForm()
        ' The main form is taken from AppRuntime.Forms rather than created here.
        Me.MainForm = AppRuntime.Forms.F_PPAL
    End Sub
End Class
