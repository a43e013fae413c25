' Lets a user edit a cancellation configuration object and persist it to a per-project file. On
' load the object is read through LoadOrSaveFromFile. Its DailyHours and ProjectsConfig lists are
' bound straight to grids, so adding or removing hours and projects changes the configuration in
' place. Scalar settings are copied into editors and are copied back only when Save is pressed,
' after the administrator email passes validation. Handlers for the project and email buttons are
' gated by the bEnableEvents flag, and every handler reads the configuration through GetConfig,
' which Load guarantees is non-null.
Imports System.ComponentModel
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.CancelaNET.EntityObjects
Imports LORVAVEX.EVRERA.BusinessLayer
Imports LORVAVEX.EVRERA.EntityObjects
Imports LORVAVEX.EVRERA.[GLOBAL]

Public NotInheritable Class CancelationConfigForm2

    ''' <summary>
    ''' Project code captured at construction; it forms the file name, so a code of 7 reads and
    ''' writes "CancelaNET_7.xpacet".
    ''' </summary>
    Private idProyecto As String
    ''' <summary>
    ''' Configuration being edited; callers may inject one through SetConfig before the form loads,
    ''' otherwise Load creates an empty instance.
    ''' </summary>
    Private eInfo_Config As CLS_CancelacionConfig_Info

    Public Sub New()
        idProyecto = CONFIG.ProjectCode
        InitializeComponent()
    End Sub

    Public Function GetConfig() As CLS_CancelacionConfig_Info
        Return eInfo_Config
    End Function

    Public Sub SetConfig(value As CLS_CancelacionConfig_Info)
        eInfo_Config = value
    End Sub

    Private Sub CancelationConfigForm2_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            FormNameBarStaticItem.Caption = Me.Name
            HourTimeEdit.EditValue = Now
            ' A fresh instance is needed because LoadOrSaveFromFile is called on the existing
            ' object, and the object it returns replaces it.
            If GetConfig() Is Nothing Then
                SetConfig(New CLS_CancelacionConfig_Info)
            End If
            SetConfig(GetConfig().LoadOrSaveFromFile($"CancelaNET_{idProyecto}.xpacet"))
            ' Must run after the configuration is set, since it binds the grids to the
            ' configuration's own lists and fills the editors from GeneralConfig.
            RefreshDailyHours()
            EnableAddProjects()
            ' Panel2 holds the RFC/project inputs; it stays collapsed until New is pressed, and
            ' DisableEditingProjects also clears and locks those inputs.
            ProjectsSplitter.CollapsePanel = SplitCollapsePanel.Panel2
            ProjectsSplitter.Collapsed = True
            DisableEditingProjects()
        Catch ex As Exception
            MessageBox.Show($"Ha ocurrido un error al tratar de cargar la configuración.{vbNewLine}{vbNewLine}Detalle: {ex.Message}", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub SaveButton_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles SaveButton.ItemClick
        Try
            ' ValidateGeneralSettings returns a boxed Boolean, hence the CBool; when it fails,
            ' nothing is copied or written and the form stays open.
            If CBool(ValidateGeneralSettings()) Then
                ' Only scalar settings need copying here; hour and project lists were already
                ' changed through the grid bindings.
                SaveConfiguration()
                GetConfig().SaveToFile($"CancelaNET_{idProyecto}.xpacet")
                MessageBox.Show("Configuración guardada satisfactoriamente", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Close()
            End If
        Catch ex As Exception
            MessageBox.Show($"No se pudo guardar la configuración.{vbNewLine}{vbNewLine}Detalle: {ex.Message}")
        End Try
    End Sub

    Private Sub AddHourButton_Click(sender As Object, e As EventArgs) Handles AddHourButton.Click
        Try
            ' Duplicates are compared at short-time resolution, so 14:30:10 and 14:30:50 count as
            ' the same hour.
            For Each hr As CancelacionConfigDailyHours In GetConfig().DailyHours
                Dim sTime As String = hr.Hour.ToShortTimeString
                If sTime = HourTimeEdit.Time.ToShortTimeString Then
                    MessageBox.Show("La hora de ejecución ya se encuentra en configuración.", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Next
            ' Round-tripping through ToShortTimeString drops seconds; CDate of a time-only string
            ' yields that time on the default date, for example 14:30:45 becomes 14:30 on January
            ' 1 of year 1. The add works only while the grid's DataSource is a List(Of
            ' CancelacionConfigDailyHours); otherwise TryCast yields Nothing and the resulting
            ' exception is reported by the Catch.
            TryCast(DailyHoursGrid.DataSource, List(Of CancelacionConfigDailyHours)).Add(New CancelacionConfigDailyHours With {.Hour = CDate(HourTimeEdit.Time.ToShortTimeString)})
            DailyHoursGrid.RefreshDataSource()
        Catch ex As Exception
            MessageBox.Show($"No se pudo agregar la hora de ejecución.{vbNewLine}{vbNewLine}Detalle: {ex.Message}", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub RemoveHourButton_Click(sender As Object, e As EventArgs) Handles RemoveHourButton.Click
        Try
            ' DeleteSelectedRows removes the rows from the bound list, which is DailyHours itself.
            Dim rows() As Integer = DailyHoursView.GetSelectedRows()
            If rows IsNot Nothing AndAlso rows.Count > 0 Then
                DailyHoursView.DeleteSelectedRows()
            Else
                MessageBox.Show("Seleccione las horas que desea eliminar.", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch ex As Exception
            MessageBox.Show($"Ha ocurrido un error al tratar de eliminar la información.{vbNewLine}{vbNewLine}Detalle: {ex.Message}", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub DailyHoursView_ValidatingEditor(sender As Object, e As BaseContainerValidateEditorEventArgs) Handles DailyHoursView.ValidatingEditor
        Try
            ' Rejecting the value keeps the editor open with ErrorText shown, so an empty hour
            ' cannot be committed to the list.
            If e.Value Is Nothing Then
                e.Valid = False
                e.ErrorText = "Debe de introducir una hora."
                Exit Sub
            End If
            For Each hr As CancelacionConfigDailyHours In GetConfig().DailyHours
                If hr IsNot Nothing Then
                    ' Same minute-level comparison as AddHourButton_Click, so both entry paths
                    ' reject the same duplicates. If an exception occurs, only a message is shown
                    ' and e.Valid keeps its current value.
                    If CDate(e.Value).ToShortTimeString = hr.Hour.ToShortTimeString Then
                        e.Valid = False
                        e.ErrorText = "Ya existe la hora introducida."
                        Exit Sub
                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show($"Ha ocurrido un error al tratar de validar la información.{vbNewLine}{vbNewLine}Detalle: {ex.Message}", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub DailyHoursView_MouseDown(sender As Object, e As MouseEventArgs) Handles DailyHoursView.MouseDown
        Try
            Dim view As GridView = TryCast(sender, GridView)
            Dim info As GridHitInfo = view.CalcHitInfo(e.Location)
            ' Only clicks on a cell of the hour column are intercepted; clicks elsewhere keep the
            ' grid's default behavior.
            If info.InRowCell AndAlso info.Column.FieldName = HourColumn.FieldName Then
                view.FocusedRowHandle = info.RowHandle
                view.FocusedColumn = info.Column
                ' Marking the event handled stops the grid's own click processing, so a single
                ' click just focuses the cell and only a left double-click opens the editor.
                DevExpress.Utils.DXMouseEventArgs.GetMouseArgs(e).Handled = True
                If e.Clicks = 2 AndAlso e.Button = MouseButtons.Left Then
                    view.ShowEditor()
                End If
            End If
        Catch
        End Try
    End Sub

    Private Sub RfcTextEdit_Validating(sender As Object, e As CancelEventArgs) Handles RfcTextEdit.Validating
        Dim tb As TextEdit = TryCast(sender, TextEdit)
        ' An empty RFC passes; a non-empty one that fails CLS_RegEx.IsRFCValid sets e.Cancel,
        ' which keeps focus in the editor. No error text is displayed.
        If Not String.IsNullOrEmpty(tb.Text) Then
            Dim errorMessage As String = String.Empty
            If Not CLS_RegEx.IsRFCValid(tb.Text) Then
                errorMessage = "RFC no válido"
            End If
            If Not CLS_RegEx.IsRFCValid(tb.Text) Then
                errorMessage = "RFC no válido"
            End If
            If Not String.IsNullOrEmpty(errorMessage) Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub NewProjectButton_Click(sender As Object, e As EventArgs) Handles NewProjectButton.Click
        EnableEditingProjects()
    End Sub

    Private Sub DeleteProjectButton_Click(sender As Object, e As EventArgs) Handles DeleteProjectButton.Click
        If bEnableEvents Then
            Try
                ' A missing list, or one holding a single entry, is reported as having nothing to
                ' delete.
                If GetConfig().ProjectsConfig Is Nothing OrElse GetConfig().ProjectsConfig.Count = 1 Then
                    MessageBox.Show("No se encontró ningún dato para borrar.", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim rows() As Integer = ProjectsView.GetSelectedRows()
                ' Group rows are skipped. Exit For means only the first data row selected is
                ' offered for deletion, whether or not the user confirms it.
                For Each row As Integer In rows
                    If Not ProjectsView.IsGroupRow(row) Then
                        Dim entity As CancelacionConfigProjectsConfig = TryCast(ProjectsView.GetRow(row), CancelacionConfigProjectsConfig)
                        Dim answer As DialogResult = MessageBox.Show($"El RFC [{entity.RFC}] se encuentra asignado al proyecto No. [{entity.ProjectId}]." & vbNewLine & vbNewLine & "¿Está seguro que desea eliminar el registro?.", "Confirmación.", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                        If answer = DialogResult.Yes Then
                            ' DeleteRow removes the entry from the bound ProjectsConfig list.
                            ProjectsView.DeleteRow(row)
                        End If
                        Exit For
                    End If
                Next
            Catch ex As Exception
                MessageBox.Show($"No se pudo eliminar el elemento.{vbNewLine}{vbNewLine}{ex.Message}", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Finally
                Cursor = Cursors.Default
                bEnableEvents = True
            End Try
        End If
    End Sub

    Private Sub AddProjectButton_Click(sender As Object, e As EventArgs) Handles AddProjectButton.Click
        If bEnableEvents Then
            Try
                Cursor = Cursors.WaitCursor
                ' Checks run in order: RFC present, project id numeric, project id unused, then
                ' RFC unused. Each Exit Sub still passes through Finally, which restores the
                ' cursor.
                If String.IsNullOrEmpty(RfcTextEdit.Text) Then
                    MessageBox.Show("Introduzca el R.F.C.", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' The lookup's DisplayMember is the numeric ID column, so its Text is the project
                ' id; free text that is not numeric is rejected before CInt can fail.
                If String.IsNullOrEmpty(ProjectIdLookUp.Text) OrElse Not IsNumeric(ProjectIdLookUp.Text) Then
                    MessageBox.Show("Seleccione un proyecto válido.", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If GetConfig().ProjectsConfig.Exists(Function(project As CancelacionConfigProjectsConfig) project.ProjectId = CInt(ProjectIdLookUp.Text)) Then
                    MessageBox.Show(String.Format("El proyecto [{0}] ya se encuentra asignado.", ProjectIdLookUp.Text), "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If GetConfig().ProjectsConfig.Exists(Function(project As CancelacionConfigProjectsConfig) project.RFC = RfcTextEdit.Text) Then
                    MessageBox.Show(String.Format("El R.F.C. [{0}] ya se encuentra asignado.", RfcTextEdit.Text), "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' Adding to ProjectsConfig changes the grid's data source directly;
                ' RefreshDataSource makes the grid show the new row, and DisableEditingProjects
                ' then clears and collapses the input panel.
                GetConfig().ProjectsConfig.Add(New CancelacionConfigProjectsConfig With {.RFC = RfcTextEdit.Text, .ProjectId = CInt(ProjectIdLookUp.Text)})
                ProjectsGrid.RefreshDataSource()
                DisableEditingProjects()
            Catch ex As Exception
                MessageBox.Show("No se pudo agregar el proyecto." & vbNewLine & vbNewLine & ex.Message, "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Finally
                Cursor = Cursors.Default
                bEnableEvents = True
            End Try
        End If
    End Sub

    Private Sub CancelProjectButton_Click(sender As Object, e As EventArgs) Handles CancelProjectButton.Click
        If bEnableEvents Then
            Try
                ' Clearing the flag for the duration blocks re-entry into the other gated
                ' handlers; Finally sets it back even if an exception occurs.
                bEnableEvents = False
                Cursor = Cursors.WaitCursor
                DisableEditingProjects()
            Catch ex As Exception
                MessageBox.Show($"No se ha podido cancelar el proceso.{vbNewLine}{vbNewLine}{ex.Message}", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Finally
                Cursor = Cursors.Default
                bEnableEvents = True
            End Try
        End If
    End Sub

    Private Sub EmailSettingsButton_Click(sender As Object, e As EventArgs) Handles EmailSettingsButton.Click
        If bEnableEvents Then
            bEnableEvents = False
            Cursor = Cursors.WaitCursor
            Dim objFrm As SmtpSettingsForm = Nothing
            Try
                MyBase.SetProgramMessage("Conectando con el correo de administrador")
                objFrm = New SmtpSettingsForm

                ' The stored settings, with the password decrypted, are copied into the sender
                ' info obtained from the dialog before it is shown; with no EmailConfig the dialog
                ' starts from a new CLS_EmailSenderInfo.
                objFrm.SetSenderInfo(New CLS_EmailSenderInfo)
                Dim objEmailSender As CLS_EmailSenderInfo = objFrm.GetSenderInfo()
                If GetConfig().EmailConfig IsNot Nothing Then
                    objEmailSender.SmtpServer = GetConfig().EmailConfig.Server
                    objEmailSender.SmtpPort = GetConfig().EmailConfig.Port
                    objEmailSender.EnableSSL = GetConfig().EmailConfig.EnableSSL
                    objEmailSender.SmtpLogin = GetConfig().EmailConfig.Login
                    objEmailSender.SmtpPassword = CLS_Encryption.Decrypt(GetConfig().EmailConfig.Password)
                End If
                objEmailSender = Nothing
                ' Only an OK result writes back. The password is stored only in encrypted form, so
                ' it is run through CLS_Encryption.Encrypt before being assigned.
                If objFrm.ShowDialog() = DialogResult.OK Then
                    objEmailSender = objFrm.GetSenderInfo()
                    GetConfig().EmailConfig.Server = objEmailSender.SmtpServer
                    GetConfig().EmailConfig.Port = objEmailSender.SmtpPort
                    GetConfig().EmailConfig.EnableSSL = objEmailSender.EnableSSL
                    GetConfig().EmailConfig.Login = objEmailSender.SmtpLogin
                    GetConfig().EmailConfig.Password = CLS_Encryption.Encrypt(objEmailSender.SmtpPassword)
                    objEmailSender = Nothing
                End If
            Catch ex As Exception
                MessageBox.Show($"Ha ocurrido un error al tratar de obtener los datos del correo.{vbNewLine}{vbNewLine}Detalle: {ex.Message}", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                ' Runs on every path, including exceptions: it disposes the dialog, clears the
                ' status message, restores the cursor and re-enables events.
                If objFrm IsNot Nothing Then objFrm.Dispose()
                MyBase.SetProgramMessage(String.Empty)
                Cursor = Cursors.Default
                bEnableEvents = True
            End Try
        End If
    End Sub

#Region "Functions"
    ''' <summary>
    ''' Binds the list settings by reference and copies each scalar GeneralConfig value into its
    ''' editor. Any failure is rethrown as a new exception so that Load's handler shows it.
    ''' </summary>
    Private Sub RefreshDailyHours()

        Try
            'Daily Hours
            DailyHoursGrid.DataSource = GetConfig().DailyHours

            'Tiempo de reintentos
            TimeAttempSpin.Value = GetConfig().GeneralConfig.TimeAttemp
            'Número de reintentos
            AttemptsSpin.Value = GetConfig().GeneralConfig.Attemps
            'Intervalo de consulta
            TimeIntervalSpin.Value = GetConfig().GeneralConfig.TimeInterval
            'Automatico Habilitado
            AutomaticEnabledCheck.Checked = GetConfig().GeneralConfig.AutomaticEnabled
            'Tiempo después de la hora correspondiente para confirmaciones
            AfterHourSpin.Value = GetConfig().GeneralConfig.AfterHour
            'Verificar cancelaciones de proveedores
            SupplierCancellationCheck.Checked = GetConfig().GeneralConfig.SearchForSupplierCancellation
            'Verificar cancelaciones de cliente
            ClientCancellationCheck.Checked = GetConfig().GeneralConfig.SearchForClientCancellation
            'Correo electrónico del administrador
            AdminEmailEdit.Text = GetConfig().GeneralConfig.AdminEmail.Trim()
            'Proyectos automaticos
            ProjectsGrid.DataSource = GetConfig().ProjectsConfig
            ' The refresh forces the grid to show the current ProjectsConfig contents even when
            ' the DataSource reference is unchanged.
            ProjectsGrid.RefreshDataSource()
            'DataSource
            DataSourceCombo.Text = GetConfig().GeneralConfig.DataSource
            ' Lets pending UI messages run so the bound grids and editors repaint before Load
            ' continues.
            Application.DoEvents()
        Catch ex As Exception
            Throw New Exception($"No se pudo actualizar la lista de llaves suplentes.{vbNewLine}{vbNewLine}Detalle: {ex.Message}")
        End Try

    End Sub

    ''' <summary>
    ''' Mirror of RefreshDailyHours for the scalar settings only. CInt rounds the spin editors'
    ''' values half to even, so 2.5 is stored as 2 and 3.5 as 4.
    ''' </summary>
    Private Sub SaveConfiguration()
        Try
            'Tiempo de reintentos
            GetConfig().GeneralConfig.TimeAttemp = CInt(TimeAttempSpin.Value)
            'Número de reintentos
            GetConfig().GeneralConfig.Attemps = CInt(AttemptsSpin.Value)
            'Automatico Habilitado
            GetConfig().GeneralConfig.AutomaticEnabled = AutomaticEnabledCheck.Checked
            'Intervalo de consulta
            GetConfig().GeneralConfig.TimeInterval = CInt(TimeIntervalSpin.Value)
            'Tiempo después de la hora correspondiente para confirmaciones
            GetConfig().GeneralConfig.AfterHour = CInt(AfterHourSpin.Value)
            'Verificar cancelaciones de proveedores
            GetConfig().GeneralConfig.SearchForSupplierCancellation = SupplierCancellationCheck.Checked
            'Verificar cancelaciones de cliente
            GetConfig().GeneralConfig.SearchForClientCancellation = ClientCancellationCheck.Checked
            'Correo electrónico del administrador
            GetConfig().GeneralConfig.AdminEmail = AdminEmailEdit.Text.Trim()
            'DataSource
            GetConfig().GeneralConfig.DataSource = DataSourceCombo.Text.Trim()

        Catch ex As Exception
            Throw New Exception($"No se pudo guardar la configuración.{vbNewLine}{vbNewLine}Detalle: {ex.Message}")
        End Try
    End Sub

    ''' <summary>
    ''' Returns False after switching to ProjectsTabPage, focusing the email editor and showing a
    ''' message; returns True when the trimmed address is non-blank and passes
    ''' CLS_Email.IsValidEmailAddress.
    ''' </summary>
    Public Function ValidateGeneralSettings() As Object
        Try
            ' A whitespace-only address is caught here, before the syntax check, so it gets the
            ' "empty" message rather than the syntax one.
            If String.IsNullOrWhiteSpace(AdminEmailEdit.Text.Trim()) Then
                MainTabs.SelectedTabPage = ProjectsTabPage
                AdminEmailEdit.Focus()
                MessageBox.Show("El correo del administrador no puede quedar vacío.", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            Else
                If Not CLS_Email.IsValidEmailAddress(AdminEmailEdit.Text.Trim()) Then
                    MainTabs.SelectedTabPage = ProjectsTabPage
                    AdminEmailEdit.Focus()
                    MessageBox.Show($"La sintaxis del correo electrónico es incorrecta.{vbNewLine}{vbNewLine}Ejemplo: usuario@mail.com", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
            End If
            Return True

        Catch ex As Exception
            Throw New Exception($"No se pudo validar el correo electrónico del administrador.{vbNewLine}{vbNewLine}Detalle: {ex.Message}")
        End Try
    End Function

    ''' <summary>
    ''' Read-only state for the project area: inputs cleared and locked, panel collapsed, and
    ''' New/Delete available again.
    ''' </summary>
    Private Sub DisableEditingProjects()
        RfcTextEdit.Enabled = False
        ProjectIdLookUp.Enabled = False
        RfcTextEdit.Text = String.Empty
        ProjectIdLookUp.EditValue = Nothing
        ProjectsSplitter.Collapsed = True
        NewProjectButton.Enabled = True
        DeleteProjectButton.Enabled = True
    End Sub

    ''' <summary>
    ''' Editing state: it is the inverse of DisableEditingProjects, with New and Delete disabled so
    ''' that a half-entered project cannot coexist with a deletion.
    ''' </summary>
    Private Sub EnableEditingProjects()
        RfcTextEdit.Enabled = True
        ProjectIdLookUp.Enabled = True
        RfcTextEdit.Text = String.Empty
        ProjectIdLookUp.EditValue = Nothing
        ProjectsSplitter.Collapsed = False
        NewProjectButton.Enabled = False
        DeleteProjectButton.Enabled = False
        RfcTextEdit.Focus()
    End Sub

    ''' <summary>
    ''' Fills the project lookup from the deserialized project list. When that list is null or
    ''' empty, the lookup keeps no data source and AddProjectButton_Click rejects any entry as not a
    ''' valid project.
    ''' </summary>
    Private Sub EnableAddProjects()
        Dim lstProjects As List(Of CLS_ProjectInfo) = New CLS_Project().DeserializeProjects()
        If lstProjects IsNot Nothing AndAlso lstProjects.Count > 0 Then
            Dim table As New DataTable
            ' Column order matters: ID is index 0 and ProjectConfig index 1, which
            ' AutoSearchColumnIndex refers to below.
            table.Columns.Add("ID", New Integer().GetType())
            table.Columns.Add("ProjectConfig", String.Empty.GetType())
            For Each proj As CLS_ProjectInfo In lstProjects
                table.Rows.Add(proj.Id, proj.ConfigurationName)
            Next
            ProjectIdLookUp.Properties.DataSource = table
            ' Value and display are both the numeric ID, which is what AddProjectButton_Click
            ' parses from the lookup's Text.
            ProjectIdLookUp.Properties.ValueMember = "ID"
            ProjectIdLookUp.Properties.DisplayMember = "ID"
            ProjectIdLookUp.Properties.BestFitMode = BestFitMode.BestFitResizePopup
            ' The drop-down shows every project without scrolling, for example 5 projects give 5
            ' rows.
            ProjectIdLookUp.Properties.DropDownRows = lstProjects.Count
            ProjectIdLookUp.Properties.SearchMode = SearchMode.AutoComplete
            ProjectIdLookUp.Properties.AutoSearchColumnIndex = 1
        End If

    End Sub


#End Region


End Class
