' Edits the cancellation service settings: it loads a CLS_CancelacionConfig_Info from a file whose
' name is built from _configFilePath, shows it in the form's controls and writes it back to the
' same file on save. The config object in _configInfo is the shared state. LoadControls copies it
' into the editors and binds its DailyHours and ProjectsConfig lists to the two grids, so hour and
' project edits change those lists directly. SaveControls copies the other editor values back only
' when the user saves. Project entry is a two-state panel switched by EnableProjectInputs and
' DisableProjectInputs, and several handlers do nothing while bEnableEvents is False. SMTP
' settings are edited in a separate SmtpSettingsForm, and the password is stored encrypted in the
' config.
Imports DevExpress.XtraEditors
Imports DevExpress.Utils
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports System.Text.RegularExpressions

Imports LORVAVEX.MINETRA.EntityObjects
Imports LORVAVEX.MINETRA.BusinessLayer
Imports LORVAVEX.MINETRA.WinForms
Imports DevExpress.XtraBars

Imports LORVAVEX.PROCNASA.EntityObjects
Imports LORVAVEX.PROCNASA.BusinessLayer

Imports LORVAVEX.MINETRA.Satelites.CancelaNET.EntityObjects
Imports LORVAVEX.MINETRA.Satelites.CancelaNET.BusinessLayer

Partial Public Class CancelationConfigForm
    Inherits eBookGeneralRibbonForm

#Region "Declaraciones"

    Friend WithEvents ComboSection As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents DataSourceItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents MinutesLabel As System.Windows.Forms.Label
    Friend WithEvents HoursLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' SpinRejectPrevious, ComboRejectType and SpinRejectAfterHours are filled by LoadControls and
    ''' read back by SaveControls; the matching ...Item fields are their layout cells.
    ''' </summary>
    Friend WithEvents SpinRejectAfterHours As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents SpinRejectPrevious As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents SeparatorMain As DevExpress.XtraLayout.SimpleSeparator
    Friend WithEvents RejectPreviousItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents RejectAfterHoursItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents HoursLabelItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents MinutesLabelItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ComboRejectType As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents ComboRejectTypeItem As DevExpress.XtraLayout.LayoutControlItem

    ''' <summary>
    ''' Every handler reads the config through this accessor, so whatever object SetConfig last
    ''' stored is the one that is edited, bound and saved.
    ''' </summary>
    Public Function GetConfig() As CLS_CancelacionConfig_Info
        Return _configInfo
    End Function

    ''' <summary>
    ''' Replacing the object here does not rebind the grids; LoadControls must run again for the
    ''' controls to show the new object.
    ''' </summary>
    Public Sub SetConfig(value As CLS_CancelacionConfig_Info)
        _configInfo = value
    End Sub

#End Region

    Private Sub OnFormLoad(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            FormNameBarStaticItem.Caption = Me.Name

            ' The hour picker starts at the current time, so pressing Add without changing it adds
            ' the present hour and minute.
            HourTimeEdit.EditValue = Now

            ' A new empty config is created first so that LoadOrSaveFromFile has an instance to be
            ' called on when no config was passed in before the form loaded.
            If GetConfig() Is Nothing Then
                SetConfig(New CLS_CancelacionConfig_Info())
            End If

            ' The object returned here replaces the current config, and all later reads and writes
            ' go to it. The file is the one the business layer reads (CLS_Cancelacion_BAL.LoadXMLConfig)
            ' and must match the one used in OnSaveItemClick.
            SetConfig(GetConfig().LoadOrSaveFromFile(String.Format("CancelaNET_{0}.xpacet", _configFilePath)))

            ' LoadControls must run after the file is read, because it binds the grids to the
            ' lists of the object that SetConfig has just stored.
            LoadControls()

            LoadProjectLookup()

            ' Panel2 holds the RFC and ProjectId inputs. It stays collapsed until OnNewProjectClick
            ' calls EnableProjectInputs.
            ProjectsSplitter.CollapsePanel = DevExpress.XtraEditors.SplitCollapsePanel.Panel2
            ProjectsSplitter.Collapsed = True

            DisableProjectInputs()

        Catch ex As Exception
            ' Any load failure, including the wrapped exceptions from LoadControls, only shows a
            ' message; the form stays open with whatever had been loaded up to that point.
            MessageBox.Show(String.Format("Error: {0}", ex.Message), msgTitulo, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub OnSaveItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles SaveButton.ItemClick
        Try
            ' ValidateForm shows its own message and returns False on a bad admin email, so
            ' nothing is copied or written in that case.
            If ValidateForm() Then
                ' SaveControls must run before SaveToFile; without it the file gets only the grid
                ' edits and the email settings, not the spin, check and combo values.
                SaveControls()
                GetConfig().SaveToFile(String.Format("CancelaNET_{0}.xpacet", _configFilePath))
                MessageBox.Show("Se guardó la configuración satisfactoriamente", msgTitulo, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' The form closes only after a successful write; if SaveToFile throws, the catch
                ' below keeps it open so the user can retry.
                Me.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("No fué posible guardar la configuración. Error: {0}", ex.Message))
        End Try
    End Sub

    Private Sub OnAddHourClick(sender As Object, e As EventArgs) Handles AddHourButton.Click
        Try
            ' Duplicates are found by comparing short time strings, so only hour and minute count:
            ' a stored 09:30:45 on any date matches a picked 09:30.
            For Each item As CancelacionConfigDailyHours In GetConfig().DailyHours
                item.Hour.ToShortTimeString()
                If item.Hour.ToShortTimeString() = HourTimeEdit.Time.ToShortTimeString() Then
                    MessageBox.Show("La hora capturada ya existe en el listado", msgTitulo, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
            Next

            ' The grid's data source is the config's DailyHours list (bound in LoadControls), so
            ' adding to it changes the config directly; converting back from the short time string
            ' drops the seconds and the date part.
            TryCast(DailyHoursGrid.DataSource, List(Of CancelacionConfigDailyHours)).Add(New CancelacionConfigDailyHours() With {.Hour = CDate(HourTimeEdit.Time.ToShortTimeString())})
            ' RefreshDataSource is needed because adding to a plain List raises no change
            ' notification and the grid would not show the new row.
            DailyHoursGrid.RefreshDataSource()
        Catch ex As Exception
            MessageBox.Show(String.Format("No fué posible agregar la hora seleccionada. Error: {0}", ex.Message), msgTitulo, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub OnRemoveHourClick(sender As Object, e As EventArgs) Handles RemoveHourButton.Click
        Try
            ' GetSelectedRows returns row handles; an empty array means nothing is selected, and
            ' the user gets a message instead of a silent no-op.
            Dim indices As Integer() = DailyHoursView.GetSelectedRows()
            If indices IsNot Nothing AndAlso indices.Count() > 0 Then
                ' Deleting through the view removes the items from the bound DailyHours list, so
                ' the removal is part of the config without further code.
                DailyHoursView.DeleteSelectedRows()
            Else
                MessageBox.Show("No hay registros seleccionados", msgTitulo, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("No fué posible borrar la hora seleccionada. Error: {0}", ex.Message), msgTitulo, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub OnHourValidating(sender As Object, e As DevExpress.XtraEditors.Controls.BaseContainerValidateEditorEventArgs) Handles DailyHoursView.ValidatingEditor
        Try
            ' An empty cell value is rejected with the shared ValidationErrorMessage before any
            ' comparison, so CDate never sees Nothing.
            If e.Value Is Nothing Then
                e.Valid = False
                e.ErrorText = ValidationErrorMessage
                Return
            Else
                ' As in OnAddHourClick, only hour and minute are compared; a null entry in the
                ' list is skipped rather than failing the check.
                For Each hora As CancelacionConfigDailyHours In GetConfig().DailyHours
                    If hora IsNot Nothing Then
                        If CDate(e.Value).ToShortTimeString() = hora.Hour.ToShortTimeString() Then
                            e.Valid = False
                            e.ErrorText = "La hora elegida ya existe."
                            Return
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("Error de validación: {0}", ex.Message), msgTitulo, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub OnGridMouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles DailyHoursView.MouseDown
        Try
            Dim grid As GridView = TryCast(sender, GridView)
            ' CalcHitInfo tells which part of the grid is under the pointer; the Column test only
            ' runs when the pointer is in a row cell, because AndAlso short-circuits.
            Dim mI As GridHitInfo = grid.CalcHitInfo(e.Location)
            If mI.InRowCell = True AndAlso mI.Column.FieldName = HourColumn.FieldName Then
                grid.FocusedRowHandle = mI.RowHandle
                grid.FocusedColumn = mI.Column
                ' Marking the event handled stops the grid's own mouse processing, so a single
                ' click only focuses the hour cell and the editor opens just on a left
                ' double-click below.
                DXMouseEventArgs.GetMouseArgs(e).Handled = True
                If e.Clicks = 2 AndAlso e.Button = System.Windows.Forms.MouseButtons.Left Then
                    grid.ShowEditor()
                End If
            End If
        Catch
        End Try
    End Sub

    Private Sub OnRfcValidating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles RfcTextEdit.Validating
        Dim myRestriction As DevExpress.XtraEditors.TextEdit = TryCast(sender, DevExpress.XtraEditors.TextEdit)
        ' An empty RFC passes; the checks run only when text is present.
        If Not String.IsNullOrEmpty(myRestriction.Text) Then
            Dim errorMessage As String = String.Empty
            ' The length must be 12 or 13, and the pattern must then find 12 or 13 uppercase
            ' letters or digits in a row; for example "abcd123456xy" has 12 characters but fails
            ' the pattern because it is lowercase.
            If myRestriction.Text.Length <> 12 AndAlso myRestriction.Text.Length <> 13 Then errorMessage = "El RFC consta de 12 o 13 caracteres"

            Dim expresion As String = "[A-Z0-9]{12,13}"
            If Not Regex.Match(myRestriction.Text, expresion).Success Then errorMessage = "El RFC consta de 12 o 13 caracteres"

            ' Setting Cancel keeps focus in the RFC editor, so the user cannot leave it until the
            ' text passes both checks.
            If Not String.IsNullOrEmpty(errorMessage) Then e.Cancel = True
        End If
    End Sub

    Private Sub OnNewProjectClick(sender As Object, e As EventArgs) Handles NewProjectButton.Click
        EnableProjectInputs()
    End Sub

    Private Sub OnDeleteProjectClick(sender As Object, e As EventArgs) Handles DeleteProjectButton.Click
        Try

            If bEnableEvents Then

                ' Nothing is deleted when the list is missing or holds exactly one project; a
                ' message is shown instead.
                If GetConfig().ProjectsConfig Is Nothing OrElse GetConfig().ProjectsConfig.Count = 1 Then
                    MessageBox.Show("No hay proyectos PAC para borrar", msgTitulo, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                'Get the list of the rows selected
                Dim selectedRows As Integer() = ProjectsView.GetSelectedRows()

                ' The loop skips group rows and acts on the first selected project only: both the
                ' Yes and the No branch leave the loop after the first prompt.
                For Each selecctedRow As Integer In selectedRows
                    If Not ProjectsView.IsGroupRow(selecctedRow) Then
                        Dim myProject As CancelacionConfigProjectsConfig = TryCast(ProjectsView.GetRow(selecctedRow), CancelacionConfigProjectsConfig)

                        If MessageBox.Show(String.Format("No se eliminará el proyecto" & vbCrLf & "RFC: {0}" & vbCrLf & "ProjectId: {1}" & vbCrLf & vbCrLf & "¿Confirma que desea eliminar este cliente?", myProject.RFC, myProject.ProjectId), msgTitulo, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            ' DeleteRow removes the project from the bound ProjectsConfig list, so
                            ' the next save writes the list without it.
                            ProjectsView.DeleteRow(selecctedRow)
                            Exit For
                        Else
                            Exit For
                        End If
                    End If

                Next
            End If

        Catch otherException As Exception
            MessageBox.Show("Error al quitar proyecto en PAC por el siguiente error:" & vbCrLf & otherException.Message, msgTitulo, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Me.Cursor = Cursors.Default
            ' The Finally resets the cursor and sets bEnableEvents back to True on every exit,
            ' including the early Return above.
            bEnableEvents = True
        End Try
    End Sub

    Private Sub OnAddProjectClick(sender As Object, e As EventArgs) Handles AddProjectButton.Click
        Try

            If bEnableEvents Then

                Me.Cursor = Cursors.WaitCursor

                ' The checks run in a fixed order (RFC present, ProjectId numeric, ProjectId
                ' unused, RFC unused), and the first failure shows its message and returns.
                If String.IsNullOrEmpty(RfcTextEdit.Text) Then
                    MessageBox.Show("Debe especificar el RFC del cliente", msgTitulo, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If

                ' IsNumeric must succeed before CInt is used in the two duplicate checks below, so
                ' a non-numeric entry never reaches the conversion.
                If String.IsNullOrEmpty(ProjectIdLookUp.Text) OrElse Not IsNumeric(ProjectIdLookUp.Text) Then
                    MessageBox.Show("Debe especificar el ProjectId de PAC del cliente", msgTitulo, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If

                ' A project is a duplicate if either its ProjectId or its RFC is already
                ' registered; for example ProjectId 15 is refused if any entry has 15, even under
                ' another RFC.
                If GetConfig().ProjectsConfig.Exists(Function(c) c.ProjectId = CInt(ProjectIdLookUp.Text)) Then
                    MessageBox.Show(String.Format("Ya está registrado el cliente con el project Id: {0}", ProjectIdLookUp.Text), msgTitulo, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If

                ' The RFC comparison is an exact string match, so the same RFC typed in a
                ' different case is not treated as a duplicate.
                If GetConfig().ProjectsConfig.Exists(Function(c) c.RFC = RfcTextEdit.Text) Then
                    MessageBox.Show(String.Format("Ya está registrado el cliente con el RFC: {0}", RfcTextEdit.Text), msgTitulo, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If

                ' This adds to the list bound to ProjectsGrid. DisableProjectInputs then clears and
                ' collapses the entry panel and re-enables New and Delete.
                GetConfig().ProjectsConfig.Add(New CancelacionConfigProjectsConfig() With {.RFC = RfcTextEdit.Text, .ProjectId = CInt(ProjectIdLookUp.Text)})
                DisableProjectInputs()
            End If

        Catch otherException As Exception
            MessageBox.Show("Error al agregar proyecto en PAC por el siguiente error:" & vbCrLf & otherException.Message, msgTitulo, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Me.Cursor = Cursors.Default
            bEnableEvents = True
        End Try
    End Sub

    Private Sub OnCancelProjectClick(sender As Object, e As EventArgs) Handles CancelProjectButton.Click
        If bEnableEvents Then
            Try
                ' bEnableEvents is set to False while the panel is reset, so handlers that check
                ' the flag do nothing until the Finally sets it back to True.
                bEnableEvents = False
                Me.Cursor = Cursors.WaitCursor
                ' Cancelling clears the RFC and ProjectId inputs without adding anything to
                ' ProjectsConfig.
                DisableProjectInputs()
            Catch otherException As Exception
                MessageBox.Show("Error al cargar project del servidor PAC por el siguiente error:" & vbCrLf & otherException.Message, msgTitulo, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Finally
                Me.Cursor = Cursors.Default
                bEnableEvents = True
            End Try
        End If
    End Sub

#Region "Updates de Labels con imagenes"

    Private Sub OnEmailSettingsClick(sender As Object, e As EventArgs) Handles EmailSettingsButton.Click
        If bEnableEvents Then
            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Try
                SetProgramMessage("Cargando configuración...")

                Dim mySmtpSettingsForm As New SmtpSettingsForm()
                ' The dialog gets a fresh sender info, and it is filled from the config only when
                ' EmailConfig exists; otherwise the dialog opens with the defaults of a new
                ' CLS_EmailSenderInfo.
                mySmtpSettingsForm.SetSenderInfo(New CLS_EmailSenderInfo())

                With mySmtpSettingsForm.GetSenderInfo()
                    If GetConfig().EmailConfig IsNot Nothing Then
                        .SmtpServer = GetConfig().EmailConfig.Server
                        .SmtpPort = GetConfig().EmailConfig.Port
                        .EnableSSL = GetConfig().EmailConfig.EnableSSL
                        .SmtpLogin = GetConfig().EmailConfig.Login
                        ' The config stores the password encrypted, so it is decrypted for the
                        ' dialog here and encrypted again before it is written back below.
                        .SmtpPassword = CLS_Encryption.Decrypt(GetConfig().EmailConfig.Password)
                    End If
                End With

                ' Values are copied back only on OK; cancelling the dialog leaves EmailConfig
                ' unchanged. The file itself is written only later, by OnSaveItemClick.
                If mySmtpSettingsForm.ShowDialog() = DialogResult.OK Then
                    Dim email As CLS_EmailSenderInfo = mySmtpSettingsForm.GetSenderInfo()

                    GetConfig().EmailConfig.Server = email.SmtpServer
                    GetConfig().EmailConfig.Port = email.SmtpPort
                    GetConfig().EmailConfig.EnableSSL = email.EnableSSL
                    GetConfig().EmailConfig.Login = email.SmtpLogin
                    GetConfig().EmailConfig.Password = CLS_Encryption.Encrypt(email.SmtpPassword)

                End If
            Catch oException As Exception
                MessageBox.Show(String.Format("No fué posible mostrar la configuración del correo. Error: {0}", oException.Message), msgTitulo, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                ' The Finally clears the status message, resets the cursor and sets bEnableEvents
                ' back to True, whether the dialog succeeded, was cancelled or threw.
                SetProgramMessage(String.Empty)
                Me.Cursor = Cursors.Default
                bEnableEvents = True
            End Try
        End If
    End Sub

#End Region

#Region "Métodos Privados"

#Region "Grabado y cargado de configuración"

    Private Sub LoadControls()
        Try

            ' Binding to the config's own list makes the hour grid edit DailyHours in place, which
            ' is what OnAddHourClick and OnRemoveHourClick depend on.
            DailyHoursGrid.DataSource = GetConfig().DailyHours

            ' Each control maps to a config field. SaveControls must write
            ' the same pairs back, for example TimeAttempSpin to TimeAttemp and AfterHourSpin
            ' to AfterHour.
            TimeAttempSpin.Value = GetConfig().GeneralConfig.TimeAttemp
            AttemptsSpin.Value = GetConfig().GeneralConfig.Attemps
            TimeIntervalSpin.Value = GetConfig().GeneralConfig.TimeInterval
            AutomaticEnabledCheck.Checked = GetConfig().GeneralConfig.AutomaticEnabled
            AfterHourSpin.Value = GetConfig().GeneralConfig.AfterHour

            SupplierCancellationCheck.Checked = GetConfig().GeneralConfig.SearchForSupplierCancellation
            ClientCancellationCheck.Checked = GetConfig().GeneralConfig.SearchForClientCancellation

            ' Trim is called on AdminEmail directly, so GeneralConfig.AdminEmail must be non-null
            ' here; a null value ends up in the wrapped exception below.
            AdminEmailEdit.Text = GetConfig().GeneralConfig.AdminEmail.Trim()

            'lista de proyectos de timbrado
            ProjectsGrid.DataSource = GetConfig().ProjectsConfig
            ' ProjectsGrid is bound to the ProjectsConfig list, which OnAddProjectClick and
            ' OnDeleteProjectClick change.
            ProjectsGrid.RefreshDataSource()

            DataSourceCombo.Text = GetConfig().GeneralConfig.DataSource

            'se elige si existe rechazo previo
            SpinRejectPrevious.EditValue = GetConfig().GeneralConfig.RejectPrevious

            ComboRejectType.SelectedItem = GetConfig().GeneralConfig.TypeRejectPrevious
            SpinRejectAfterHours.EditValue = GetConfig().GeneralConfig.RejectAfterHours

            ' DoEvents lets pending window messages, such as repaints from the new values, be
            ' handled before the load continues.
            Application.DoEvents()
        Catch ex As Exception
            ' The original error is rethrown as a plain Exception that carries only its message,
            ' which OnFormLoad then shows.
            Throw New Exception(String.Format("Error cargando la configuración: {0}", ex.Message))
        End Try
    End Sub

    Private Sub SaveControls()
        Try

            ' Spin values are decimals, and Convert.ToInt32 rounds them to the nearest integer
            ' (halves to even) before they are stored in the integer fields.
            GetConfig().GeneralConfig.TimeAttemp = Convert.ToInt32(TimeAttempSpin.Value)
            GetConfig().GeneralConfig.Attemps = Convert.ToInt32(AttemptsSpin.Value)
            GetConfig().GeneralConfig.AutomaticEnabled = CBool(AutomaticEnabledCheck.Checked)
            GetConfig().GeneralConfig.TimeInterval = Convert.ToInt32(TimeIntervalSpin.Value)
            GetConfig().GeneralConfig.AfterHour = Convert.ToInt32(AfterHourSpin.Value)

            GetConfig().GeneralConfig.SearchForSupplierCancellation = SupplierCancellationCheck.Checked
            GetConfig().GeneralConfig.SearchForClientCancellation = ClientCancellationCheck.Checked

            ' The admin email and data source are trimmed before storing, matching the trimmed
            ' value that ValidateForm checked.
            GetConfig().GeneralConfig.AdminEmail = AdminEmailEdit.Text.Trim()

            GetConfig().GeneralConfig.DataSource = DataSourceCombo.Text.Trim()

            'se guarda opcion si existe rechazo previo
            GetConfig().GeneralConfig.RejectPrevious = CInt(SpinRejectPrevious.EditValue)
            GetConfig().GeneralConfig.TypeRejectPrevious = ComboRejectType.SelectedItem
            ' RejectAfterHours takes the spin's EditValue as it is, while RejectPrevious above
            ' goes through CInt.
            GetConfig().GeneralConfig.RejectAfterHours = SpinRejectAfterHours.EditValue

        Catch ex As Exception
            ' Save errors are wrapped the same way as load errors, with the same message text, and
            ' reach the catch in OnSaveItemClick.
            Throw New Exception(String.Format("Error cargando la configuración: {0}", ex.Message))
        End Try
    End Sub

#End Region

    Public Function ValidateForm()
        Try
            ' The admin email is checked first for presence and then for format; on either failure
            ' the ProjectsTab page is selected and the editor focused before the message, so the
            ' user lands on the field to fix.
            If String.IsNullOrWhiteSpace(AdminEmailEdit.Text.Trim()) Then
                SettingsTabs.SelectedTabPage = ProjectsTab
                AdminEmailEdit.Focus()
                MessageBox.Show("El email del administrador es obligatorio", msgTitulo, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            ElseIf Not CLS_Email.IsValidEmailAddress(AdminEmailEdit.Text.Trim()) Then
                SettingsTabs.SelectedTabPage = ProjectsTab
                AdminEmailEdit.Focus()
                MessageBox.Show("El correo no es válido", msgTitulo, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            Return True

        Catch ex As Exception
            ' Errors raised during validation are rethrown with a prefix, so OnSaveItemClick
            ' reports them as save failures.
            Throw New Exception(String.Format("Error en la validación de los datos: {0}", ex.Message))
        End Try
    End Function

    ''' <summary>
    ''' This is the inverse of EnableProjectInputs. It clears both inputs, collapses the panel and
    ''' restores New and Delete.
    ''' </summary>
    Private Sub DisableProjectInputs()
        RfcTextEdit.Enabled = False
        ProjectIdLookUp.Enabled = False
        ' The inputs are cleared as well as disabled, so an entry that was cancelled or just added
        ' does not show up when the panel opens again.
        RfcTextEdit.Text = String.Empty
        ProjectIdLookUp.EditValue = Nothing
        ProjectsSplitter.Collapsed = True
        NewProjectButton.Enabled = True
        DeleteProjectButton.Enabled = True
    End Sub

    ''' <summary>
    ''' New and Delete stay disabled while project entry is open, so the project list cannot change
    ''' under a half-entered project.
    ''' </summary>
    Private Sub EnableProjectInputs()
        RfcTextEdit.Enabled = True
        ProjectIdLookUp.Enabled = True
        ' Both inputs start empty each time the panel opens, even if text was left from a previous
        ' entry.
        RfcTextEdit.Text = String.Empty
        ProjectIdLookUp.EditValue = Nothing

        ProjectsSplitter.Collapsed = False
        NewProjectButton.Enabled = False
        DeleteProjectButton.Enabled = False
        ' Focus goes to the RFC editor, the first value OnAddProjectClick checks.
        RfcTextEdit.Focus()

    End Sub

#End Region

End Class
