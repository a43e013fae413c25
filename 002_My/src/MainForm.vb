Imports LORVAVEX.MINETRA
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.eFacturas.WinForms

''' <summary>
''' Main ribbon window. Each menu handler either starts another instance of this program with the
''' current user's login or opens an InvoiceMenuOptions screen. Every handler uses bEnableEvents as
''' a guard, so a second event that arrives while one handler is still running is ignored.
''' </summary>
Public NotInheritable Class MainForm

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The flag is cleared here and restored in Finally, so events raised during loading are
        ' skipped and the flag is always back on, even if loading fails.
        If Me.bEnableEvents = True Then
            Me.bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Try
                Me.ProgramMessageBarStaticItem.Caption = Me.Name
            Catch exc As Exception
                MessageBox.Show(String.Format(My.Resources.CannotLoadProgramForm, exc.Message), My.Resources.ProgramConfigurationError, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Finally
                Me.SetProgramMessage(String.Empty)
                Me.Cursor = Cursors.Default
                Me.bEnableEvents = True
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Pauta de eventos para el ítem de menú que lanza la aplicación que hace las
    ''' operaciones administrativas en el sistema
    ''' </summary>
    ''' <param name="sender">Control que origina el evento</param>
    ''' <param name="e">Paraámetros del evento</param>
    Private Sub OpenAppButton_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles OpenAppButton.ItemClick
        ' A click that comes in while this handler is still running does nothing. Finally always
        ' turns the flag back on, whether or not the launch succeeded.
        If Me.bEnableEvents = True Then
            Me.bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            ' Created outside the Try so that both Catch and Finally can reach it to close the
            ' wait form.
            Dim MySplashScreenManager As New DevExpress.XtraSplashScreen.SplashScreenManager(Me, GetType(LORVAVEX.MINETRA.WinForms.WaitForm1), True, False)
            ' Process.Start returns as soon as the new instance of this program
            ' (My.Application.Info.AssemblyName) has started and does not wait for it. The wait
            ' form therefore only covers the launch. The login and password are passed through the
            ' StartProcess2Parameters format string, so its placeholders must match these two
            ' values.
            Try
                'Mensaje en la barra de estado acerca de la operación que se va a ejecutar.
                Me.SetProgramMessage(My.Resources.StartingAdminProcess)

                'Creación del banner en pantalla que indicará que se está cargando el programa
                MySplashScreenManager.ShowWaitForm()
                ' The caption and description apply to the wait form that ShowWaitForm just
                ' opened.
                MySplashScreenManager.SetWaitFormCaption(My.Resources.StartingAdminProcess)
                MySplashScreenManager.SetWaitFormDescription(My.Resources.PleaseWait)

                'Lanzar el proceso que va a ejecutar la operación administrativa
                System.Diagnostics.Process.Start(My.Application.Info.AssemblyName, String.Format(My.Resources.StartProcess2Parameters, [GLOBAL].gUsuario.Login, [GLOBAL].gUsuario.Password))
            Catch exc As Exception
                ' The wait form is closed before the message box so the warning is not hidden
                ' behind it. The visibility check lets Finally skip a second close.
                If MySplashScreenManager.IsSplashFormVisible Then MySplashScreenManager.CloseWaitForm()
                MessageBox.Show(String.Format(My.Resources.CannotLoadProgramForm, exc.Message), My.Resources.ProgramConfigurationError, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Finally
                ' This close covers the success path. On error, Catch has already closed the form
                ' and the check skips it.
                If MySplashScreenManager.IsSplashFormVisible Then MySplashScreenManager.CloseWaitForm()
                MySplashScreenManager.Dispose()
                Me.SetProgramMessage(String.Empty)
                Me.Cursor = Cursors.Default
                Me.bEnableEvents = True
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Pauta de eventos para el ítem de menú que lanza la aplicación que hace las
    ''' operaciones administrativas en el sistema
    ''' </summary>
    ''' <param name="sender">Control que origina el evento</param>
    ''' <param name="e">Paraámetros del evento</param>
    Private Sub OpenSecondAppButton_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles OpenSecondAppButton.ItemClick
        If Me.bEnableEvents = True Then
            Me.bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Dim MySplashScreenManager As New DevExpress.XtraSplashScreen.SplashScreenManager(Me, GetType(LORVAVEX.MINETRA.WinForms.WaitForm1), True, False)
            ' Same launch as the first handler, but it uses StartProcess3Parameters with a third
            ' argument of 0. The automatic cancellation handler passes 1 instead. The resource
            ' must have three placeholders for these values.
            Try
                'Mensaje en la barra de estado acerca de la operación que se va a ejecutar.
                Me.SetProgramMessage(My.Resources.StartingAdminProcess)

                'Creación del banner en pantalla que indicará que se está cargando el programa
                MySplashScreenManager.ShowWaitForm()
                MySplashScreenManager.SetWaitFormCaption(My.Resources.StartingAdminProcess)
                MySplashScreenManager.SetWaitFormDescription(My.Resources.PleaseWait)

                'Lanzar el proceso que va a ejecutar la operación administrativa
                System.Diagnostics.Process.Start(My.Application.Info.AssemblyName, String.Format(My.Resources.StartProcess3Parameters, [GLOBAL].gUsuario.Login, [GLOBAL].gUsuario.Password, 0))
            Catch exc As Exception
                If MySplashScreenManager.IsSplashFormVisible Then MySplashScreenManager.CloseWaitForm()
                MessageBox.Show(String.Format(My.Resources.CannotLoadProgramForm, exc.Message), My.Resources.ProgramConfigurationError, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Finally
                If MySplashScreenManager.IsSplashFormVisible Then MySplashScreenManager.CloseWaitForm()
                Me.SetProgramMessage(String.Empty)
                Me.Cursor = Cursors.Default
                Me.bEnableEvents = True
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Pauta de eventos para el ítem de menú que lanza la aplicación que hace las
    ''' operaciones administrativas en el sistema
    ''' </summary>
    ''' <param name="sender">Control que origina el evento</param>
    ''' <param name="e">Paraámetros del evento</param>
    Private Sub ThirdAppButton_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles ThirdAppButton.ItemClick
        If Me.bEnableEvents = True Then
            Me.bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Dim MySplashScreenManager As New DevExpress.XtraSplashScreen.SplashScreenManager(Me, GetType(LORVAVEX.MINETRA.WinForms.WaitForm1), True, False)
            ' Differs from the previous handler only in the third launch argument, which is 1
            ' instead of 0.
            Try
                'Mensaje en la barra de estado acerca de la operación que se va a ejecutar.
                Me.SetProgramMessage(My.Resources.StartingAdminProcess)

                'Creación del banner en pantalla que indicará que se está cargando el programa
                MySplashScreenManager.ShowWaitForm()
                MySplashScreenManager.SetWaitFormCaption(My.Resources.StartingAdminProcess)
                MySplashScreenManager.SetWaitFormDescription(My.Resources.PleaseWait)

                'Lanzar el proceso que va a ejecutar la operación administrativa
                System.Diagnostics.Process.Start(My.Application.Info.AssemblyName, String.Format(My.Resources.StartProcess3Parameters, [GLOBAL].gUsuario.Login, [GLOBAL].gUsuario.Password, 1))
            Catch exc As Exception
                If MySplashScreenManager.IsSplashFormVisible Then MySplashScreenManager.CloseWaitForm()
                MessageBox.Show(String.Format(My.Resources.CannotLoadProgramForm, exc.Message), My.Resources.ProgramConfigurationError, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Finally
                If MySplashScreenManager.IsSplashFormVisible Then MySplashScreenManager.CloseWaitForm()
                Me.SetProgramMessage(String.Empty)
                Me.Cursor = Cursors.Default
                Me.bEnableEvents = True
            End Try
        End If
    End Sub

    Private Sub OpenOptionButton_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles OpenOptionButton.ItemClick
        If Me.bEnableEvents = True Then
            Me.bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Dim MySplashScreenManager As New DevExpress.XtraSplashScreen.SplashScreenManager(Me, GetType(LORVAVEX.MINETRA.WinForms.WaitForm1), True, False)
            Try
                'Mensaje en la barra de estado acerca de la operación que se va a ejecutar.
                Me.SetProgramMessage(My.Resources.StartingAdminProcess)

                'Creación del banner en pantalla que indicará que se está cargando el programa
                MySplashScreenManager.ShowWaitForm()
                MySplashScreenManager.SetWaitFormCaption(My.Resources.StartingAdminProcess)
                MySplashScreenManager.SetWaitFormDescription(My.Resources.PleaseWait)

                ' The constructor argument chooses which option screen runs. The other handlers
                ' pass "Diario" and "Generales"; this one passes an empty string.
                Dim frm As New InvoiceMenuOptions("")
                ' The wait form is closed before PerformOption so it does not stay in front of
                ' whatever the option screen shows.
                If MySplashScreenManager.IsSplashFormVisible Then MySplashScreenManager.CloseWaitForm()
                frm.PerformOption()
            Catch exc As Exception
                If MySplashScreenManager.IsSplashFormVisible Then MySplashScreenManager.CloseWaitForm()
                MessageBox.Show(String.Format(My.Resources.CannotLoadProgramForm, exc.Message), My.Resources.ProgramConfigurationError, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Finally
                If MySplashScreenManager.IsSplashFormVisible Then MySplashScreenManager.CloseWaitForm()
                Me.SetProgramMessage(String.Empty)
                Me.Cursor = Cursors.Default
                Me.bEnableEvents = True
            End Try
        End If
    End Sub

    Private Sub RunOptionButton_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles RunOptionButton.ItemClick
        If Me.bEnableEvents = True Then
            Me.bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            ' Unlike the other handlers, this one shows no wait form. Only the status message and
            ' the wait cursor indicate that work is in progress.
            Try
                'Mensaje en la barra de estado acerca de la operación que se va a ejecutar.
                Me.SetProgramMessage(My.Resources.StartingAdminProcess)

                Dim frm As New InvoiceMenuOptions("Diario")
                frm.PerformOption()
            Catch exc As Exception
                MessageBox.Show(String.Format(My.Resources.CannotLoadProgramForm, exc.Message), My.Resources.ProgramConfigurationError, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Finally
                Me.SetProgramMessage(String.Empty)
                Me.Cursor = Cursors.Default
                Me.bEnableEvents = True
            End Try
        End If
    End Sub

    Private Sub OpenSettingsButton_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles OpenSettingsButton.ItemClick
        If Me.bEnableEvents = True Then
            Me.bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Dim MySplashScreenManager As New DevExpress.XtraSplashScreen.SplashScreenManager(Me, GetType(LORVAVEX.MINETRA.WinForms.WaitForm1), True, False)
            Try
                'Mensaje en la barra de estado acerca de la operación que se va a ejecutar.
                Me.SetProgramMessage(My.Resources.StartingAdminProcess)

                'Creación del banner en pantalla que indicará que se está cargando el programa
                MySplashScreenManager.ShowWaitForm()
                MySplashScreenManager.SetWaitFormCaption(My.Resources.StartingAdminProcess)
                MySplashScreenManager.SetWaitFormDescription(My.Resources.PleaseWait)

                Dim frm As New InvoiceMenuOptions("Generales")
                ' Closed before PerformOption for the same reason as in the option handler above.
                ' The later checks in Catch and Finally then find it already closed.
                If MySplashScreenManager.IsSplashFormVisible Then MySplashScreenManager.CloseWaitForm()
                frm.PerformOption()
            Catch exc As Exception
                If MySplashScreenManager.IsSplashFormVisible Then MySplashScreenManager.CloseWaitForm()
                MessageBox.Show(String.Format(My.Resources.CannotLoadProgramForm, exc.Message), My.Resources.ProgramConfigurationError, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Finally
                If MySplashScreenManager.IsSplashFormVisible Then MySplashScreenManager.CloseWaitForm()
                Me.SetProgramMessage(String.Empty)
                Me.Cursor = Cursors.Default
                Me.bEnableEvents = True
            End Try
        End If

    End Sub
End Class
