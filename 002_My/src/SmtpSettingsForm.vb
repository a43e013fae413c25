' Edits SMTP sender settings held in a CLS_EmailSenderInfo that the caller supplies through
' SetSenderInfo before the form loads. On load the stored values are copied into the editor
' controls. Save validates them, assigns them back to the held sender info, sets DialogResult to
' OK and closes. Send test validates and mails a test message straight from the control values
' without storing anything. Both buttons share the bEnableEvents flag to block reentry, show a
' wait form around the slow step, and the caller reads the result back through GetSenderInfo.
Imports DevExpress.XtraBars
Imports DevExpress.XtraSplashScreen
Imports LORVAVEX.MINETRA.WinForms
Imports LORVAVEX.PROCNASA.BusinessLayer
Imports LORVAVEX.PROCNASA.EntityObjects
Imports LORVAVEX.PROCNASA.GLOBAL

Public NotInheritable Class SmtpSettingsForm
    Inherits eBookGeneralRibbonForm
    ''' <summary>
    ''' Returns whatever was last passed to SetSenderInfo, or Nothing if it was never called.
    ''' </summary>
    Public Function GetSenderInfo() As CLS_EmailSenderInfo
        Return _TempEmailSenderConfiguration
    End Function
    ''' <summary>
    ''' LoadSettings reads from this field and SaveSettings writes to it, so SetSenderInfo has to be
    ''' called before the form is shown.
    ''' </summary>
    Private _TempEmailSenderConfiguration As CLS_EmailSenderInfo
    Public Sub SetSenderInfo(ByVal valor As CLS_EmailSenderInfo)
        _TempEmailSenderConfiguration = valor
    End Sub
    ''' <summary>
    ''' Constructor de la ventana.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub

    ''' <summary>
    ''' Evento que se desencadena al cargar la ventana.
    ''' </summary>
    ''' <param name="sender">Procedencia del evento</param>
    ''' <param name="e">Argumentos relacionados con el evento</param>
    ''' <remarks></remarks>
    Private Sub eEConfigureEmailSender_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Shows the form's own Name in the status bar item.
            FormNameBarStaticItem.Caption = Name
            ' If no sender info was set, LoadSettings throws a wrapped error that is reported
            ' here, and the form still opens with empty fields.
            LoadSettings()
        Catch ex As Exception
            MessageBox.Show(String.Format("Ocurrió un error mientras se trataba de crear la ventana" & vbCrLf & ";Detalles:" & vbCrLf & "{0}", ex.Message), MsgAviso, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Evento que se desencadena cuando se hace clic en el botón SaveButtonItem
    ''' </summary>
    ''' <param name="sender">Procedencia del evento</param>
    ''' <param name="e">Argumentos relacionados con el evento</param>
    ''' <remarks></remarks>
    Private Sub SaveButtonItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles SaveButtonItem.ItemClick
        ' bEnableEvents works as a reentrancy guard, so a second click while a save is in progress
        ' is ignored until the Finally block resets it.
        If Not bEnableEvents Then Exit Sub
        bEnableEvents = False
        Cursor = Cursors.WaitCursor
        ' Created before the Try so that the Finally block can close and dispose it on every path.
        Dim splashMgr As New SplashScreenManager(Me, GetType(WaitForm1), True, False)
        Try
            ' ValidateInputs shows its own message and focuses the bad field, so a False result
            ' just leaves the form open with nothing saved.
            If ValidateInputs() Then
                splashMgr.ShowWaitForm()
                splashMgr.SetWaitFormCaption("Espere por favor")
                splashMgr.SetWaitFormDescription(SaveDataProgramMessage)
                SetProgramMessage(SaveDataProgramMessage)
                SaveSettings()
                MessageBox.Show("Configuración de correo guardada con éxito", MsgAviso, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Setting DialogResult before Close lets a caller using ShowDialog tell a save
                ' from a cancel, and the Finally block still runs after Close.
                DialogResult = DialogResult.OK
                Me.Close()
            End If
        Catch ex As Exception
            ' The wait form is closed before the message box so that it does not sit over the
            ' error dialog.
            If splashMgr.IsSplashFormVisible Then splashMgr.CloseWaitForm()
            MessageBox.Show(String.Format("Ocurrió un error mientras se trataba de guardar la configuración del sistema." & vbCrLf & ";Detalles:" & vbCrLf & "{0}", ex.Message), MsgAviso, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Finally
            ' Runs on success, failure and validation failure alike, restoring the cursor, the
            ' status message and the event flag.
            If splashMgr.IsSplashFormVisible Then splashMgr.CloseWaitForm()
            splashMgr.Dispose()
            SetProgramMessage(String.Empty)
            Cursor = Cursors.Default
            bEnableEvents = True
        End Try
    End Sub

    ''' <summary>
    ''' Evento que se desencadena cuando se hace clic en el botón SendTestButton
    ''' </summary>
    ''' <param name="sender">Procedencia del evento</param>
    ''' <param name="e">Argumentos relacionados con el evento</param>
    ''' <remarks></remarks>
    Private Sub SendTestButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SendTestButton.Click
        If bEnableEvents Then
            bEnableEvents = False
            Cursor = Cursors.WaitCursor
            ' The test path uses a separate wait form that is shown only after addresses have been
            ' entered.
            Dim splashMgr As New SplashScreenManager(Me, GetType(WaitForm1), False, False)
            Try
                If ValidateInputs() Then
                    SetProgramMessage("Capture la dirección de correo del destinatario")
                    ' InputBox returns an empty string when the user cancels, which the next check
                    ' treats the same as no input.
                    Dim EmailAddresses As String = InputBox("Capture direcciones válidas de correo(sepáralas con una ',')", "Servidor SMTP", String.Empty)
                    If Not String.IsNullOrWhiteSpace(EmailAddresses) Then
                        Dim goodAddresses As New List(Of String)
                        Dim splitted As String() = EmailAddresses.Split(New String() {","}, StringSplitOptions.RemoveEmptyEntries)
                        For indxLoop As Integer = 0 To splitted.Length - 1
                            Dim address As String = splitted(indxLoop)
                            If Not String.IsNullOrWhiteSpace(address) Then
                                If CLS_Email.IsValidEmailAddress(address) Then
                                    goodAddresses.Add(address)
                                End If
                            End If
                        Next
                        ' Only addresses accepted by IsValidEmailAddress are counted, so input
                        ' made only of invalid addresses ends here without sending.
                        If goodAddresses.Count <= 0 Then
                            MessageBox.Show("No capturó ninguna dirección de correo válida", MsgAviso, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            splashMgr.ShowWaitForm()
                            splashMgr.SetWaitFormCaption("Espere por favor")
                            splashMgr.SetWaitFormDescription("Capture la dirección de correo del destinatario")
                            ' The trimmed login is passed both as the SMTP login and as the sender
                            ' address, and the port is converted with CInt from the raw control
                            ' text, so the test uses the on-screen values even if they were never
                            ' saved.
                            CLS_Email.SendEmailMessage(ServerEdit.Text.Trim(), CInt(PortEdit.Text.Trim()), LoginEdit.Text.Trim(), PasswordEdit.Text, LoginEdit.Text.Trim(), "Email de prueba", goodAddresses, "Mensaje de prueba", "", False, False, Nothing, SslCheckEdit.Checked)
                            If splashMgr.IsSplashFormVisible Then splashMgr.CloseWaitForm()
                            MessageBox.Show("Se envió con éxito el mail de prueba, a la dirección de correo del destinatario.", MsgAviso, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    End If

                End If
            Catch ex As Exception
                If splashMgr.IsSplashFormVisible Then splashMgr.CloseWaitForm()
                MessageBox.Show(String.Format("Ocurrió un error mientras se trataba de enviar el correo de prueba;Detalles:" & vbCrLf & "{0}", ex.Message), MsgAviso, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                If splashMgr.IsSplashFormVisible Then splashMgr.CloseWaitForm()
                splashMgr.Dispose()
                SetProgramMessage(String.Empty)
                Cursor = Cursors.Default
                bEnableEvents = True
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Leer la configuración del servidor SMTP
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub LoadSettings()
        Try
            Dim temp As CLS_EmailSenderInfo = GetSenderInfo()
            ServerEdit.Text = temp.SmtpServer
            ' Converts the numeric port to text for the edit control; SaveSettings converts it
            ' back with CInt.
            PortEdit.Text = CStr(temp.SmtpPort)
            LoginEdit.Text = temp.SmtpLogin
            PasswordEdit.Text = temp.SmtpPassword
            SslCheckEdit.Checked = temp.EnableSSL
            temp = Nothing
        Catch ex As Exception
            ' Any failure, including a missing sender info, is rethrown with a Spanish prefix and
            ' handled by the Load event.
            Throw New Exception(String.Format("Ocurrió un error mientras se trataba de obtener la configuración del servidor;Detalles:" & vbCrLf & "{0}", ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Guardar la configuración del servidor smtp.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SaveSettings()
        Try
            Dim temp As CLS_EmailSenderInfo = GetSenderInfo()
            temp.SmtpServer = ServerEdit.Text
            ' Relies on ValidateInputs having already rejected empty or out-of-range port text;
            ' text CInt cannot convert would throw here and be wrapped below.
            temp.SmtpPort = CInt(PortEdit.Text)
            temp.SmtpLogin = LoginEdit.Text
            temp.SmtpPassword = PasswordEdit.Text
            temp.EnableSSL = SslCheckEdit.Checked
        Catch ex As Exception
            Throw New Exception(String.Format("Ocurrió un error mientras se trataba de guardar la configuración de Email:" & vbCrLf & "{0}", ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Validación que se llama al guardar o enviar por email la configuración
    ''' </summary>
    ''' <returns>Booleano que indica si los datos son válidos.</returns>
    ''' <remarks></remarks>
    Public Function ValidateInputs() As Boolean
        Try
            ' Checks run in a fixed order and stop at the first failure, so the user is shown only
            ' one problem at a time.
            If String.IsNullOrWhiteSpace(ServerEdit.Text) Then
                ServerEdit.Focus()
                MessageBox.Show("Necesita capturar el servidor de correo", MsgAviso, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            If String.IsNullOrWhiteSpace(PortEdit.Text) Then
                PortEdit.Focus()
                MessageBox.Show("Necesita capturar el puerto de conexión del servidor de correo", MsgAviso, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            ' The port must lie between 0 and 65535, so "70000" is rejected here; text CDbl cannot
            ' parse throws and is wrapped in the Catch below instead of returning False.
            If CDbl(PortEdit.Text) < 0R OrElse CDbl(PortEdit.Text) > CDbl(UInt16.MaxValue) Then
                PortEdit.Focus()
                MessageBox.Show("El puerto de conexión del servidor de correo no es válido", MsgAviso, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            If String.IsNullOrWhiteSpace(LoginEdit.Text) Then
                LoginEdit.Focus()
                MessageBox.Show("Necesita capturar el login del servidor de correo", MsgAviso, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' The login must itself be a valid email address, because the test send also uses it
            ' as the sender.
            If Not CLS_Email.IsValidEmailAddress(LoginEdit.Text) Then
                LoginEdit.Focus()
                MessageBox.Show("La dirección de correo no es válida", MsgAviso, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            ' Under the "SITE LICENSE" serial this check is skipped, but the next check requires a
            ' password either way.
            If CONFIG.LicenseSerial <> "SITE LICENSE" AndAlso String.IsNullOrWhiteSpace(PasswordEdit.Text) Then
                PasswordEdit.Focus()
                MessageBox.Show("Necesita capturar el password del servidor de correo", MsgAviso, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            If String.IsNullOrWhiteSpace(PasswordEdit.Text) Then
                PasswordEdit.Focus()
                MessageBox.Show("Necesita capturar el password del servidor de correo", MsgAviso, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            If String.IsNullOrWhiteSpace(ServerEdit.Text) Then
                ServerEdit.Focus()
                MessageBox.Show("Necesita capturar el servidor de correo", MsgAviso, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            Return True
        Catch ex As Exception
            ' Validation errors are rethrown with context so that the button handlers can show
            ' them in their own message box.
            Throw New Exception(String.Format("Ocurrió un error mientras se trataba de validar la configuración de correo" & vbCrLf & ";Detalles:" & vbCrLf & "{0}", ex.Message))
        End Try
    End Function
End Class
