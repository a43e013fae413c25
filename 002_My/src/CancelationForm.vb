' Windows form that lists one year's receipts with their cancellation status in a DevExpress grid,
' and opens a satellite report or the XML for a single selected row. Load calls LoadCompanyConfig,
' which builds the project list from a per-project file. The refresh button calls
' GetCancelationInvoices, which walks that list and points the shared CONFIG connection settings
' at each project with ConfigureProject before querying it, then points them back at the starting
' project. The report and XML actions also switch CONFIG to the row's project, found by RFC, and
' switch it back when they finish. The load and button handlers use the inherited bEnableEvents
' flag to ignore clicks while one of them is running.
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.CancelaNET.EntityObjects
Imports LORVAVEX.MINETRA.Satelites.Facturak
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.Facturak.EntityObjects
Imports LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms
Imports LORVAVEX.MINETRA.WinForms
Imports LORVAVEX.MINETRA.WinForms.Common.Classes
Imports LORVAVEX.PROCNASA.[GLOBAL]
Imports LORVAVEX.PROCNASA.DataAccess

''' <summary>
''' Its state lives in three fields: the project list loaded at form load, the project code to
''' restore after switching, and the mode that picks grouping, caption and saved layout.
''' </summary>
Public NotInheritable Class CancelationForm

    Inherits eBookGeneralRibbonForm

    ''' <summary>
    ''' Holds the project list and the general settings, including the data source name. It is
    ''' Nothing until LoadCompanyConfig runs, so the query, the RFC lookup and the satellite actions
    ''' all need Load to have succeeded first.
    ''' </summary>
    Private CurrentConfigProjects As CLS_CancelacionConfig_Info
    ''' <summary>
    ''' Set only inside the multi-project branch of GetCancelationInvoices. Before the first refresh
    ''' it is 0, and ConfigureProject ignores ids of 0 or less, so the restore calls in the
    ''' satellite actions change nothing until a refresh has run.
    ''' </summary>
    Private CurrentProjectId As Integer
    ''' <summary>
    ''' Backing field for Mode. It is passed straight to the receipt query and is also the key for
    ''' the saved grid layout.
    ''' </summary>
    Private _mode As Integer

    ''' <summary>
    ''' 0 groups by issuer RFC and adds ": CFDI" to the caption. 1 groups by the RFC column and adds
    ''' ": CFDI Nomina". Any other value still runs the query but applies no grouping. The caption
    ''' is set at load, so the value must be set before the form loads.
    ''' </summary>
    Public Property Mode As Integer
        Get
            Return _mode
        End Get
        Set(value As Integer)
            _mode = value
        End Set
    End Property

    ''' <summary>
    ''' Carga los comprobantes del ejercicio seleccionado de cada proyecto configurado
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetCancelationInvoices() As List(Of CLS_FacturasCancelacion_Info)
        ' Locals for the requested year and its first and last day. MonthSelector is not read
        ' here, so the range always covers the whole year.
        Dim _year As Integer
        Dim _startDate, _endDate As Date

        Try
            ' Integer.Parse throws on empty or non-numeric year text. The Catch below then
            ' rethrows the error with "Error: " in front of its message.
            _year = Integer.Parse(YearSelector.Text)
            _startDate = New Date(_year, 1, 1)
            ' DaysInMonth for December always returns 31, so the year 2024 gives the range 1 Jan
            ' 2024 to 31 Dec 2024.
            _endDate = New Date(_year, 12, Date.DaysInMonth(_year, 12))

            ' After LoadCompanyConfig the list always holds at least one entry, so the
            ' single-connection path after this block only runs for an empty list.
            If CurrentConfigProjects.ProjectsConfig.Count > 0 Then
                Dim _allInvoices As New List(Of CLS_FacturasCancelacion_Info)()
                ' Read before the loop because each ConfigureProject call overwrites
                ' CONFIG.ProjectCode with the code of the project it switches to.
                CurrentProjectId = CInt(CONFIG.ProjectCode)

                For Each _project As CancelacionConfigProjectsConfig In CurrentConfigProjects.ProjectsConfig
                    ' Points the shared CONFIG connection settings at this project before its
                    ' receipts are requested. The Boolean result is not checked.
                    ConfigureProject(_project.ProjectId)
                    Dim _bal As New CLS_FacturasCancelacion_BAL()
                    Dim _invoices As New List(Of CLS_FacturasCancelacion_Info)()
                    _invoices = _bal.GetComprobantesByRangeDate(_startDate, _endDate, _mode)

                    ' When the call returns Nothing or an empty list, this project adds no rows.
                    If _invoices IsNot Nothing AndAlso _invoices.Count > 0 Then
                        For Each _invoice As CLS_FacturasCancelacion_Info In _invoices
                            ' A status lookup runs only when issuer, receiver, total and UUID are
                            ' present and Estatus is blank. A row whose Estatus already holds any
                            ' text is passed through without a lookup.
                            If Not String.IsNullOrWhiteSpace(_invoice.RFCEmisor) AndAlso Not String.IsNullOrWhiteSpace(_invoice.RFCReceptor) AndAlso Not String.IsNullOrWhiteSpace(CStr(_invoice.Total)) AndAlso Not String.IsNullOrWhiteSpace(_invoice.UUID) AndAlso String.IsNullOrWhiteSpace(_invoice.Estatus) Then
                                Dim _status As CLS_CfdiStatusInfo = CLS_ComprobanteBAL.GetCfdiStatus(_invoice.RFCEmisor, _invoice.RFCReceptor, _invoice.Total, _invoice.UUID)
                                ' The status is stored in upper case. If the lookup returns no
                                ' Estado, the exception reaches the Catch, which restores the
                                ' starting project.
                                _invoice.Estatus = _status.Estado.ToUpper()
                                ' Writes the new status back, so the next refresh finds Estatus
                                ' filled and skips the lookup for this row.
                                _bal.UpdateEstatusCancelacion(_invoice)
                            End If
                            ' Every returned row is kept, whether or not it was looked up. The
                            ' result lists each project's rows in the order the projects appear in
                            ' the configuration.
                            _allInvoices.Add(_invoice)
                        Next
                    End If
                Next

                ' Points CONFIG back at the starting project. An exception inside the loop skips
                ' this line, and the Catch below points it back.
                ConfigureProject(CurrentProjectId)
                Return _allInvoices
            End If

            ' Uses whatever connection CONFIG holds now, without switching project.
            Dim _defaultBal As New CLS_FacturasCancelacion_BAL()
            Dim _defaultInvoices As New List(Of CLS_FacturasCancelacion_Info)()
            _defaultInvoices = _defaultBal.GetComprobantesByRangeDate(_startDate, _endDate, _mode)

            If _defaultInvoices IsNot Nothing AndAlso _defaultInvoices.Count > 0 Then
                For Each _invoice As CLS_FacturasCancelacion_Info In _defaultInvoices
                    If Not String.IsNullOrWhiteSpace(_invoice.RFCEmisor) AndAlso Not String.IsNullOrWhiteSpace(_invoice.RFCReceptor) AndAlso Not String.IsNullOrWhiteSpace(CStr(_invoice.Total)) AndAlso Not String.IsNullOrWhiteSpace(_invoice.UUID) AndAlso String.IsNullOrWhiteSpace(_invoice.Estatus) Then
                        Dim _status As CLS_CfdiStatusInfo = CLS_ComprobanteBAL.GetCfdiStatus(_invoice.RFCEmisor, _invoice.RFCReceptor, _invoice.Total, _invoice.UUID)
                        _invoice.Estatus = _status.Estado.ToUpper()
                        _defaultBal.UpdateEstatusCancelacion(_invoice)
                    End If
                Next
            End If

            ' Returns the call's result as it is, so if the query returns Nothing the grid is
            ' bound to Nothing.
            Return _defaultInvoices
        Catch ex As Exception
            ' Restores the starting project before rethrowing. Only the message is carried into
            ' the new exception.
            ConfigureProject(CurrentProjectId)
            Throw New Exception(String.Format("Error: {0}", ex.Message))
        End Try
    End Function

    ''' <summary>
    ''' Configura la conexion del proyecto indicado
    ''' </summary>
    ''' <param name="projectId">Id del proyecto</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConfigureProject(projectId As Integer) As Boolean
        ' Returns True only when a project with a positive Id is found and copied into CONFIG. In
        ' every other case it returns False.
        Try
            ' Ids of zero or less return False and leave CONFIG untouched. The restore calls rely
            ' on this when CurrentProjectId is still 0.
            If projectId > 0 Then
                Dim _licenseProxy As New CLS_LicenseServiceProxy()
                ' Called before either lookup. Any value it returns is not used.
                _licenseProxy.LicenseServiceActive()

                ' The local system lookup is tried first. The license service is asked only when
                ' that lookup returns Nothing.
                Dim _project As CLS_ProjectInfo = New CLS_Project().GetProjectFromSys(projectId)
                If _project Is Nothing Then
                    _project = _licenseProxy.GetProject(projectId)
                End If

                If _project IsNot Nothing AndAlso _project.Id > 0 Then
                    ' All database names, license data and connection strings are replaced
                    ' together. The CONN_STRING_* values copy the three strings built just above:
                    ' SIST takes the Estuder string, PASS the password string and BOOK the system
                    ' string.
                    With CONFIG
                        .DbSystem = _project.EbookDatabase
                        .DbEstuder = _project.EstuderDatabase
                        .DbPass = _project.PasswordDatabase
                        .ProjectName = _project.ConfigurationName
                        .LicenseSerial = _project.LicenseSerial
                        .LicenseObjectId = _project.LicenseObjectId
                        .ProjectCode = CStr(_project.Id)
                        .SystemConnectionString = SqlHelper.BuildSQLConnectionString(_project.EbookServer, _project.EbookUser, _project.EbookPassword, _project.EbookDatabase)
                        .EstuderConnectionString = SqlHelper.BuildSQLConnectionString(_project.EstuderServer, _project.EstuderUser, _project.EstuderPassword, _project.EstuderDatabase)
                        .PassConnectionString = SqlHelper.BuildSQLConnectionString(_project.PasswordServer, _project.PasswordUser, _project.PasswordPassword, _project.PasswordDatabase)
                        .CONN_STRING_SIST = .EstuderConnectionString
                        .CONN_STRING_PASS = .PassConnectionString
                        .CONN_STRING_BOOK = .SystemConnectionString
                    End With
                    Return True
                End If
            End If
        Catch ex As Exception
        End Try
        ' Any exception is swallowed and False is returned. A failure inside the With block can
        ' leave CONFIG partly updated.
        Return False
    End Function

    ''' <summary>
    ''' Buscamos en la configuracion el proyecto que se va a procesar
    ''' </summary>
    ''' <param name="currentApplicationRfc">RFC del proyecto del que se buscan compobantes</param>
    ''' <remarks></remarks>
    Private Sub LoadProjectIdByRfc(currentApplicationRfc As String)
        ' Despite the name, this sets no field. It only repoints CONFIG at the configured project
        ' whose RFC matches, or throws so the calling action stops.
        Dim _projectToProcess As CancelacionConfigProjectsConfig
        Dim _configSearchByRfc As Predicate(Of CancelacionConfigProjectsConfig)
        ' The match uses an exact "=" comparison between the stored RFC and the row's RFC.
        _configSearchByRfc = Function(item As CancelacionConfigProjectsConfig)
                                 Return item.RFC = currentApplicationRfc
                             End Function
        ' Find returns the first match, so if two entries share an RFC, the earlier one wins.
        _projectToProcess = CurrentConfigProjects.ProjectsConfig.Find(_configSearchByRfc)

        ' With one configured project whose RFC differs from the row's RFC, no entry matches.
        ' Because the count is not above 1, the second message is raised.
        If _projectToProcess IsNot Nothing Then
            ConfigureProject(_projectToProcess.ProjectId)
        ElseIf CurrentConfigProjects.ProjectsConfig.Count > 1 Then
            Throw New Exception(String.Format("No existe configuracion para el proyecto (RFC={0}). Se detiene el proceso.", currentApplicationRfc))
        Else
            Throw New Exception(String.Format("No hay suficiente información para identificar el proyecto (RFC={0}). Se detiene el proceso.", currentApplicationRfc))
        End If
    End Sub

    ''' <summary>
    ''' Fills CurrentConfigProjects from the company data and the per-project file, and makes sure
    ''' at least one project entry exists. Load calls it, and it throws if no company information
    ''' exists.
    ''' </summary>
    Public Sub LoadCompanyConfig()
        Dim _empresa As LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.DefaultBooks.CLS_CompaniaInfo

        ' The company RFC read here identifies the current project in the list.
        _empresa = (New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.DefaultBooks.CLS_CompaniaBAL).GetCompaniaInfo
        If _empresa Is Nothing Then
            Throw New Exception("No existe informacion de empresa")
        End If

        ' The object seeded with the current company is the one LoadOrSaveFromFile is called on.
        ' The result of that call replaces it.
        CurrentConfigProjects = New CLS_CancelacionConfig_Info()
        CurrentConfigProjects.ProjectsConfig = New List(Of CancelacionConfigProjectsConfig)()

        'guardar empresa actual en los proyectos configurados
        CurrentConfigProjects.ProjectsConfig.Add(New CancelacionConfigProjectsConfig() With {.RFC = _empresa.Rfc, .ProjectId = CInt(CONFIG.ProjectCode)})
        ' One file per project code. For example, code 12 reads "CancelaNET_12.xpacet". CInt
        ' throws if ProjectCode is not numeric.
        CurrentConfigProjects = CurrentConfigProjects.LoadOrSaveFromFile(String.Format("CancelaNET_{0}.xpacet", CONFIG.ProjectCode))
        ' A file with zero or one entries is replaced by a single entry for the current company.
        ' For example, one stored entry for project 7 while the current code is 12 becomes one
        ' entry for project 12 with the company's RFC.
        If CurrentConfigProjects.ProjectsConfig.Count <= 1 Then
            CurrentConfigProjects.ProjectsConfig.Clear()
            CurrentConfigProjects.ProjectsConfig.Add(New CancelacionConfigProjectsConfig() With {.RFC = _empresa.Rfc, .ProjectId = CInt(CONFIG.ProjectCode)})
        End If


        ' Only configurations with several projects reach this line and have Attemps set to 0.
        ' Single-project setups keep the value from the file.
        If CurrentConfigProjects.ProjectsConfig.Count > 1 Then
            CurrentConfigProjects.GeneralConfig.Attemps = 0 'desactivamos intentos, si tiene varios proyectos configurado
        End If
    End Sub

    ''' <summary>
    ''' Reloads the grid for the chosen year, groups it by the RFC column for the current mode, and
    ''' then applies the saved layout.
    ''' </summary>
    Private Sub RefreshButton_Click(sender As System.Object, e As System.EventArgs) Handles RefreshButton.Click
        Try
            ' The flag is cleared while the handler runs, so a second click during a long load is
            ' ignored. Finally sets it back.
            If bEnableEvents = True Then
                bEnableEvents = False
                Me.Cursor = Cursors.WaitCursor

                ' Any error from the query, including an invalid year, is shown by the Catch
                ' below, and the grid keeps its previous data.
                DataGrid.DataSource = GetCancelationInvoices()

                If DataView Is Nothing AndAlso DataView.RowCount = 0 AndAlso CurrentConfigProjects.ProjectsConfig.Count = 1 Then
                    Exit Sub
                End If

                ' Grouping is applied before the saved layout is restored. GroupIndex 0 makes this
                ' column the outermost group.
                If _mode = 0 Then
                    RfcIssuerColumn.Group()
                    RfcIssuerColumn.Visible = True
                    RfcIssuerColumn.GroupIndex = 0
                ElseIf _mode = 1 Then
                    RfcColumn.Group()
                    RfcColumn.Visible = True
                    RfcColumn.GroupIndex = 0
                End If

                Try
                    Dim devexpress_skins As New CLS_xtraGridControl
                    ' The layout key is the form name plus the mode, which matches the key used
                    ' when saving in FormClosing. Restore errors are ignored so that the refresh
                    ' still completes.
                    devexpress_skins.RestoreDevexpressLayout(Me.Name, CStr(_mode), Me.DataView)
                Catch

                End Try
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("Error {0}", ex.Message), "CancelaNET", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            bEnableEvents = True
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Loads the project configuration and sets default filter values. No receipts are loaded here;
    ''' the grid stays empty until the refresh button is pressed.
    ''' </summary>
    Private Sub CancelationForm_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Try
            If bEnableEvents = True Then
                bEnableEvents = False
                Me.Cursor = Cursors.WaitCursor


                LoadCompanyConfig()
                ' Defaults to the current year, which is the only filter value the query reads.
                YearSelector.EditValue = Date.Now.Year
                ' SelectedIndex is zero-based, so month 3 selects index 2.
                MonthSelector.SelectedIndex = Date.Now.Month - 1
                FormNameBarStaticItem.Caption = Me.Name

                ' Mode must already be set at this point, because the suffix is chosen once and
                ' never updated.
                Me.Text += IIf(_mode = 0, ": CFDI", ": CFDI Nomina")

            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("Error {0}", ex.Message), "CancelaNET", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            bEnableEvents = True
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub CancelationForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try

            Dim devexpress_skins As New CLS_xtraGridControl
            ' Saves under the same form name and mode key that RefreshButton_Click restores.
            ' Errors are ignored so that they never stop the form from closing.
            devexpress_skins.SaveDevexpressLayout(Me.Name, CStr(_mode), Me.DataView)
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Shows the grid's find panel if it is hidden, and hides it if it is shown.
    ''' </summary>
    Private Sub FindButton_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles FindButton.ItemClick
        Try
            If bEnableEvents = True Then
                bEnableEvents = False
                Me.Cursor = Cursors.WaitCursor

                If Me.DataView.IsFindPanelVisible = True Then
                    Me.DataView.HideFindPanel()
                Else
                    Me.DataView.ShowFindPanel()
                End If

            End If
        Catch Ex As Exception
            MessageBox.Show(String.Format("Error {0}", Ex.Message), "CancelaNET", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            bEnableEvents = True
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub ExportButton_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles ExportButton.ItemClick
        Try
            If bEnableEvents = True Then
                bEnableEvents = False
                Me.Cursor = Cursors.WaitCursor

                ' Exports the whole grid control, so every row bound to it is included.
                If DataGrid IsNot Nothing Then
                    CLS_Excel.ExportAndOpenExcelFile(DataGrid)
                End If

            End If
        Catch Ex As Exception
            MessageBox.Show(String.Format("Error {0}", Ex.Message), "CancelaNET", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            bEnableEvents = True
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Opens the report from the configured data source for exactly one selected data row, after
    ''' switching CONFIG to that row's project.
    ''' </summary>
    Private Sub SatelliteReportButton_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles SatelliteReportButton.ItemClick
        ' A wait form manager is created for each click. Finally closes the wait form if it is
        ' still visible on any exit path.
        Dim _splashManager As New DevExpress.XtraSplashScreen.SplashScreenManager(Me, GetType(WaitForm1), True, False)

        Try
            If bEnableEvents = True Then
                bEnableEvents = False
                Me.Cursor = Cursors.WaitCursor
                MyBase.SetProgramMessage("Consultando reporte del satelite...")

                Dim _satellites As Dictionary(Of SatelliteLauncher.Satellite, Integer)
                Dim _selectedRows As New List(Of Integer)()
                Dim _uuid, _projectId As String
                Dim _rowHandle As Integer
                Dim _dataSource As String

                ' Group rows can be selected too, so they are dropped and only data rows are
                ' counted.
                For Each _selected As Integer In DataView.GetSelectedRows()
                    If Not DataView.IsGroupRow(_selected) Then
                        _selectedRows.Add(_selected)
                    End If
                Next

                ' Exit Sub inside the Try still runs Finally, so the flag, cursor and status
                ' message are reset on these early returns.
                If _selectedRows.Count <= 0 Then
                    If _splashManager.IsSplashFormVisible Then
                        _splashManager.CloseWaitForm()
                    End If
                    MessageBox.Show("Seleccione un registro.", "Advertencia", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                If _selectedRows.Count > 1 Then
                    If _splashManager.IsSplashFormVisible Then
                        _splashManager.CloseWaitForm()
                    End If
                    MessageBox.Show("Seleccione solo un registro para consultar el reporte.", "Advertencia", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                _splashManager.ShowWaitForm()
                _splashManager.SetWaitFormCaption("Por favor espere")
                _splashManager.SetWaitFormDescription("Consultando reporte...")

                _rowHandle = _selectedRows(0)
                _uuid = CStr(DataView.GetRowCellValue(_rowHandle, "UUID"))
                ' Read as text here. CInt in the Select below throws on a blank or non-numeric
                ' value, and the Catch handles that.
                _projectId = CStr(DataView.GetRowCellValue(_rowHandle, "ProjectId"))
                ' The RFC column depends on the mode: issuer RFC for mode 0, RFC for the other
                ' modes.
                Dim _rfc As String = CStr(DataView.GetRowCellValue(_rowHandle, If(_mode = 0, "RFCEmisor", "RFC")))
                ' Runs before the general configuration is loaded, so that load happens while
                ' CONFIG points at the row's project.
                LoadProjectIdByRfc(_rfc)

                Dim _generalConfig As LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.Facturak.CLS_GeneralConfigInfo = New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.Facturak.CLS_GeneralConfigBAL().LoadGeneralConfiguracion()
                _satellites = New Dictionary(Of SatelliteLauncher.Satellite, Integer)()
                ' The dictionary always holds this one entry, taken from the general
                ' configuration, whichever data source is chosen below.
                _satellites.Add(SatelliteLauncher.Satellite.Guardata, _generalConfig.IdGuardataProject)

                If _splashManager.IsSplashFormVisible Then
                    _splashManager.CloseWaitForm()
                End If

                _dataSource = CurrentConfigProjects.GeneralConfig.DataSource
                If Not String.IsNullOrWhiteSpace(_dataSource) Then
                    ' The name is upper-cased, so any casing matches. A name outside these four
                    ' opens nothing and shows no message.
                    Select Case _dataSource.ToUpper()
                        Case "AUDITANET"
                            SatelliteLauncher.ShowSatelliteReport(_satellites, _uuid, CInt(_projectId), SatelliteLauncher.Satellite.AuditaNet, True)
                        Case "GUARDATA"
                            SatelliteLauncher.ShowSatelliteReport(_satellites, _uuid, CInt(_projectId), SatelliteLauncher.Satellite.Guardata, True)
                        Case "VALIDANET"
                            SatelliteLauncher.ShowSatelliteReport(_satellites, _uuid, CInt(_projectId), SatelliteLauncher.Satellite.ValidaNet, True)
                        Case "FACTURAK"
                            SatelliteLauncher.ShowSatelliteReport(_satellites, _uuid, CInt(_projectId), SatelliteLauncher.Satellite.Facturak, True)
                    End Select
                Else
                    MessageBox.Show("No existe origen de datos configurado.", "Advertencia", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

                ' Restores the starting project. If anything above throws, the Catch restores it.
                ConfigureProject(CurrentProjectId)
                ' Clearing the selection means the next action needs a new pick.
                DataView.ClearSelection()
            End If
        Catch Ex As Exception
            ' Restores the starting project on failure. If CurrentProjectId is still 0, this call
            ' does nothing.
            ConfigureProject(CurrentProjectId)
            MessageBox.Show(String.Format("Error {0}", Ex.Message), "CancelaNET", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            bEnableEvents = True
            Me.Cursor = Cursors.Default
            ' Clears the status message that was set when the action started.
            MyBase.SetProgramMessage(String.Empty)
            If _splashManager.IsSplashFormVisible Then
                _splashManager.CloseWaitForm()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Fetches the XML for one selected data row from the configured data source and shows it in a
    ''' modal viewer.
    ''' </summary>
    Private Sub ViewXmlButton_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles ViewXmlButton.ItemClick
        Dim _splashManager As New DevExpress.XtraSplashScreen.SplashScreenManager(Me, GetType(WaitForm1), True, False)

        Try
            If bEnableEvents = True Then
                bEnableEvents = False
                Me.Cursor = Cursors.WaitCursor
                ' Unlike the report action, the wait form is shown before the selection checks, so
                ' each early exit closes it first.
                _splashManager.ShowWaitForm()
                _splashManager.SetWaitFormCaption("Por favor espere")
                _splashManager.SetWaitFormDescription("Consultando XML...")
                MyBase.SetProgramMessage("Consultando XML del satelite...")

                Dim _satellites As Dictionary(Of SatelliteLauncher.Satellite, Integer)
                Dim _xml As String
                Dim _selectedRows As New List(Of Integer)()
                Dim _uuid As String
                Dim _projectId As Integer
                Dim _rowHandle As Integer
                Dim _dataSource As String

                ' Group-row handles are skipped, the same way as in the report action.
                For Each _selected As Integer In DataView.GetSelectedRows()
                    If Not DataView.IsGroupRow(_selected) Then
                        _selectedRows.Add(_selected)
                    End If
                Next

                If _selectedRows.Count <= 0 Then
                    If _splashManager.IsSplashFormVisible Then
                        _splashManager.CloseWaitForm()
                    End If
                    MessageBox.Show("Seleccione un registro.", "Advertencia", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                If _selectedRows.Count > 1 Then
                    If _splashManager.IsSplashFormVisible Then
                        _splashManager.CloseWaitForm()
                    End If
                    MessageBox.Show("Seleccione solo un registro para consultar el XML.", "Advertencia", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                _rowHandle = _selectedRows(0)
                Dim _rfc As String = CStr(DataView.GetRowCellValue(_rowHandle, If(_mode = 0, "RFCEmisor", "RFC")))
                _uuid = CStr(DataView.GetRowCellValue(_rowHandle, "UUID"))
                ' The conversion happens here, before the RFC lookup, so a blank or non-numeric
                ' ProjectId fails before CONFIG is switched.
                _projectId = CInt(DataView.GetRowCellValue(_rowHandle, "ProjectId"))
                LoadProjectIdByRfc(_rfc)

                Dim _generalConfig As LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.Facturak.CLS_GeneralConfigInfo = New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.Facturak.CLS_GeneralConfigBAL().LoadGeneralConfiguracion()
                _satellites = New Dictionary(Of SatelliteLauncher.Satellite, Integer)()
                _satellites.Add(SatelliteLauncher.Satellite.Guardata, _generalConfig.IdGuardataProject)

                _dataSource = CurrentConfigProjects.GeneralConfig.DataSource
                If Not String.IsNullOrWhiteSpace(_dataSource) Then
                    ' Starts empty, so a data source name outside the four cases still opens the
                    ' viewer, with empty XML.
                    _xml = String.Empty
                    Select Case _dataSource.ToUpper()
                        Case "AUDITANET"
                            _xml = SatelliteLauncher.GetSatelliteXml(_satellites, _uuid, _projectId, SatelliteLauncher.Satellite.AuditaNet, True)
                        Case "GUARDATA"
                            _xml = SatelliteLauncher.GetSatelliteXml(_satellites, _uuid, _projectId, SatelliteLauncher.Satellite.Guardata, True)
                        Case "VALIDANET"
                            _xml = SatelliteLauncher.GetSatelliteXml(_satellites, _uuid, _projectId, SatelliteLauncher.Satellite.ValidaNet, True)
                        Case "FACTURAK"
                            _xml = SatelliteLauncher.GetSatelliteXml(_satellites, _uuid, _projectId, SatelliteLauncher.Satellite.Facturak, True)
                    End Select

                    ' Closed before the dialog opens so that it does not stay on top of the
                    ' viewer.
                    If _splashManager.IsSplashFormVisible Then
                        _splashManager.CloseWaitForm()
                    End If

                    ' The viewer receives a receipt object whose only value set is the XML.
                    Dim _xmlViewer As New xFEC750010(New CLS_ComprobanteInfo() With {.CFDXML = _xml})
                    _xmlViewer.StartPosition = FormStartPosition.CenterParent
                    ' ShowDialog blocks until the viewer closes, so the restore below runs only
                    ' after the user closes it.
                    _xmlViewer.ShowDialog()
                Else
                    MessageBox.Show("No existe origen de datos configurado para consultar el XML.", "Advertencia", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

                ' Same restore as the report action, also done by the Catch if anything above throws.
                ConfigureProject(CurrentProjectId)
                DataView.ClearSelection()
            End If
        Catch Ex As Exception
            ' Restores the starting project on failure, as in the report action.
            ConfigureProject(CurrentProjectId)
            MessageBox.Show(String.Format("Error {0}", Ex.Message), "CancelaNET", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            bEnableEvents = True
            Me.Cursor = Cursors.Default
            MyBase.SetProgramMessage(String.Empty)
            If _splashManager.IsSplashFormVisible Then
                _splashManager.CloseWaitForm()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Supplies the tooltip for status cells. The integer status in the hovered cell picks a fixed
    ''' explanatory text.
    ''' </summary>
    Private Sub HintController_GetActiveObjectInfo(sender As Object, e As DevExpress.Utils.ToolTipControllerGetActiveObjectInfoEventArgs) Handles HintController.GetActiveObjectInfo
        Try

            ' With no rows there is nothing to explain, so no tooltip is set.
            If DataView.RowCount = 0 Then
                Exit Sub
            End If

            Dim info As DevExpress.Utils.ToolTipControlInfo = Nothing
            ' Finds the view under the mouse. If there is none, no tooltip is set.
            Dim _gridView As GridView = CType(DataGrid.GetViewAt(e.ControlMousePosition), GridView)
            If _gridView Is Nothing Then
                Return
            End If
            Dim hitInfo As GridHitInfo = _gridView.CalcHitInfo(e.ControlMousePosition)
            Dim _tooltip_text As String = String.Empty

            ' Only cells in the status column get a tooltip.
            If hitInfo.InRowCell AndAlso hitInfo.Column.Name.Equals(StatusColumn.Name) Then

                ' CInt of an empty cell gives 0. A non-numeric cell throws, and the Catch below
                ' shows a message box.
                Dim _Cantidad_Libres As Integer = CInt(_gridView.GetRowCellValue(hitInfo.RowHandle, hitInfo.Column))

                _tooltip_text = String.Empty


                Dim _calchitinfo As GridHitInfo = _gridView.CalcHitInfo(e.ControlMousePosition)

                ' Only 2, 3, 4, 5, 7 and 8 have text. Other values, such as 6, leave the text
                ' empty, but a tooltip object is still created below.
                Select Case _Cantidad_Libres
                    Case 2
                        _tooltip_text = "Se puede solicitar Guardata para UUID"
                    Case 3
                        _tooltip_text = "UUID sin comprobante asociado, se solicitara 1 Guardatas, de lo contrario presenta el estatus de la validacion del comprobante"
                    Case 4
                        _tooltip_text = "UUID sin comprobante asociado, presenta estatus de la validacion del UUID"
                    Case 5
                        _tooltip_text = "UUID en Guardata sin solicitar a negocio, la oficina central mandará el acuse que se libero"
                    Case 7
                        _tooltip_text = "UUID liberado a Proveedora Delta, se consumio Guardata"
                    Case 8
                        _tooltip_text = "UUID Liberado exitosamente"
                End Select

                If _calchitinfo.HitTest = GridHitTest.RowCell Or _calchitinfo.HitTest = GridHitTest.GroupPanel Then
                    ' The key combines the hit type and the row handle, for example "RowCell3" for
                    ' row 3. Moving to another row gives a new key, which the controller treats as
                    ' a new tooltip.
                    Dim hash As [Object] = String.Concat(_calchitinfo.HitTest.ToString(), _calchitinfo.RowHandle.ToString())
                    info = New DevExpress.Utils.ToolTipControlInfo(hash, _tooltip_text)
                End If

                'Set tooltip info
                If info IsNot Nothing Then
                    e.Info = info
                End If
            End If
        Catch Ex As Exception
            MessageBox.Show(String.Format("Error {0}", Ex.Message), "Advertencia", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub AboutButton_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles AboutButton.ItemClick
        Try
            Dim _mensaje As String

            ' Each Format call appends one line and a newline to the text built so far.
            _mensaje = String.Format("CanceladorCFDI Facturako resolver este ticket de forma manual{0}", Environment.NewLine)
            _mensaje = String.Format("{0}Seleccione el inicio del mes en el filtro.{1}", _mensaje, Environment.NewLine)
            _mensaje = String.Format("{0}Se va a cargar la informacion de TODO el mes seleccionado puede tardar en procesar debido a esto.{1}", _mensaje, Environment.NewLine)
            _mensaje = String.Format("{0}Tomar en cuenta DOBLE CLICK sobre los UUID consultar esta operando en el tiempo seleccionado.{1}", _mensaje, Environment.NewLine)
            _mensaje = String.Format("{0}ESCENARIO 1: consultar guardata de la discrepancia de un UUID.{1}", _mensaje, Environment.NewLine)
            _mensaje = String.Format("{0}ESCENARIO 2: agrupar por UUID, encontrar UUID para liberar, seleccionar el detallado y presionar el boton RE_PROCESAR LIBERACION{1}", _mensaje, Environment.NewLine)
            _mensaje = String.Format("{0}ESCENARIO 3: seleccionar un UUID y presionar el boton Ver XML para consultar su comprobante.{1}", _mensaje, Environment.NewLine)
            _mensaje = String.Format("{0}En caso de URGENCIA comunicarse al soporte tecnico.", _mensaje, Environment.NewLine)

            MessageBox.Show(_mensaje, "Acerca De...", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch Ex As Exception
            ' Rethrowing from an event handler sends the error to the application's
            ' unhandled-exception handling, not to a message box.
            Throw New Exception(String.Format("Error {0}", Ex.Message))
        End Try
    End Sub

    Private Sub PlaceholderButton_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles PlaceholderButton.ItemClick

    End Sub

End Class
