' Lists invoice cancellation records for one or more configured projects in a grouped DevExpress
' grid. From that grid the user can query pending responses, accept or reject requests, check a
' record against a web service, and open its XML, acknowledgement or report. Load reads the
' project list into _config, activates each project and fills the grid through
' BuildCancelationsTable, which merges the per-project results into one master table with a detail
' relation. Activating a project rewrites the process-wide CONFIG connection strings, so each row
' action switches to the row's project before it creates any business-layer object. Batch accept
' and reject run ProcessCancelations on a worker thread, which reports progress and per-row
' results as named steps that BackgroundCallBack_GralCallBack applies to the splash and the grid.
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraSplashScreen
Imports LORVAVEX.MINETRA.Satelites.CancelaNET.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.CancelaNET.EntityObjects
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.Facturak.EntityObjects
Imports LORVAVEX.PROCNASA.BackgroundTask

''' <summary>
''' The cancellation type has to be set through SetCancelationType before the form loads. Load, the
''' grid captions and grouping, and the choice of RFC column in most actions all branch on it.
''' </summary>
Public NotInheritable Class CancelationsForm
    ''' <summary>
    ''' Maps a project RFC to the UUIDs already consulted for it. While it has no entries,
    ''' BuildCancelationsTable asks for pending records. Once it holds any entry, every rebuild asks
    ''' each project only for the UUIDs listed under that project's RFC. Load seeds it from the
    ''' first table, and ProcessItem adds the UUIDs each consultation reports.
    ''' </summary>
    Private _consultedUuids As New Dictionary(Of String, List(Of String))
    ''' <summary>
    ''' Read once when the form is constructed. ActivateProjectLicense later rewrites
    ''' CONFIG.ProjectCode, but this field keeps the starting value, so the configuration file path
    ''' built in LoadCancelationConfig stays tied to the project that was active when the form was
    ''' created.
    ''' </summary>
    Private IdLicense As String = LORVAVEX.PROCNASA.GLOBAL.CONFIG.ProjectCode
    ''' <summary>
    ''' Holds the project list and general settings. It stays Nothing until LoadCancelationConfig
    ''' succeeds, and most methods below loop over ProjectsConfig without checking for Nothing.
    ''' </summary>
    Private _config As CLS_CancelacionConfig_Info
    ''' <summary>
    ''' Runs ProcessCancelations on its own thread and raises GralCallBack for each step that method
    ''' fires. It is created and wired in Load, so the batch actions depend on Load having run.
    ''' </summary>
    Private _backgroundCallBack As CLS_BackgroundCallBack
    ''' <summary>
    ''' Progress-bar overlay driven only by the start, progress and finish steps of the background
    ''' work. It is separate from the SplashScreenManager wait forms that each click handler creates
    ''' for itself.
    ''' </summary>
    Private _loadingSplash As LORVAVEX.PROCNASA.Controls.CTRL_LoadingSplash
    ''' <summary>
    ''' Decides which records are listed and how the grid and actions behave; it is read through
    ''' GetCancelationType everywhere.
    ''' </summary>
    Private _cancelationType As CLS_FacturasCancelacion_Info.eTipoCancelacion

    Sub New()
        Me.InitializeComponent()
    End Sub

    Public Function GetCancelationType() As CLS_FacturasCancelacion_Info.eTipoCancelacion
        Return _cancelationType
    End Function

    ''' <summary>
    ''' Call this before the form is shown. Load fixes captions, grouping and group visibility from
    ''' this value, while the click handlers read it again on every click.
    ''' </summary>
    Public Sub SetCancelationType(value As CLS_FacturasCancelacion_Info.eTipoCancelacion)
        _cancelationType = value
    End Sub

    ''' <summary>
    ''' Prepares the form in a fixed order: it wires the background callback, loads the project
    ''' configuration, adapts caption and grouping to the cancellation type, activates each project,
    ''' and then builds the grid. Any exception along the way is shown in a message box, and the
    ''' form stays open with whatever was set up before the failure.
    ''' </summary>
    Private Sub CancelationsForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' bEnableEvents works as a re-entry guard. Each handler runs only while it is True, clears
        ' it for the duration, and sets it back in Finally. The batch actions are the exception:
        ' they leave it cleared until the background finish step restores it.
        If bEnableEvents Then
            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Try
                FormNameBarStaticItem.Caption = Me.Name
                _backgroundCallBack = New CLS_BackgroundCallBack()
                ' The handler has to be attached before any batch action starts; otherwise steps
                ' fired from ProcessCancelations would reach no listener.
                AddHandler _backgroundCallBack.GralCallBack, AddressOf BackgroundCallBack_GralCallBack
                ' The overlay is created hidden here. It is shown only when the start step arrives
                ' from the worker.
                _loadingSplash = New LORVAVEX.PROCNASA.Controls.CTRL_LoadingSplash(Me, LORVAVEX.PROCNASA.Controls.CTRL_LoadingSplash.eLoadingType.ProgressBar, DevExpress.Utils.HorzAlignment.Center)
                ' Must run before the project loops below and before BuildCancelationsTable, which
                ' all dereference _config.ProjectsConfig.
                LoadCancelationConfig()
                If _config IsNot Nothing AndAlso _config.ProjectsConfig IsNot Nothing Then
                    ' With one project, the formatted title suffix includes that project's RFC.
                    ' With several, a fixed suffix is added instead. An empty list leaves the
                    ' title unchanged, because the ElseIf needs a count above zero.
                    If _config.ProjectsConfig.Count = 1 Then
                        Me.Text = Me.Text & String.Format(StringTable.GetString(-1043500510), _config.ProjectsConfig(0).RFC)
                    ElseIf _config.ProjectsConfig.Count > 0 Then
                        Me.Text = Me.Text & StringTable.GetString(-1043500490)
                    End If
                End If
                ' Issued records are grouped by the reason column. Received records are grouped by
                ' the provider RFC column and hide the consult group and the alternate XML item.
                ' Grouping is set before data is bound, so the first load already appears grouped.
                Select Case GetCancelationType()
                    Case CLS_FacturasCancelacion_Info.eTipoCancelacion.Emitidas
                        InvoicesView.ViewCaption = StringTable.GetString(-1043500541)
                        ReasonColumn.GroupIndex = 0
                        ReasonColumn.Group()
                    Case CLS_FacturasCancelacion_Info.eTipoCancelacion.Recibidas
                        InvoicesView.ViewCaption = StringTable.GetString(-1043500473)
                        ProviderRfcColumn.GroupIndex = 0
                        ProviderRfcColumn.Group()
                        ' BuildCancelationsTable can make this group visible again when the user's
                        ' classifications do not restrict the listing.
                        ProcessGroup.Visible = False
                        ViewXmlAltItem.Visibility = BarItemVisibility.Never
                End Select
                ' Accept and reject are offered only for types other than issued records.
                AcceptRejectGroup.Visible = GetCancelationType() <> CLS_FacturasCancelacion_Info.eTipoCancelacion.Emitidas
                ' Each project is activated in turn because the business objects read their
                ' connection strings from the global configuration. For received records, each
                ' project also completes missing invoice data before the table is built.
                For Each project As CancelacionConfigProjectsConfig In _config.ProjectsConfig
                    ActivateProjectLicense(project.ProjectId)
                    If GetCancelationType() = CLS_FacturasCancelacion_Info.eTipoCancelacion.Recibidas Then
                        Dim cancelacion As New CLS_CancelacionCFDI()
                        ' Every CLS_CancelacionCFDI created in this form gets its invoice and
                        ' Guardata helpers from ConfigureCancelacion before any other call on it.
                        ConfigureCancelacion(cancelacion)
                        cancelacion.AutoCompletarInformacionComprobantes()
                    End If
                Next
                ' The first build passes True for refreshStatus. Later rebuilds from the single
                ' accept and reject actions pass False.
                MainGrid.DataSource = BuildCancelationsTable(True)
                If MainGrid.DataSource IsNot Nothing Then
                    Dim table As DataTable = TryCast(MainGrid.DataSource, DataTable)
                    If table IsNot Nothing Then
                        For Each row As DataRow In table.Rows
                            ' The RFC key follows the cancellation type and matches the column the
                            ' row actions read for activation. Issued records key by one RFC
                            ' column and received records by the project RFC column, so the same
                            ' project maps to the same key that ProcessItem later uses.
                            Dim rfc As String = row(If(GetCancelationType() = CLS_FacturasCancelacion_Info.eTipoCancelacion.Emitidas, StringTable.GetString(-1043502163), StringTable.GetString(-1043502111))).ToString()
                            Dim uuid As String = row(StringTable.GetString(-1043504107)).ToString()
                            ' Rows whose UUID cell is DBNull or blank are skipped. A row that
                            ' passes adds its UUID to _consultedUuids, which from then on switches
                            ' BuildCancelationsTable to UUID-based queries.
                            If Not IsDBNull(row(StringTable.GetString(-1043504107))) AndAlso Not String.IsNullOrWhiteSpace(CStr(row(StringTable.GetString(-1043504107)))) Then
                                ' No duplicate check is made here; every qualifying row appends
                                ' its UUID to the list for its RFC.
                                If _consultedUuids.ContainsKey(rfc) Then
                                    _consultedUuids(rfc).Add(uuid)
                                Else
                                    _consultedUuids.Add(rfc, New List(Of String) From {uuid})
                                End If
                            End If
                        Next
                    End If
                End If
            Catch ex As Exception
                MessageBox.Show(String.Format(StringTable.GetString(-1043512811), ex.Message), StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                Me.Cursor = Cursors.Default
                bEnableEvents = True
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Asks the service layer for pending responses. For issued records it first checks and groups
    ''' the selected rows. It then runs one consultation per project, records every UUID reported as
    ''' consulted, and rebuilds the grid from those UUIDs.
    ''' </summary>
    Private Sub ProcessItem_ItemClick(sender As Object, e As ItemClickEventArgs) Handles ProcessItem.ItemClick
        If bEnableEvents Then
            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            ' Passing True as the third argument gives the wait form its own parent handling. It
            ' is shown only after the user confirms.
            Dim splash As New SplashScreenManager(Me, GetType(LORVAVEX.MINETRA.WinForms.WaitForm1), True, False)
            Try
                Dim uuidsByRfc As New Dictionary(Of String, List(Of String))
                ' Only issued records need a selection. Received records go straight to the
                ' confirmation and consult every project without a UUID list.
                If GetCancelationType() = CLS_FacturasCancelacion_Info.eTipoCancelacion.Emitidas Then
                    Dim table As DataTable = TryCast(MainGrid.DataSource, DataTable)
                    If table Is Nothing OrElse table.Rows.Count <= 0 Then
                        If splash.IsSplashFormVisible Then
                            splash.CloseWaitForm()
                        End If
                        MessageBox.Show(StringTable.GetString(-1043500088), StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return
                    End If
                    Dim rows As New List(Of Integer)
                    ' GetSelectedRows can include group rows, which carry no data cells, so they
                    ' are dropped before any cell is read. The same filter is repeated in every
                    ' single-row action.
                    For Each selectedRow As Integer In InvoicesView.GetSelectedRows()
                        If Not InvoicesView.IsGroupRow(selectedRow) Then
                            rows.Add(selectedRow)
                        End If
                    Next
                    If rows.Count <= 0 Then
                        If splash.IsSplashFormVisible Then
                            splash.CloseWaitForm()
                        End If
                        MessageBox.Show(StringTable.GetString(-1043500233), StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return
                    End If
                    ' Every selected row must have status value 6. The first row that does not
                    ' stops the whole action with a message naming its folio, before anything is
                    ' queried. For example, if three rows have statuses 6, 6 and 4, the third row
                    ' is reported and no project is consulted.
                    For Each rowHandle As Integer In rows
                        Dim status As Integer = CInt(InvoicesView.GetRowCellValue(rowHandle, StringTable.GetString(-1043504011)))
                        Dim folioSerie As String = CStr(InvoicesView.GetRowCellValue(rowHandle, StringTable.GetString(-1043502121)))
                        Dim folioNumber As String = CStr(InvoicesView.GetRowCellValue(rowHandle, StringTable.GetString(-1043502277)))
                        Dim rfc As String = CStr(InvoicesView.GetRowCellValue(rowHandle, StringTable.GetString(-1043502163)))
                        If status <> 6 Then
                            MessageBox.Show(String.Format(StringTable.GetString(-1043500263), folioSerie, folioNumber), StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Return
                        End If
                        Dim uuid As String = InvoicesView.GetRowCellValue(rowHandle, StringTable.GetString(-1043504107)).ToString()
                        ' Groups UUIDs by the row's RFC. If two selected rows share an RFC, they
                        ' produce a single key with a two-item list, which later goes to the
                        ' project whose RFC matches.
                        If uuidsByRfc.ContainsKey(rfc) Then
                            uuidsByRfc(rfc).Add(uuid)
                        Else
                            uuidsByRfc.Add(rfc, New List(Of String) From {uuid})
                        End If
                    Next
                End If
                ' Anything other than Yes returns here. The Finally block still clears the status
                ' message and restores the cursor and the guard.
                If MessageBox.Show(String.Format(StringTable.GetString(-1043510121), StringTable.GetString(-1043519999)), StringTable.GetString(-1043510268), MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
                    Return
                End If
                splash.ShowWaitForm()
                splash.SetWaitFormCaption(StringTable.GetString(-1043520254))
                splash.SetWaitFormDescription(StringTable.GetString(-1043510249))
                SetProgramMessage(StringTable.GetString(-1043510156))
                ' One list is shared by every project's consultation call and is filled by the
                ' calls themselves. Only LastConsultedUUIDs, read after each call, feeds
                ' _consultedUuids.
                Dim consultedUuids As New List(Of String)
                For Each project As CancelacionConfigProjectsConfig In _config.ProjectsConfig
                    ' Activation comes before the CLS_CancelacionCFDI instance is created, so the
                    ' instance works against this project's databases.
                    ActivateProjectLicense(project.ProjectId)
                    Dim cancelacion As New CLS_CancelacionCFDI()
                    ConfigureCancelacion(cancelacion)
                    Select Case GetCancelationType()
                        Case CLS_FacturasCancelacion_Info.eTipoCancelacion.Emitidas
                            ' A project with no selected rows still gets a call, with an empty
                            ' list. The literal 0 and True are passed through unchanged.
                            cancelacion.ConsultarRespuestasPendientesDeClientes(0, consultedUuids, If(uuidsByRfc.ContainsKey(project.RFC), uuidsByRfc(project.RFC), New List(Of String)), True)
                        Case CLS_FacturasCancelacion_Info.eTipoCancelacion.Recibidas
                            ' Received records are consulted and then completed per project, in
                            ' that order, before the grid is rebuilt.
                            cancelacion.ConsultarRespuestasPendientesAProveedores(consultedUuids, True)
                            cancelacion.AutoCompletarInformacionComprobantes()
                    End Select
                    ' Merges this project's consulted UUIDs into _consultedUuids under the
                    ' project's RFC, adding only UUIDs not yet listed. Repeated consultations
                    ' therefore never duplicate entries.
                    If cancelacion.LastConsultedUUIDs IsNot Nothing AndAlso cancelacion.LastConsultedUUIDs.Count > 0 Then
                        For Each uuid As String In cancelacion.LastConsultedUUIDs
                            If _consultedUuids.ContainsKey(project.RFC) Then
                                If Not _consultedUuids(project.RFC).Contains(uuid) Then
                                    _consultedUuids(project.RFC).Add(uuid)
                                End If
                            Else
                                _consultedUuids.Add(project.RFC, New List(Of String) From {uuid})
                            End If
                        Next
                    End If
                Next
                ' The rebuild refreshes statuses only for received records. For issued records it
                ' relies on the consultation that just ran.
                MainGrid.DataSource = BuildCancelationsTable(GetCancelationType() = CLS_FacturasCancelacion_Info.eTipoCancelacion.Recibidas)
                InvoicesView.BestFitColumns()
                If splash.IsSplashFormVisible Then
                    splash.CloseWaitForm()
                End If
                MessageBox.Show(StringTable.GetString(-1043510207), StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                If splash.IsSplashFormVisible Then
                    splash.CloseWaitForm()
                End If
                MessageBox.Show(ex.Message, StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                ' This close covers the early returns above as well as the success and error
                ' paths, since the Finally block runs on each of them.
                If splash.IsSplashFormVisible Then
                    splash.CloseWaitForm()
                End If
                SetProgramMessage(String.Empty)
                Me.Cursor = Cursors.Default
                bEnableEvents = True
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Opens the report for exactly one selected record. It activates the row's project, reads that
    ''' project's Guardata project id, and passes it to ShowSatelliteReport along with the UUID and
    ''' the row's project id.
    ''' </summary>
    Private Sub SendItem_ItemClick(sender As Object, e As ItemClickEventArgs) Handles SendItem.ItemClick
        If bEnableEvents Then
            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Dim splash As New SplashScreenManager(Me, GetType(LORVAVEX.MINETRA.WinForms.WaitForm1), True, False)
            Try
                SetProgramMessage(StringTable.GetString(-1043509835))
                Dim rows As New List(Of Integer)
                Dim rowHandle As Integer
                ' Zero data rows and more than one data row each end with their own message. Only
                ' a single non-group row continues.
                For Each selectedRow As Integer In InvoicesView.GetSelectedRows()
                    If Not InvoicesView.IsGroupRow(selectedRow) Then
                        rows.Add(selectedRow)
                    End If
                Next
                If rows.Count <= 0 Then
                    If splash.IsSplashFormVisible Then
                        splash.CloseWaitForm()
                    End If
                    MessageBox.Show(StringTable.GetString(-1043509857), StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                If rows.Count > 1 Then
                    If splash.IsSplashFormVisible Then
                        splash.CloseWaitForm()
                    End If
                    MessageBox.Show(StringTable.GetString(-1043509796), StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                splash.ShowWaitForm()
                splash.SetWaitFormCaption(StringTable.GetString(-1043520254))
                splash.SetWaitFormDescription(StringTable.GetString(-1043509995))
                rowHandle = rows(0)
                Dim uuid As String = CStr(InvoicesView.GetRowCellValue(rowHandle, StringTable.GetString(-1043504107)))
                ' The project id is read as a string here and converted with CInt when the report
                ' is opened, so a non-numeric cell fails there and reaches the Catch.
                Dim projectId As String = CStr(InvoicesView.GetRowCellValue(rowHandle, StringTable.GetString(-1043498127)))
                Dim rfc As String = CStr(InvoicesView.GetRowCellValue(rowHandle, If(GetCancelationType() = CLS_FacturasCancelacion_Info.eTipoCancelacion.Emitidas, StringTable.GetString(-1043502163), StringTable.GetString(-1043502111))))
                ' Must come before LoadGeneralConfiguracion, because that call reads the general
                ' configuration of whichever project is active. An RFC not found in the
                ' configuration throws, and the Catch shows the error.
                ActivateProjectByRfc(rfc)
                Dim generalConfig As LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.Facturak.CLS_GeneralConfigInfo = New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.Facturak.CLS_GeneralConfigBAL().LoadGeneralConfiguracion()
                ' Only the Guardata satellite is mapped, and its id comes from the row's project.
                Dim projects As New Dictionary(Of SatelliteLauncher.Satellite, Integer)
                projects.Add(SatelliteLauncher.Satellite.Guardata, generalConfig.IdGuardataProject)
                ' The wait form is closed before ShowSatelliteReport runs.
                If splash.IsSplashFormVisible Then
                    splash.CloseWaitForm()
                End If
                ' The satellite argument is eFacturas for issued records and AuditaNET for
                ' received ones, matching the choice made in the XML viewers.
                SatelliteLauncher.ShowSatelliteReport(projects, uuid, CInt(projectId), If(GetCancelationType() = CLS_FacturasCancelacion_Info.eTipoCancelacion.Emitidas, SatelliteLauncher.Satellite.eFacturas, SatelliteLauncher.Satellite.AuditaNET), True)
            Catch ex As Exception
                If splash.IsSplashFormVisible Then
                    splash.CloseWaitForm()
                End If
                MessageBox.Show(String.Format(StringTable.GetString(-1043509905), ex.Message), StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                If splash.IsSplashFormVisible Then
                    splash.CloseWaitForm()
                End If
                SetProgramMessage(String.Empty)
                bEnableEvents = True
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Fetches and displays the XML of the one selected record. It follows the same project
    ''' activation and Guardata mapping as SendItem, but shows the wait form before it checks the
    ''' selection.
    ''' </summary>
    Private Sub ViewXmlItem_ItemClick(sender As Object, e As ItemClickEventArgs) Handles ViewXmlItem.ItemClick
        If bEnableEvents Then
            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Dim splash As New SplashScreenManager(Me, GetType(LORVAVEX.MINETRA.WinForms.WaitForm1), True, False)
            Try
                splash.ShowWaitForm()
                splash.SetWaitFormCaption(StringTable.GetString(-1043520254))
                splash.SetWaitFormDescription(StringTable.GetString(-1043509936))
                SetProgramMessage(StringTable.GetString(-1043509570))
                Dim rows As New List(Of Integer)
                Dim rowHandle As Integer
                For Each selectedRow As Integer In InvoicesView.GetSelectedRows()
                    If Not InvoicesView.IsGroupRow(selectedRow) Then
                        rows.Add(selectedRow)
                    End If
                Next
                ' The wait form is already visible here, so each early exit closes it before
                ' showing its message.
                If rows.Count <= 0 Then
                    If splash.IsSplashFormVisible Then
                        splash.CloseWaitForm()
                    End If
                    MessageBox.Show(StringTable.GetString(-1043509857), StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                If rows.Count > 1 Then
                    If splash.IsSplashFormVisible Then
                        splash.CloseWaitForm()
                    End If
                    MessageBox.Show(StringTable.GetString(-1043509612), StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                rowHandle = rows(0)
                Dim rfc As String = CStr(InvoicesView.GetRowCellValue(rowHandle, If(GetCancelationType() = CLS_FacturasCancelacion_Info.eTipoCancelacion.Emitidas, StringTable.GetString(-1043502163), StringTable.GetString(-1043502111))))
                Dim uuid As String = CStr(InvoicesView.GetRowCellValue(rowHandle, StringTable.GetString(-1043504107)))
                ' Unlike SendItem, the project id is converted to Integer when it is read, so a
                ' bad cell fails before activation.
                Dim projectId As Integer = CInt(InvoicesView.GetRowCellValue(rowHandle, StringTable.GetString(-1043498127)))
                ActivateProjectByRfc(rfc)
                Dim generalConfig As LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.Facturak.CLS_GeneralConfigInfo = New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.Facturak.CLS_GeneralConfigBAL().LoadGeneralConfiguracion()
                ' The XML is requested for the row's UUID and project, with the satellite chosen
                ' by cancellation type.
                Dim xml As String = SatelliteLauncher.GetSatelliteXml(New Dictionary(Of SatelliteLauncher.Satellite, Integer) From {{SatelliteLauncher.Satellite.Guardata, generalConfig.IdGuardataProject}}, uuid, projectId, If(GetCancelationType() = CLS_FacturasCancelacion_Info.eTipoCancelacion.Emitidas, SatelliteLauncher.Satellite.eFacturas, SatelliteLauncher.Satellite.AuditaNET), True)
                If splash.IsSplashFormVisible Then
                    splash.CloseWaitForm()
                End If
                ' The returned string is wrapped in a new CLS_ComprobanteInfo and shown modally
                ' over this form. An empty result is passed to the viewer unchanged.
                Dim viewer As New LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms.xFEC750010(New LORVAVEX.MINETRA.Satelites.Facturak.CLS_ComprobanteInfo() With {.CFDXML = xml})
                viewer.StartPosition = FormStartPosition.CenterParent
                viewer.ShowDialog()
            Catch ex As Exception
                If splash.IsSplashFormVisible Then
                    splash.CloseWaitForm()
                End If
                MessageBox.Show(String.Format(StringTable.GetString(-1043509556), ex.Message), StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                If splash.IsSplashFormVisible Then
                    splash.CloseWaitForm()
                End If
                SetProgramMessage(String.Empty)
                Me.Cursor = Cursors.Default
                bEnableEvents = True
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same flow as ViewXmlItem, but it requests the cancellation acknowledgement through
    ''' GetSatelliteCancelAck. Load hides this item for received records.
    ''' </summary>
    Private Sub ViewXmlAltItem_ItemClick(sender As Object, e As ItemClickEventArgs) Handles ViewXmlAltItem.ItemClick
        If bEnableEvents Then
            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Dim splash As New SplashScreenManager(Me, GetType(LORVAVEX.MINETRA.WinForms.WaitForm1), True, False)
            Try
                splash.ShowWaitForm()
                splash.SetWaitFormCaption(StringTable.GetString(-1043520254))
                splash.SetWaitFormDescription(StringTable.GetString(-1043509707))
                SetProgramMessage(StringTable.GetString(-1043509751))
                Dim rows As New List(Of Integer)
                Dim rowHandle As Integer
                For Each selectedRow As Integer In InvoicesView.GetSelectedRows()
                    If Not InvoicesView.IsGroupRow(selectedRow) Then
                        rows.Add(selectedRow)
                    End If
                Next
                If rows.Count <= 0 Then
                    If splash.IsSplashFormVisible Then
                        splash.CloseWaitForm()
                    End If
                    MessageBox.Show(StringTable.GetString(-1043509662), StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                If rows.Count > 1 Then
                    If splash.IsSplashFormVisible Then
                        splash.CloseWaitForm()
                    End If
                    MessageBox.Show(StringTable.GetString(-1043509314), StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                rowHandle = rows(0)
                Dim rfc As String = CStr(InvoicesView.GetRowCellValue(rowHandle, If(GetCancelationType() = CLS_FacturasCancelacion_Info.eTipoCancelacion.Emitidas, StringTable.GetString(-1043502163), StringTable.GetString(-1043502111))))
                ' The UUID and project id come from the same row whose RFC drives activation
                ' below.
                Dim uuid As String = CStr(InvoicesView.GetRowCellValue(rowHandle, StringTable.GetString(-1043504107)))
                Dim projectId As Integer = CInt(InvoicesView.GetRowCellValue(rowHandle, StringTable.GetString(-1043498127)))
                ActivateProjectByRfc(rfc)
                Dim generalConfig As LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.Facturak.CLS_GeneralConfigInfo = New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.Facturak.CLS_GeneralConfigBAL().LoadGeneralConfiguracion()
                Dim xml As String = SatelliteLauncher.GetSatelliteCancelAck(New Dictionary(Of SatelliteLauncher.Satellite, Integer) From {{SatelliteLauncher.Satellite.Guardata, generalConfig.IdGuardataProject}}, uuid, projectId, If(GetCancelationType() = CLS_FacturasCancelacion_Info.eTipoCancelacion.Emitidas, SatelliteLauncher.Satellite.eFacturas, SatelliteLauncher.Satellite.AuditaNET), True)
                If splash.IsSplashFormVisible Then
                    splash.CloseWaitForm()
                End If
                ' The acknowledgement goes into the same viewer form, through the CFDXML property.
                Dim viewer As New LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms.xFEC750010(New LORVAVEX.MINETRA.Satelites.Facturak.CLS_ComprobanteInfo() With {.CFDXML = xml})
                viewer.StartPosition = FormStartPosition.CenterParent
                viewer.ShowDialog()
            Catch ex As Exception
                If splash.IsSplashFormVisible Then
                    splash.CloseWaitForm()
                End If
                MessageBox.Show(String.Format(StringTable.GetString(-1043509298), ex.Message), StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                If splash.IsSplashFormVisible Then
                    splash.CloseWaitForm()
                End If
                SetProgramMessage(String.Empty)
                Me.Cursor = Cursors.Default
                bEnableEvents = True
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Accepts one cancellation request. A web-service check must first return estado 0; the stored
    ''' record must then be in process and have an issuer RFC. After the user confirms the recipient
    ''' in a dialog, it accepts the request, notifies the issuer and rebuilds the grid.
    ''' </summary>
    Private Sub AcceptSingleItem_ItemClick(sender As Object, e As ItemClickEventArgs)
        If bEnableEvents Then
            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Dim splash As New SplashScreenManager(Me, GetType(LORVAVEX.MINETRA.WinForms.WaitForm1), True, False)
            Try
                SetProgramMessage(StringTable.GetString(-1043509444))
                Dim cancelInfo As CLS_FacturasCancelacion_Info
                Dim rowHandle As Integer
                Dim rows As New List(Of Integer)
                Dim webServiceConfig As CLS_WebServiceConfig_Info
                Dim notifyErrors, uuid As String
                Dim observations As LORVAVEX.MINETRA.Satelites.Facturak.Entity.CLS_gMaestraObservaciones_Info
                Dim response As CLS_WELLARIO_BAL.ComprobarFacturasaCancelarResponse
                Dim dialog As EmailRecipientDialog
                Dim rfc, folioSerie, folioNumber, notes As String
                For Each selectedRow As Integer In InvoicesView.GetSelectedRows()
                    If Not InvoicesView.IsGroupRow(selectedRow) Then
                        rows.Add(selectedRow)
                    End If
                Next
                ' The empty-selection message here is the same one RejectSingleItem uses.
                If rows.Count <= 0 Then
                    If splash.IsSplashFormVisible Then
                        splash.CloseWaitForm()
                    End If
                    MessageBox.Show(StringTable.GetString(-1043509487), StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                If rows.Count > 1 Then
                    If splash.IsSplashFormVisible Then
                        splash.CloseWaitForm()
                    End If
                    MessageBox.Show(StringTable.GetString(-1043509439), StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                rowHandle = rows(0)
                ' The RFC column follows the cancellation type, and activation must come before
                ' any business object or configuration below is created.
                rfc = CStr(InvoicesView.GetRowCellValue(rowHandle, If(GetCancelationType() = CLS_FacturasCancelacion_Info.eTipoCancelacion.Emitidas, StringTable.GetString(-1043502163), StringTable.GetString(-1043502111))))
                ActivateProjectByRfc(rfc)
                Dim generalConfig As LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.Facturak.CLS_GeneralConfigInfo = New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.Facturak.CLS_GeneralConfigBAL().LoadGeneralConfiguracion()
                uuid = InvoicesView.GetRowCellValue(rowHandle, StringTable.GetString(-1043504107)).ToString()
                folioSerie = InvoicesView.GetRowCellValue(rowHandle, StringTable.GetString(-1043502121)).ToString()
                folioNumber = InvoicesView.GetRowCellValue(rowHandle, StringTable.GetString(-1043502277)).ToString()
                notes = String.Empty
                ' Notes are taken from the first observation field stored for this UUID. If there
                ' is no record or the field is blank, the notes stay empty.
                observations = New LORVAVEX.MINETRA.Satelites.Facturak.Business.CLS_gMaestraObservaciones_BAL().GetEntityObjectByUUID(uuid, Nothing)
                If observations IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(observations.Observaciones1) Then
                    notes = observations.Observaciones1
                End If
                ' The web service settings are looked up by a fixed key. A missing entry or blank
                ' URL stops the action before anything is changed.
                webServiceConfig = New CLS_WebServiceConfig_BAL().GetEntityObject(StringTable.GetString(-1043524466))
                If webServiceConfig Is Nothing OrElse String.IsNullOrWhiteSpace(webServiceConfig.URL) Then
                    MessageBox.Show(String.Format(StringTable.GetString(-1043512728), folioSerie, folioNumber, StringTable.GetString(-1043519999)), StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                Dim wellarioBal As New CLS_WELLARIO_BAL() With {.WebServiceUrl = webServiceConfig.URL, .xmlns = webServiceConfig.XMLNS}
                ' The same request is sent by CheckStatusItem and ProcessCancelations, with a
                ' fixed first argument, the UUID, the row RFC and the notes.
                response = wellarioBal.ComprobarFacturasaCancelar(StringTable.GetString(-1043512555), uuid, rfc, notes)
                ' Only estado 0 continues. Any other value falls to the Else branch, which reports
                ' the folio and the service message without changing the record.
                If response.estado = 0 Then
                    Dim comprobanteBal As New CLS_ComprobanteBAL()
                    Dim cancelacionBal As New CLS_FacturasCancelacion_BAL()
                    cancelInfo = New CLS_FacturasCancelacion_Info()
                    ' The cancellation record is read again from the database, so the checks below
                    ' use stored values rather than the grid's copy.
                    cancelInfo = cancelacionBal.GetCancelacionInfo(uuid)
                    If cancelInfo Is Nothing Then
                        If splash.IsSplashFormVisible Then
                            splash.CloseWaitForm()
                        End If
                        MessageBox.Show(StringTable.GetString(-1043511159), StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return
                    End If
                    ' Only records whose stored status is EnProceso can be accepted. Any other
                    ' status reports the folio and issuer RFC and stops.
                    If cancelInfo.EstatusCancelacion <> LORVAVEX.MINETRA.Satelites.Facturak.CLS_ComprobanteInfo.eEstatusCancelacion.EnProceso Then
                        If splash.IsSplashFormVisible Then
                            splash.CloseWaitForm()
                        End If
                        MessageBox.Show(String.Format(StringTable.GetString(-1043511050), cancelInfo.FolioSerie, cancelInfo.FolioNumber, cancelInfo.RFCEmisor), StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return
                    End If
                    ' An issuer RFC is required because the notification below goes to that
                    ' issuer.
                    If String.IsNullOrWhiteSpace(cancelInfo.RFCEmisor) Then
                        If splash.IsSplashFormVisible Then
                            splash.CloseWaitForm()
                        End If
                        MessageBox.Show(String.Format(StringTable.GetString(-1043511183), cancelInfo.UUID), StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return
                    End If
                    If splash.IsSplashFormVisible Then
                        splash.CloseWaitForm()
                    End If
                    Dim cancelacion As CLS_CancelacionCFDI
                    ' The dialog is prefilled with the row's email cell. The address the user
                    ' confirms overwrites EmailEmisor before the notification.
                    Dim email As String = InvoicesView.GetRowCellValue(rowHandle, StringTable.GetString(-1043511022)).ToString()
                    Dim heading As String = String.Format(StringTable.GetString(-1043510932), cancelInfo.FolioSerie, cancelInfo.FolioNumber, cancelInfo.RFCEmisor)
                    dialog = New EmailRecipientDialog()
                    dialog.SetEmail(email)
                    dialog.SetHeading(heading)
                    ' Any result other than Yes leaves the record untouched; the Finally block
                    ' still resets the UI.
                    If dialog.ShowDialog() = DialogResult.Yes Then
                        splash.ShowWaitForm()
                        splash.SetWaitFormCaption(StringTable.GetString(-1043520254))
                        splash.SetWaitFormDescription(StringTable.GetString(-1043510650))
                        cancelacion = New CLS_CancelacionCFDI()
                        ConfigureCancelacion(cancelacion)
                        ' The acceptance runs first, and its exceptions reach the outer Catch.
                        ' Notification failures are caught separately and collected in
                        ' notifyErrors, so a failed email never undoes an acceptance that already
                        ' happened.
                        cancelacion.AceptarCancelacion(cancelInfo.UUID, String.Empty)
                        notifyErrors = Nothing
                        Try
                            cancelInfo.EmailEmisor = dialog.GetEmail()
                            cancelacion.NotificarRespuestaAProveedor(cancelInfo, False, dialog.GetMessage())
                        Catch notifyEx As Exception
                            notifyErrors &= notifyEx.Message
                        End Try
                        ' The grid is rebuilt with refreshStatus False whether or not the
                        ' notification succeeded.
                        MainGrid.DataSource = BuildCancelationsTable(False)
                        If splash.IsSplashFormVisible Then
                            splash.CloseWaitForm()
                        End If
                        If String.IsNullOrWhiteSpace(notifyErrors) Then
                            MessageBox.Show(StringTable.GetString(-1043510630), StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            ' The caption is the service response message, formatted and cut by
                            ' StringLimit to 50 characters with a suffix.
                            MessageBox.Show(String.Format(StringTable.GetString(-1043510590), notifyErrors), LORVAVEX.PROCNASA.Funciones.StringLimit(String.Format(StringTable.GetString(-1043512547), response.mensaje), 50, StringTable.GetString(-1043512460)), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                    End If
                Else
                    MessageBox.Show(String.Format(StringTable.GetString(-1043512450), folioSerie, folioNumber), LORVAVEX.PROCNASA.Funciones.StringLimit(String.Format(StringTable.GetString(-1043512547), response.mensaje), 50, StringTable.GetString(-1043512460)), MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Catch ex As Exception
                If splash.IsSplashFormVisible Then
                    splash.CloseWaitForm()
                End If
                MessageBox.Show(ex.Message, StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                If splash.IsSplashFormVisible Then
                    splash.CloseWaitForm()
                End If
                SetProgramMessage(String.Empty)
                Me.Cursor = Cursors.Default
                bEnableEvents = True
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Starts a batch accept for the selected rows. A single row prompts for the recipient and
    ''' message; several rows need a Yes/No confirmation. The work itself runs in
    ''' ProcessCancelations on the background thread.
    ''' </summary>
    Private Sub AcceptItem_ItemClick(sender As Object, e As ItemClickEventArgs) Handles AcceptItem.ItemClick
        If bEnableEvents Then
            Dim result As DialogResult
            Dim rowHandle As Integer
            Dim uuid, rfc As String
            Dim started As Boolean = False
            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Try
                Dim uuids As New List(Of String)
                Dim senderEmail As String
                Dim responseMessage As String
                Dim rows As New List(Of Integer)
                ' Collects distinct non-blank UUIDs alongside the row handles. For example, three
                ' selected rows where two share a UUID give three handles but two UUIDs, and the
                ' batch later acts on two records.
                For Each rowHandle In InvoicesView.GetSelectedRows()
                    If Not InvoicesView.IsGroupRow(rowHandle) Then
                        rows.Add(rowHandle)
                        uuid = InvoicesView.GetRowCellValue(rowHandle, StringTable.GetString(-1043504107)).ToString()
                        If Not String.IsNullOrWhiteSpace(uuid) AndAlso Not uuids.Contains(uuid) Then
                            uuids.Add(uuid)
                        End If
                    End If
                Next
                result = DialogResult.None
                senderEmail = String.Empty
                responseMessage = String.Empty
                ' The row count, not the UUID count, picks the branch. The result starts as None
                ' so that the empty case and the blank-RFC case never start the batch.
                If rows.Count <= 0 Then
                    MessageBox.Show(StringTable.GetString(-1043506113), StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf rows.Count = 1 Then
                    ' The single row is read through its DataRowView. The rfc column identifies
                    ' the counterpart, and the project RFC column identifies the project to
                    ' activate for the supplier lookup.
                    Dim rowView As DataRowView = CType(InvoicesView.GetRow(rows(0)), DataRowView)
                    Dim email As String = rowView(StringTable.GetString(-1043511022)).ToString()
                    rfc = rowView(StringTable.GetString(-1043502163)).ToString()
                    Dim projectRfc As String = rowView(StringTable.GetString(-1043502111)).ToString()
                    Dim folioSerie As String = rowView(StringTable.GetString(-1043502121)).ToString()
                    Dim folioNumber As String = rowView(StringTable.GetString(-1043502277)).ToString()
                    Dim rowUuid As String = rowView(StringTable.GetString(-1043504107)).ToString()
                    ' A blank counterpart RFC shows the same text that BuildCancelationsTable
                    ' writes into such rows, and nothing is started.
                    If String.IsNullOrWhiteSpace(rfc) Then
                        MessageBox.Show(StringTable.GetString(-1043511406), StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        Using dialog As New EmailRecipientDialog()
                            With dialog
                                ' GetSupplierEmail activates the row's project as a side effect.
                                ' If the lookup fails, it returns Nothing and the dialog opens
                                ' with no address.
                                .SetEmail(GetSupplierEmail(rfc, projectRfc))
                                .SetHeading(String.Format(StringTable.GetString(-1043506068), folioSerie, folioNumber, rfc))
                                result = .ShowDialog()
                                ' The email and message are read even when the dialog is
                                ' cancelled, but they are used only when the result is Yes.
                                senderEmail = .GetEmail()
                                responseMessage = .GetMessage()
                            End With
                        End Using
                    End If
                Else
                    ' For several rows, no recipient or message is collected, so
                    ' ProcessCancelations falls back to supplier addresses and default texts.
                    result = MessageBox.Show(String.Format(StringTable.GetString(-1043505787), StringTable.GetString(-1043519999)), StringTable.GetString(-1043505853), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                End If
                If result = DialogResult.Yes Then
                    ' The table bound to the grid is captured on the UI thread and handed to the
                    ' worker, which selects rows from it and sends them back in step events.
                    Dim table As DataTable = TryCast(MainGrid.DataSource, DataTable)
                    ' After a successful start, the guard stays cleared. The finish step that
                    ' ProcessCancelations fires from its Finally block sets it back, so the user
                    ' cannot start a second batch while one is running.
                    _backgroundCallBack.RunMethod(New System.Threading.Thread(Sub() ProcessCancelations(uuids, table, True, senderEmail, responseMessage)))
                    started = True
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                Me.Cursor = Cursors.Default
                ' Only when nothing was started does this handler restore the guard itself.
                If Not started Then
                    bEnableEvents = True
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Rejects one cancellation request. There is no web-service check; it re-reads the record and
    ''' requires an in-process status and an issuer RFC. It then confirms the recipient, rejects,
    ''' notifies with the rejection flag set, and rebuilds the grid.
    ''' </summary>
    Private Sub RejectSingleItem_ItemClick(sender As Object, e As ItemClickEventArgs)
        If bEnableEvents Then
            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Dim splash As New SplashScreenManager(Me, GetType(LORVAVEX.MINETRA.WinForms.WaitForm1), True, False)
            Try
                SetProgramMessage(StringTable.GetString(-1043510776))
                Dim cancelInfo As CLS_FacturasCancelacion_Info
                Dim rows As New List(Of Integer)
                Dim notifyErrors As String
                Dim dialog As EmailRecipientDialog
                Dim rowHandle As Integer
                For Each selectedRow As Integer In InvoicesView.GetSelectedRows()
                    If Not InvoicesView.IsGroupRow(selectedRow) Then
                        rows.Add(selectedRow)
                    End If
                Next
                If rows.Count <= 0 Then
                    If splash.IsSplashFormVisible Then
                        splash.CloseWaitForm()
                    End If
                    MessageBox.Show(StringTable.GetString(-1043509487), StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                If rows.Count > 1 Then
                    If splash.IsSplashFormVisible Then
                        splash.CloseWaitForm()
                    End If
                    MessageBox.Show(StringTable.GetString(-1043510686), StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                rowHandle = rows(0)
                Dim cancelacion As CLS_CancelacionCFDI
                Dim rfc As String = CStr(InvoicesView.GetRowCellValue(rowHandle, If(GetCancelationType() = CLS_FacturasCancelacion_Info.eTipoCancelacion.Emitidas, StringTable.GetString(-1043502163), StringTable.GetString(-1043502111))))
                ActivateProjectByRfc(rfc)
                Dim generalConfig As LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.Facturak.CLS_GeneralConfigInfo = New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.Facturak.CLS_GeneralConfigBAL().LoadGeneralConfiguracion()
                Dim comprobanteBal As New CLS_ComprobanteBAL()
                Dim cancelacionBal As New CLS_FacturasCancelacion_BAL()
                cancelInfo = New CLS_FacturasCancelacion_Info()
                ' The record is looked up by the UUID of the first and only selected row, so the
                ' grid's values are checked against the stored state.
                cancelInfo = cancelacionBal.GetCancelacionInfo(InvoicesView.GetRowCellValue(rows(0), StringTable.GetString(-1043504107)).ToString())
                If cancelInfo Is Nothing Then
                    If splash.IsSplashFormVisible Then
                        splash.CloseWaitForm()
                    End If
                    MessageBox.Show(StringTable.GetString(-1043511159), StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                ' The same status and issuer checks as the single accept apply, with the same
                ' messages.
                If cancelInfo.EstatusCancelacion <> LORVAVEX.MINETRA.Satelites.Facturak.CLS_ComprobanteInfo.eEstatusCancelacion.EnProceso Then
                    If splash.IsSplashFormVisible Then
                        splash.CloseWaitForm()
                    End If
                    MessageBox.Show(String.Format(StringTable.GetString(-1043511050), cancelInfo.FolioSerie, cancelInfo.FolioNumber, cancelInfo.RFCEmisor), StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                If String.IsNullOrWhiteSpace(cancelInfo.RFCEmisor) Then
                    If splash.IsSplashFormVisible Then
                        splash.CloseWaitForm()
                    End If
                    MessageBox.Show(String.Format(StringTable.GetString(-1043511183), cancelInfo.UUID), StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                Dim email As String = InvoicesView.GetRowCellValue(rowHandle, StringTable.GetString(-1043511022)).ToString()
                ' The heading text is rejection-specific; the email prefill comes from the row's
                ' email cell, as in the single accept.
                Dim heading As String = String.Format(StringTable.GetString(-1043510357), cancelInfo.FolioSerie, cancelInfo.FolioNumber, cancelInfo.RFCEmisor)
                dialog = New EmailRecipientDialog()
                dialog.SetEmail(email)
                dialog.SetHeading(heading)
                If dialog.ShowDialog() = DialogResult.Yes Then
                    splash.ShowWaitForm()
                    splash.SetWaitFormCaption(StringTable.GetString(-1043520254))
                    splash.SetWaitFormDescription(StringTable.GetString(-1043510650))
                    cancelacion = New CLS_CancelacionCFDI()
                    ConfigureCancelacion(cancelacion)
                    ' The rejection runs before the notification. A notification failure is
                    ' reported after the grid refresh but does not undo the rejection.
                    cancelacion.RechazarCancelacion(cancelInfo.UUID, String.Empty)
                    notifyErrors = Nothing
                    Try
                        cancelInfo.EmailEmisor = dialog.GetEmail()
                        cancelacion.NotificarRespuestaAProveedor(cancelInfo, True, dialog.GetMessage())
                    Catch notifyEx As Exception
                        notifyErrors &= notifyEx.Message
                    End Try
                    ' The grid is rebuilt with refreshStatus False, as after a single acceptance.
                    MainGrid.DataSource = BuildCancelationsTable(False)
                    If splash.IsSplashFormVisible Then
                        splash.CloseWaitForm()
                    End If
                    If String.IsNullOrWhiteSpace(notifyErrors) Then
                        MessageBox.Show(StringTable.GetString(-1043510630), StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show(String.Format(StringTable.GetString(-1043510590), notifyErrors), StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End If
            Catch ex As Exception
                If splash.IsSplashFormVisible Then
                    splash.CloseWaitForm()
                End If
                MessageBox.Show(ex.Message, StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                If splash.IsSplashFormVisible Then
                    splash.CloseWaitForm()
                End If
                SetProgramMessage(String.Empty)
                Me.Cursor = Cursors.Default
                bEnableEvents = True
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Batch counterpart of AcceptItem. It collects distinct UUIDs the same way, asks for recipient
    ''' and message on a single row or a confirmation on several, and runs ProcessCancelations with
    ''' accept set to False.
    ''' </summary>
    Private Sub RejectItem_ItemClick(sender As Object, e As ItemClickEventArgs) Handles RejectItem.ItemClick
        If bEnableEvents Then
            Dim result As DialogResult
            Dim rowHandle As Integer
            Dim uuid, rfc As String
            Dim started As Boolean = False
            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Try
                Dim uuids As New List(Of String)
                Dim senderEmail As String
                Dim responseMessage As String
                Dim rows As New List(Of Integer)
                For Each rowHandle In InvoicesView.GetSelectedRows()
                    If Not InvoicesView.IsGroupRow(rowHandle) Then
                        rows.Add(rowHandle)
                        uuid = InvoicesView.GetRowCellValue(rowHandle, StringTable.GetString(-1043504107)).ToString()
                        If Not String.IsNullOrWhiteSpace(uuid) AndAlso Not uuids.Contains(uuid) Then
                            uuids.Add(uuid)
                        End If
                    End If
                Next
                result = DialogResult.None
                senderEmail = String.Empty
                responseMessage = String.Empty
                ' As in AcceptItem, the row count picks between a message, the recipient dialog
                ' and the batch confirmation.
                If rows.Count <= 0 Then
                    MessageBox.Show(StringTable.GetString(-1043506113), StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf rows.Count = 1 Then
                    Dim rowView As DataRowView = CType(InvoicesView.GetRow(rows(0)), DataRowView)
                    Dim email As String = rowView(StringTable.GetString(-1043511022)).ToString()
                    rfc = rowView(StringTable.GetString(-1043502163)).ToString()
                    Dim projectRfc As String = rowView(StringTable.GetString(-1043502111)).ToString()
                    Dim folioSerie As String = rowView(StringTable.GetString(-1043502121)).ToString()
                    Dim folioNumber As String = rowView(StringTable.GetString(-1043502277)).ToString()
                    Dim rowUuid As String = rowView(StringTable.GetString(-1043504107)).ToString()
                    If String.IsNullOrWhiteSpace(rfc) Then
                        MessageBox.Show(StringTable.GetString(-1043511406), StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        Using dialog As New EmailRecipientDialog()
                            With dialog
                                ' As in AcceptItem, looking up the supplier email switches the
                                ' active project to the row's project.
                                .SetEmail(GetSupplierEmail(rfc, projectRfc))
                                .SetHeading(String.Format(StringTable.GetString(-1043505499), folioSerie, folioNumber, rfc))
                                result = .ShowDialog()
                                senderEmail = .GetEmail()
                                responseMessage = .GetMessage()
                            End With
                        End Using
                    End If
                Else
                    result = MessageBox.Show(String.Format(StringTable.GetString(-1043505409), StringTable.GetString(-1043519999)), StringTable.GetString(-1043505268), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                End If
                If result = DialogResult.Yes Then
                    Dim table As DataTable = TryCast(MainGrid.DataSource, DataTable)
                    ' The worker receives False for accept, so it rejects each record and notifies
                    ' with the rejection flag set.
                    _backgroundCallBack.RunMethod(New System.Threading.Thread(Sub() ProcessCancelations(uuids, table, False, senderEmail, responseMessage)))
                    started = True
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                Me.Cursor = Cursors.Default
                ' The guard is restored here only when no worker was started; otherwise the finish
                ' step restores it.
                If Not started Then
                    bEnableEvents = True
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Colours rows while the grid paints them. Rows with a blank rfc cell get a salmon tint. Rows
    ''' with status value 6 whose request is at least 24 hours old turn yellow and get a default
    ''' message if their message cell is empty.
    ''' </summary>
    Private Sub InvoicesView_RowStyle(sender As Object, e As RowStyleEventArgs) Handles InvoicesView.RowStyle
        ' Every exception is swallowed, so a row whose cells cannot be read or converted simply
        ' keeps its default style.
        Try
            If String.IsNullOrWhiteSpace(InvoicesView.GetRowCellValue(e.RowHandle, StringTable.GetString(-1043502163)).ToString()) Then
                e.Appearance.BackColor = Color.Salmon
                e.Appearance.BackColor2 = Color.SeaShell
            End If
            ' The yellow style overrides the salmon one when both apply. For example, a request
            ' made yesterday at 10:00 and painted today at 10:00 is exactly 24 hours old, so the
            ' row turns yellow; at 09:59 it stays unchanged.
            If CInt(InvoicesView.GetRowCellValue(e.RowHandle, StringTable.GetString(-1043504011))) = 6 Then
                Dim requestDate As Date = CDate(InvoicesView.GetRowCellValue(e.RowHandle, StringTable.GetString(-1043503999)))
                If Now.Subtract(requestDate) >= New TimeSpan(24, 0, 0) Then
                    e.Appearance.BackColor = Color.Yellow
                    e.Appearance.BackColor2 = Color.LightYellow
                    ' The message cell is written only while it is blank, so later paints of the
                    ' same row do not overwrite it.
                    If String.IsNullOrWhiteSpace(InvoicesView.GetRowCellValue(e.RowHandle, StringTable.GetString(-1043498885)).ToString()) Then
                        InvoicesView.SetRowCellValue(e.RowHandle, StringTable.GetString(-1043498885), StringTable.GetString(-1043510308))
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Toggles the grid's find panel on each click.
    ''' </summary>
    Private Sub SearchItem_ItemClick(sender As Object, e As ItemClickEventArgs) Handles SearchItem.ItemClick
        If InvoicesView.IsFindPanelVisible Then
            InvoicesView.HideFindPanel()
        Else
            InvoicesView.ShowFindPanel()
        End If
    End Sub

    ''' <summary>
    ''' Keeps at most one row selected. When a row is added to the selection, every other selected
    ''' row is unselected, leaving only the row that raised the change.
    ''' </summary>
    Private Sub InvoicesView_SelectionChanged(sender As Object, e As DevExpress.Data.SelectionChangedEventArgs)
        Try
            If e.Action = System.ComponentModel.CollectionChangeAction.Add Then
                For Each rowHandle As Integer In InvoicesView.GetSelectedRows()
                    If rowHandle <> e.ControllerRow Then
                        InvoicesView.UnselectRow(rowHandle)
                    End If
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Sends the one selected record to the web service and reports the result. Nothing in the
    ''' database or grid is changed. This is the only handler that disposes its SplashScreenManager,
    ''' which it does in Finally.
    ''' </summary>
    Private Sub CheckStatusItem_ItemClick(sender As Object, e As ItemClickEventArgs) Handles CheckStatusItem.ItemClick
        If bEnableEvents Then
            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Dim splash As New SplashScreenManager(Me, GetType(LORVAVEX.MINETRA.WinForms.WaitForm1), False, False)
            Try
                SetProgramMessage(StringTable.GetString(-1043505177))
                ' The wait form is shown before the selection is validated, so each early exit
                ' below closes it first.
                splash.ShowWaitForm()
                splash.SetWaitFormCaption(StringTable.GetString(-1043528624))
                splash.SetWaitFormDescription(StringTable.GetString(-1043505213))
                Dim response As CLS_WELLARIO_BAL.ComprobarFacturasaCancelarResponse
                Dim rows As New List(Of Integer)
                Dim rowHandle As Integer
                Dim webServiceConfig As CLS_WebServiceConfig_Info
                Dim folioSerie, folioNumber As String
                Dim observations As LORVAVEX.MINETRA.Satelites.Facturak.Entity.CLS_gMaestraObservaciones_Info
                Dim rfc, uuid, notes As String
                For Each selectedRow As Integer In InvoicesView.GetSelectedRows()
                    If Not InvoicesView.IsGroupRow(selectedRow) Then
                        rows.Add(selectedRow)
                    End If
                Next
                If rows.Count <= 0 Then
                    If splash.IsSplashFormVisible Then
                        splash.CloseWaitForm()
                    End If
                    MessageBox.Show(StringTable.GetString(-1043506113), StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                If rows.Count > 1 Then
                    If splash.IsSplashFormVisible Then
                        splash.CloseWaitForm()
                    End If
                    MessageBox.Show(StringTable.GetString(-1043505362), StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                rowHandle = rows(0)
                ' Activation uses the RFC column chosen by cancellation type and must come before
                ' the general configuration and observation lookups.
                rfc = CStr(InvoicesView.GetRowCellValue(rowHandle, If(GetCancelationType() = CLS_FacturasCancelacion_Info.eTipoCancelacion.Emitidas, StringTable.GetString(-1043502163), StringTable.GetString(-1043502111))))
                ActivateProjectByRfc(rfc)
                Dim generalConfig As LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.Facturak.CLS_GeneralConfigInfo = New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.Facturak.CLS_GeneralConfigBAL().LoadGeneralConfiguracion()
                uuid = InvoicesView.GetRowCellValue(rowHandle, StringTable.GetString(-1043504107)).ToString()
                folioSerie = InvoicesView.GetRowCellValue(rowHandle, StringTable.GetString(-1043502121)).ToString()
                folioNumber = InvoicesView.GetRowCellValue(rowHandle, StringTable.GetString(-1043502277)).ToString()
                notes = String.Empty
                observations = New LORVAVEX.MINETRA.Satelites.Facturak.Business.CLS_gMaestraObservaciones_BAL().GetEntityObjectByUUID(uuid, Nothing)
                If observations IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(observations.Observaciones1) Then
                    notes = observations.Observaciones1
                End If
                webServiceConfig = New CLS_WebServiceConfig_BAL().GetEntityObject(StringTable.GetString(-1043524466))
                ' A missing service entry or blank URL reports the folio and stops without calling
                ' the service.
                If webServiceConfig Is Nothing OrElse String.IsNullOrWhiteSpace(webServiceConfig.URL) Then
                    If splash.IsSplashFormVisible Then
                        splash.CloseWaitForm()
                    End If
                    MessageBox.Show(String.Format(StringTable.GetString(-1043505390), folioSerie, folioNumber), StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                Dim wellarioBal As New CLS_WELLARIO_BAL() With {.WebServiceUrl = webServiceConfig.URL, .xmlns = webServiceConfig.XMLNS}
                ' Same call as the single accept: fixed first argument, UUID, row RFC and notes
                ' from the first observation field.
                response = wellarioBal.ComprobarFacturasaCancelar(StringTable.GetString(-1043512555), uuid, rfc, notes)
                If splash.IsSplashFormVisible Then
                    splash.CloseWaitForm()
                End If
                ' Estado 0 and estado 1 each get their own folio message, with the estado and
                ' service text in the caption. Any other value shows the estado and text in the
                ' message body.
                If response.estado = 0 Then
                    MessageBox.Show(String.Format(StringTable.GetString(-1043507143), folioSerie, folioNumber), String.Format(StringTable.GetString(-1043507136), response.estado, response.mensaje), MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf response.estado = 1 Then
                    MessageBox.Show(String.Format(StringTable.GetString(-1043507114), folioSerie, folioNumber), String.Format(StringTable.GetString(-1043507136), response.estado, response.mensaje), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show(String.Format(StringTable.GetString(-1043506787), response.estado, response.mensaje), StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Catch ex As Exception
                If splash.IsSplashFormVisible Then
                    splash.CloseWaitForm()
                End If
                MessageBox.Show(String.Format(StringTable.GetString(-1043506726), ex.Message), StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                If splash.IsSplashFormVisible Then
                    splash.CloseWaitForm()
                End If
                splash.Dispose()
                Me.Cursor = Cursors.Default
                bEnableEvents = True
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Receives the steps fired by ProcessCancelations and dispatches on StepCustom. Each case
    ''' updates the overlay, the guard, a grid row or shows a message, and any exception inside is
    ''' reported in a message box.
    ''' </summary>
    Private Sub BackgroundCallBack_GralCallBack(sender As Object, e As CLS_BackgroundResponse)
        Try
            Dim stepName As String = e.Response.StepCustom
            Select Case stepName
                ' Step used for a failure of the whole batch; its text is shown with a warning
                ' icon.
                Case StringTable.GetString(-1043510516)
                    MessageBox.Show(e.Response.StrValue, StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case StringTable.GetString(-1043510512)
                    MessageBox.Show(StringTable.GetString(-1043512189), StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Start step: it clears the guard and shows the overlay at 0 percent, so the user
                ' cannot start another action while the batch runs.
                Case StringTable.GetString(-1043510427)
                    bEnableEvents = False
                    _loadingSplash.SetProgressValue(0)
                    _loadingSplash.Show(StringTable.GetString(-1043528624), StringTable.GetString(-1043512085))
                ' Finish step: it hides the overlay and restores the guard. ProcessCancelations
                ' fires it from Finally, so it arrives after early returns and errors as well.
                Case StringTable.GetString(-1043510409)
                    _loadingSplash.Hide()
                    bEnableEvents = True
                ' Progress step: caption, detail and percentage are copied straight into the
                ' overlay.
                Case StringTable.GetString(-1043510463)
                    _loadingSplash.SetCaption(e.Response.MssgGral)
                    _loadingSplash.SetDescription(e.Response.MssgDet)
                    _loadingSplash.SetProgressValue(e.Response.IntValue)
                ' Row failure step: only the message cell of the row carried in Obj is updated;
                ' its status stays as it was.
                Case StringTable.GetString(-1043510448)
                    Dim row As DataRow = TryCast(e.Response.Obj, DataRow)
                    If row IsNot Nothing Then
                        row(StringTable.GetString(-1043498885)) = e.Response.StrValue
                    End If
                ' Row done step: status, message and status text are written to the row carried in
                ' Obj. The status text comes from the same GetEstatusCancelacion conversion that
                ' BuildCancelationsTable uses.
                Case StringTable.GetString(-1043512148)
                    Dim row As DataRow = TryCast(e.Response.Obj, DataRow)
                    If row IsNot Nothing Then
                        row(StringTable.GetString(-1043504011)) = e.Response.IntValue
                        row(StringTable.GetString(-1043498885)) = e.Response.StrValue
                        row(StringTable.GetString(-1043498051)) = CLS_CancelacionCFDI.GetEstatusCancelacion(CType(e.Response.IntValue, LORVAVEX.MINETRA.Satelites.Facturak.CLS_ComprobanteInfo.eEstatusCancelacion))
                    End If
                ' Informational step, used both for the final summary and for the missing
                ' web-service configuration.
                Case StringTable.GetString(-1043512132)
                    MessageBox.Show(e.Response.StrValue, StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Select
        Catch ex As Exception
            MessageBox.Show(String.Format(StringTable.GetString(-1043512107), ex.Message), StringTable.GetString(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the grid's data source. For each configured project it activates the project, fetches
    ''' records, and adds the status-text, message and production-flag columns if missing. It then
    ''' fills those columns and merges the rows into one master table, with the matching detail rows
    ''' merged into a second table. Any failure is rethrown with only the inner message wrapped in a
    ''' formatted text.
    ''' </summary>
    Public Function BuildCancelationsTable(refreshStatus As Boolean) As DataTable
        Dim cancelaciones As DataTable
        Dim mainTable, detailTable As DataTable
        Dim dataSet As DataSet
        Dim cancelacionBal As CLS_FacturasCancelacion_BAL
        Dim classifications As List(Of CLS_ClasificacionUsuario_Info)
        Dim cancelacionIds As List(Of Integer)
        Dim classificationKeys As List(Of String)
        Dim filterByClassification As Boolean
        Dim generalConfig As LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.Facturak.CLS_GeneralConfigInfo
        Dim details, result As DataTable
        Dim statusText As String
        Dim relation As DataRelation
        Try
            dataSet = New DataSet()
            mainTable = New DataTable()
            detailTable = New DataTable()
            ' Rows from every project accumulate in the same master and detail tables, so the grid
            ' shows all projects together.
            For Each project As CancelacionConfigProjectsConfig In _config.ProjectsConfig
                ActivateProjectLicense(project.ProjectId)
                cancelacionBal = New CLS_FacturasCancelacion_BAL()
                ' With no consulted UUIDs, the listing depends on the user's classifications; with
                ' some, only those UUIDs are fetched.
                If _consultedUuids Is Nothing OrElse _consultedUuids.Count <= 0 Then
                    classifications = New CLS_ClasificacionUsuario_BAL().GetUserClassifications(LORVAVEX.PROCNASA.GLOBAL.gUsuario.Iniciales)
                    classificationKeys = New List(Of String)
                    filterByClassification = True
                    If classifications IsNot Nothing AndAlso classifications.Count > 0 Then
                        For Each classification As CLS_ClasificacionUsuario_Info In classifications
                            classificationKeys.Add(classification.Clasificacion)
                            ' A classification whose key or name equals a fixed string lifts the
                            ' restriction and ends the loop early. If the user has no
                            ' classifications, the flag stays True and an empty key list is
                            ' passed.
                            If classification.Clave = StringTable.GetString(-1043506936) OrElse classification.Clasificacion = StringTable.GetString(-1043506936) Then
                                filterByClassification = False
                                Exit For
                            End If
                        Next
                    End If
                    If filterByClassification Then
                        ' With filterByClassification True, pending records are fetched for the
                        ' collected classification keys and the cancellation type.
                        cancelaciones = cancelacionBal.GetCancelacionesPendientesPorClasificacion(GetCancelationType(), classificationKeys, refreshStatus)
                    Else
                        ' Lifting the restriction also shows the consult group, even for received
                        ' records where Load had hidden it.
                        ProcessGroup.Visible = True
                        cancelaciones = cancelacionBal.GetCancelacionesPendientes(GetCancelationType(), refreshStatus)
                    End If
                Else
                    ' Each project receives the UUID list stored under its own RFC, or Nothing
                    ' when there is none.
                    cancelaciones = cancelacionBal.GetCancelaciones(If(_consultedUuids.ContainsKey(project.RFC), _consultedUuids(project.RFC), Nothing))
                End If
                If cancelaciones IsNot Nothing Then
                    ' The three derived columns are added only when the query did not return them,
                    ' so the assignments below always find them.
                    If Not cancelaciones.Columns.Contains(StringTable.GetString(-1043498051)) Then
                        cancelaciones.Columns.Add(StringTable.GetString(-1043498051), GetType(String))
                    End If
                    If Not cancelaciones.Columns.Contains(StringTable.GetString(-1043498885)) Then
                        cancelaciones.Columns.Add(StringTable.GetString(-1043498885), GetType(String))
                    End If
                    If Not cancelaciones.Columns.Contains(StringTable.GetString(-1043499879)) Then
                        cancelaciones.Columns.Add(StringTable.GetString(-1043499879), GetType(Boolean))
                    End If
                    cancelacionIds = New List(Of Integer)
                    ' The general configuration is loaded after this project was activated, so the
                    ' production flag belongs to this project.
                    generalConfig = New LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.CLS_GeneralConfigBAL().LoadGeneralConfiguracion()
                    ' Outside production, the confirmed column is shown and grouped at index 0, so
                    ' it becomes the first grouping level, ahead of the grouping set in Load.
                    If Not generalConfig.CFDIEnProduccion Then
                        ConfirmedColumn.Visible = True
                        ConfirmedColumn.Group()
                        ConfirmedColumn.GroupIndex = 0
                    End If
                    For Each row As DataRow In cancelaciones.Rows
                        ' Gathers distinct non-null cancellation ids. For example, rows with ids
                        ' 5, 5 and 7 produce the list 5 and 7 for the detail query.
                        If Not IsDBNull(row(StringTable.GetString(-1043521956))) AndAlso Not cancelacionIds.Contains(CInt(row(StringTable.GetString(-1043521956)))) Then
                            cancelacionIds.Add(CInt(row(StringTable.GetString(-1043521956))))
                        End If
                        ' The numeric status cell is converted to the status enum and then to its
                        ' display text. A DBNull status makes CInt throw, and the whole build
                        ' fails.
                        statusText = CLS_CancelacionCFDI.GetEstatusCancelacion(CType(CInt(row(StringTable.GetString(-1043504011))), LORVAVEX.MINETRA.Satelites.Facturak.CLS_ComprobanteInfo.eEstatusCancelacion))
                        row(StringTable.GetString(-1043498051)) = statusText
                        ' Rows with a blank rfc cell get a fixed message. RowStyle colours the
                        ' same rows salmon, and the batch actions reject them.
                        If String.IsNullOrWhiteSpace(row(StringTable.GetString(-1043502163)).ToString()) Then
                            row(StringTable.GetString(-1043498885)) = StringTable.GetString(-1043511406)
                        End If
                        row(StringTable.GetString(-1043499879)) = generalConfig.CFDIEnProduccion
                    Next
                    ' Merge appends this project's rows into the shared master table and brings
                    ' across any columns it lacks.
                    mainTable.Merge(cancelaciones)
                    ' Details are requested only for the ids of this project, under this project's
                    ' activation.
                    details = cancelacionBal.GetCancelacionesDetails(cancelacionIds)
                    If details IsNot Nothing Then
                        detailTable.Merge(details)
                    End If
                End If
            Next
            mainTable.TableName = StringTable.GetString(-1043511893)
            detailTable.TableName = StringTable.GetString(-1043511880)
            dataSet.Tables.Add(mainTable)
            dataSet.Tables.Add(detailTable)
            ' The relation is created only when both key columns exist. For example, when no
            ' project returned details, the detail table has no columns and the grid gets no child
            ' level. The False argument adds no constraints, so detail rows without a parent are
            ' allowed.
            If mainTable.Columns.Contains(StringTable.GetString(-1043504107)) AndAlso detailTable.Columns.Contains(StringTable.GetString(-1043498775)) Then
                relation = New DataRelation(StringTable.GetString(-1043498957), mainTable.Columns(StringTable.GetString(-1043504107)), detailTable.Columns(StringTable.GetString(-1043498775)), False)
                dataSet.Relations.Add(relation)
            End If
            ' The master table is returned by name; it is still a member of the DataSet, which
            ' keeps the relation alive.
            result = dataSet.Tables(StringTable.GetString(-1043511893))
        Catch ex As Exception
            Throw New Exception(String.Format(StringTable.GetString(-1043511922), ex.Message))
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Fills _config from the company record and the stored configuration file. Throws if no
    ''' company record exists. A result with one project or none is replaced by a single entry built
    ''' from the company RFC and the current project code.
    ''' </summary>
    Public Sub LoadCancelationConfig()
        Dim company As LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.DefaultBooks.CLS_CompaniaInfo = New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.DefaultBooks.CLS_CompaniaBAL().GetCompaniaInfo()
        If company Is Nothing Then
            Throw New Exception(StringTable.GetString(-1043504489))
        End If
        _config = New CLS_CancelacionConfig_Info()
        _config.ProjectsConfig = New List(Of CancelacionConfigProjectsConfig)
        ' Seeds a default single project from the company RFC and the current project code before
        ' the file is consulted.
        _config.ProjectsConfig.Add(New CancelacionConfigProjectsConfig() With {.RFC = company.Rfc, .ProjectId = CInt(LORVAVEX.PROCNASA.GLOBAL.CONFIG.ProjectCode)})
        ' The seeded object calls LoadOrSaveFromFile with a path formatted from IdLicense, and the
        ' returned object replaces _config.
        _config = _config.LoadOrSaveFromFile(String.Format(StringTable.GetString(-1043517227), IdLicense))
        ' One project or none in the result is replaced by the company default. For example, a
        ' file listing one project with a different RFC ends up as the company RFC with the
        ' current project code.
        If _config.ProjectsConfig.Count <= 1 Then
            _config.ProjectsConfig.Clear()
            _config.ProjectsConfig.Add(New CancelacionConfigProjectsConfig() With {.RFC = company.Rfc, .ProjectId = CInt(LORVAVEX.PROCNASA.GLOBAL.CONFIG.ProjectCode)})
        End If
        ' With several projects, the Attemps setting is forced to 0.
        If _config.ProjectsConfig.Count > 1 Then
            _config.GeneralConfig.Attemps = 0
        End If
    End Sub

    ''' <summary>
    ''' Makes a project the active one for the whole process by writing its name, license data and
    ''' three connection strings into the global configuration. A lookup tries the local system
    ''' first and then the license service. It returns True only when a project with a positive id
    ''' was found. Ids of zero or less return False at once, and every exception is swallowed,
    ''' returning False.
    ''' </summary>
    Public Function ActivateProjectLicense(projectId As Integer) As Boolean
        Try
            If projectId > 0 Then
                Dim licenseProxy As New LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_LicenseServiceProxy()
                ' Called before the lookups; any exception it raises ends in the silent False
                ' below.
                licenseProxy.LicenseServiceActive()
                Dim project As LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo = New LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_Project().GetProjectFromSys(projectId)
                If project Is Nothing Then
                    project = licenseProxy.GetProject(projectId)
                End If
                ' Callers in this form ignore the returned value. When False comes back, the
                ' previously active project stays in the global configuration.
                If project IsNot Nothing AndAlso project.Id > 0 Then
                    ' These assignments change state shared by every business-layer object created
                    ' afterwards. That is why each call site activates before it constructs any
                    ' object.
                    With LORVAVEX.PROCNASA.GLOBAL.CONFIG
                        .ProjectName = project.ConfigurationName
                        .LicenseSerial = project.LicenseSerial
                        .LicenseObjectId = project.LicenseObjectId
                        .ProjectCode = CStr(project.Id)
                        .SystemConnectionString = LORVAVEX.PROCNASA.DataAccess.SqlHelper.BuildSQLConnectionString(project.EbookServer, project.EbookUser, project.EbookPassword, project.EbookDatabase)
                        .EstuderConnectionString = LORVAVEX.PROCNASA.DataAccess.SqlHelper.BuildSQLConnectionString(project.EstuderServer, project.EstuderUser, project.EstuderPassword, project.EstuderDatabase)
                        .PassConnectionString = LORVAVEX.PROCNASA.DataAccess.SqlHelper.BuildSQLConnectionString(project.PasswordServer, project.PasswordUser, project.PasswordPassword, project.PasswordDatabase)
                        ' The second group of connection properties mirrors the three strings just
                        ' built.
                        .CONN_STRING_SIST = .EstuderConnectionString
                        .CONN_STRING_PASS = .PassConnectionString
                        .CONN_STRING_BOOK = .SystemConnectionString
                    End With
                    Return True
                End If
            End If
        Catch ex As Exception
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Activates the configured project with the given RFC, matched by exact comparison. If no
    ''' entry matches, it throws; the message depends on whether several projects are configured or
    ''' only one.
    ''' </summary>
    Private Sub ActivateProjectByRfc(rfc As String)
        Dim project As CancelacionConfigProjectsConfig = _config.ProjectsConfig.Find(Function(p) p.RFC = rfc)
        If project IsNot Nothing Then
            ActivateProjectLicense(project.ProjectId)
            Return
        End If
        If _config.ProjectsConfig.Count > 1 Then
            Throw New Exception(String.Format(StringTable.GetString(-1043511840), rfc))
        End If
        Throw New Exception(String.Format(StringTable.GetString(-1043512044), rfc))
    End Sub

    ''' <summary>
    ''' Attaches a fresh invoice helper and Guardata interface to the given instance. Every
    ''' CLS_CancelacionCFDI created in this form goes through here before its first operation.
    ''' </summary>
    Private Sub ConfigureCancelacion(ByRef cancelacion As CLS_CancelacionCFDI)
        Dim invoices As New LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms.CLS_Invoices()
        Dim guardata As New LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms.CLS_Interface2Guardata()
        cancelacion.InvoiceFunctions = invoices
        cancelacion.Interface2Guardata = guardata
    End Sub

    ''' <summary>
    ''' If no configured project has this RFC, Find returns Nothing and reading ProjectId throws a
    ''' NullReferenceException.
    ''' </summary>
    Private Function GetProjectIdByRfc(rfc As String) As Integer
        Return _config.ProjectsConfig.Find(Function(p) p.RFC = rfc).ProjectId
    End Function

    ''' <summary>
    ''' Background worker for batch accept and reject. It selects the given UUIDs from the table,
    ''' sorted by project RFC. For accepts it optionally checks each one with the web service, then
    ''' accepts or rejects each record and notifies the issuer when the final status allows. Each
    ''' outcome is reported to the UI through FireEvent steps, and a failing row does not stop the
    ''' rest.
    ''' </summary>
    Private Sub ProcessCancelations(uuids As List(Of String), table As DataTable, accept As Boolean, senderEmail As String, responseMessage As String)
        Dim cancelInfo As CLS_FacturasCancelacion_Info
        Dim resultMessage As String
        Dim rows As DataRow()
        Dim filter As String
        Dim index As Integer
        Dim generalConfig As LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.Facturak.CLS_GeneralConfigInfo
        Dim webServiceConfig As CLS_WebServiceConfig_Info
        Dim response As CLS_WELLARIO_BAL.ComprobarFacturasaCancelarResponse
        Dim rfc As String
        Dim cancelacion As CLS_CancelacionCFDI
        Dim supplierEmails As Dictionary(Of String, String)
        Dim processed As Integer
        Dim row As DataRow
        Dim cancelacionBal As CLS_FacturasCancelacion_BAL
        Dim wellarioBal As CLS_WELLARIO_BAL
        Dim observations As LORVAVEX.MINETRA.Satelites.Facturak.Entity.CLS_gMaestraObservaciones_Info
        Dim supplier As LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.DefaultBooks.CLS_SupplierInfo
        Dim previousRfc As String
        Dim supplierBal As LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.DefaultBooks.CLS_SupplierBAL
        Dim observationsBal As LORVAVEX.MINETRA.Satelites.Facturak.Business.CLS_gMaestraObservaciones_BAL
        Dim notes, responseText As String
        Dim validate As Boolean
        Try
            ' The start step comes first, so the overlay is up and the guard cleared before any
            ' slow call.
            _backgroundCallBack.FireEvent(New CLS_BackgroundResponseInfo() With {.StepCustom = StringTable.GetString(-1043510427)})
            filter = String.Empty
            ' Builds one filter fragment per non-blank UUID, joined by a separator string, which
            ' is then wrapped in an outer format for Select.
            For Each uuid As String In uuids
                If Not String.IsNullOrWhiteSpace(uuid) Then
                    If Not String.IsNullOrWhiteSpace(filter) Then
                        filter &= StringTable.GetString(-1043518895)
                    End If
                    filter &= String.Format(StringTable.GetString(-1043511802), uuid)
                End If
            Next
            ' Rows are sorted by the project RFC column, the same column read below. Rows of one
            ' project are therefore contiguous, and the project is activated once per group rather
            ' than once per row.
            rows = table.Select(String.Format(StringTable.GetString(-1043511798), filter), StringTable.GetString(-1043502111))
            rfc = String.Empty
            previousRfc = String.Empty
            generalConfig = Nothing
            cancelacionBal = Nothing
            supplierBal = Nothing
            cancelacion = Nothing
            observationsBal = Nothing
            webServiceConfig = Nothing
            wellarioBal = Nothing
            supplierEmails = New Dictionary(Of String, String)
            validate = True
            ' For accepts, the web service settings are loaded once before the loop. A missing
            ' entry or blank URL fires the informational step and returns; the finish step still
            ' fires from Finally.
            If accept Then
                If validate Then
                    _backgroundCallBack.FireEvent(New CLS_BackgroundResponseInfo() With {.StepCustom = StringTable.GetString(-1043510463), .MssgGral = StringTable.GetString(-1043528624), .MssgDet = StringTable.GetString(-1043506914)})
                    webServiceConfig = New CLS_WebServiceConfig_BAL().GetEntityObject(StringTable.GetString(-1043524466))
                    If webServiceConfig Is Nothing OrElse String.IsNullOrWhiteSpace(webServiceConfig.URL) Then
                        _backgroundCallBack.FireEvent(New CLS_BackgroundResponseInfo() With {.StepCustom = StringTable.GetString(-1043512132), .StrValue = StringTable.GetString(-1043506867)})
                        ' This return skips every row but still passes through Finally, so the UI
                        ' is unlocked.
                        Return
                    End If
                    wellarioBal = New CLS_WELLARIO_BAL() With {.WebServiceUrl = webServiceConfig.URL, .xmlns = webServiceConfig.XMLNS}
                End If
            End If
            processed = 0
            ' The progress percentage is rounded by CInt. With 3 rows, the values are 33, 67 and
            ' 100. With 8 rows, the first value 12.5 rounds to even, giving 12.
            For index = 0 To rows.Length - 1
                row = rows(index)
                ' The outer Try/Finally only advances previousRfc. The inner Try turns any row
                ' error into a row failure step, so the loop continues with the next row.
                Try
                    Try
                        _backgroundCallBack.FireEvent(New CLS_BackgroundResponseInfo() With {.StepCustom = StringTable.GetString(-1043510463), .MssgGral = StringTable.GetString(-1043528624), .MssgDet = String.Format(StringTable.GetString(-1043511706), index + 1, rows.Count()), .IntValue = CInt(100 * (index + 1) / Math.Max(1, rows.Length))})
                        rfc = row(StringTable.GetString(-1043502111)).ToString()
                        ' When the RFC changes, the project is activated and every per-project
                        ' object is recreated under it. A row with an unknown RFC throws here and
                        ' is reported as a row failure.
                        If rfc <> previousRfc Then
                            ActivateProjectByRfc(rfc)
                            Dim comprobanteBal As New CLS_ComprobanteBAL()
                            cancelacionBal = New CLS_FacturasCancelacion_BAL()
                            supplierBal = New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.DefaultBooks.CLS_SupplierBAL()
                            cancelacion = New CLS_CancelacionCFDI()
                            ConfigureCancelacion(cancelacion)
                            observationsBal = New LORVAVEX.MINETRA.Satelites.Facturak.Business.CLS_gMaestraObservaciones_BAL()
                            generalConfig = New LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.CLS_GeneralConfigBAL().LoadGeneralConfiguracion()
                        End If
                        ' Each record is re-read from the database before acting, so a status the
                        ' grid shows as stale is caught by the checks that follow.
                        cancelInfo = cancelacionBal.GetCancelacionInfo(row(StringTable.GetString(-1043504107)).ToString())
                        If cancelInfo Is Nothing Then
                            Throw New Exception(StringTable.GetString(-1043511159))
                        End If
                        ' A record that is no longer in process, or that has no issuer RFC, fails
                        ' only this row. Its message goes to the row's message cell.
                        If cancelInfo.EstatusCancelacion <> LORVAVEX.MINETRA.Satelites.Facturak.CLS_ComprobanteInfo.eEstatusCancelacion.EnProceso Then
                            Throw New Exception(StringTable.GetString(-1043511686))
                        End If
                        If String.IsNullOrWhiteSpace(cancelInfo.RFCEmisor) Then
                            Throw New Exception(StringTable.GetString(-1043511406))
                        End If
                        ' resultMessage gathers every note for this row and is written to its
                        ' message cell in the row done step.
                        resultMessage = String.Empty
                        If accept Then
                            ' wellarioBal is set only for acceptance when the web service has a
                            ' URL. A non-zero estado throws for this row before AceptarCancelacion
                            ' is reached.
                            If wellarioBal IsNot Nothing Then
                                notes = String.Empty
                                observations = observationsBal.GetEntityObjectByUUID(cancelInfo.UUID, Nothing)
                                If observations IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(observations.Observaciones1) Then
                                    notes = observations.Observaciones1
                                End If
                                response = wellarioBal.ComprobarFacturasaCancelar(StringTable.GetString(-1043512555), cancelInfo.UUID, cancelInfo.RFCEmisor, notes)
                                If response.estado <> 0 Then
                                    Throw New Exception(String.Format(StringTable.GetString(-1043506629), response.estado, response.mensaje))
                                End If
                                resultMessage = String.Format(StringTable.GetString(-1043506269), response.estado, response.mensaje)
                            End If
                            ' Accepts are performed only when the project is in production.
                            ' Otherwise the record is left as it is and a fixed note is appended
                            ' to the row's message.
                            If generalConfig IsNot Nothing AndAlso generalConfig.CFDIEnProduccion Then
                                cancelacion.AceptarCancelacion(cancelInfo.UUID, String.Empty)
                            Else
                                ' Notes are joined with a separator only when text is already
                                ' present, so the first note never starts with the separator.
                                If Not String.IsNullOrWhiteSpace(resultMessage) Then
                                    resultMessage &= StringTable.GetString(-1043511429)
                                End If
                                resultMessage &= String.Format(StringTable.GetString(-1043511476))
                            End If
                        ElseIf generalConfig IsNot Nothing AndAlso generalConfig.CFDIEnProduccion Then
                            ' Rejections follow the same production rule: performed only in
                            ' production, otherwise noted in the row message.
                            cancelacion.RechazarCancelacion(cancelInfo.UUID, String.Empty)
                        Else
                            ' Same joining rule as for accepts.
                            If Not String.IsNullOrWhiteSpace(resultMessage) Then
                                resultMessage &= StringTable.GetString(-1043511429)
                            End If
                            resultMessage &= String.Format(StringTable.GetString(-1043513175))
                        End If
                        ' Counts every row that reached this point, including rows left unchanged
                        ' outside production; the summary reports this count against the total.
                        processed += 1
                        ' The record is read again so the notification decision and the row done
                        ' step use the status after the action.
                        cancelInfo = cancelacionBal.GetCancelacionInfo(cancelInfo.UUID)
                        ' Only records that ended in Cancelado or SolicitudRechazada are notified.
                        ' Others are reported with their new status and no email.
                        If cancelInfo.EstatusCancelacion = LORVAVEX.MINETRA.Satelites.Facturak.CLS_ComprobanteInfo.eEstatusCancelacion.Cancelado OrElse cancelInfo.EstatusCancelacion = LORVAVEX.MINETRA.Satelites.Facturak.CLS_ComprobanteInfo.eEstatusCancelacion.SolicitudRechazada Then
                            Try
                                ' A single-row batch with a dialog address uses that address.
                                ' Otherwise supplier addresses are cached per issuer RFC, so each
                                ' supplier is looked up at most once per batch, and a supplier
                                ' with no stored address is looked up again for its next record.
                                If rows.Count() = 1 AndAlso Not String.IsNullOrWhiteSpace(senderEmail) Then
                                    cancelInfo.EmailEmisor = senderEmail
                                ElseIf supplierEmails.ContainsKey(cancelInfo.RFCEmisor) Then
                                    cancelInfo.EmailEmisor = supplierEmails(cancelInfo.RFCEmisor)
                                Else
                                    ' Lookup failures are swallowed and leave EmailEmisor as it
                                    ' was stored.
                                    supplier = supplierBal.GetEntityObjectByRfc(cancelInfo.RFCEmisor)
                                    If supplier IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(supplier.Email) Then
                                        supplierEmails.Add(cancelInfo.RFCEmisor, supplier.Email)
                                        cancelInfo.EmailEmisor = supplierEmails(cancelInfo.RFCEmisor)
                                    End If
                                End If
                            Catch supplierEx As Exception
                            End Try
                            Try
                                ' When an admin address is configured, it is appended, after a
                                ' separator if a recipient is already present, so the admin
                                ' receives every notification sent from this batch.
                                If _config IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(_config.GeneralConfig.AdminEmail) Then
                                    If Not String.IsNullOrWhiteSpace(cancelInfo.EmailEmisor) Then
                                        cancelInfo.EmailEmisor &= StringTable.GetString(-1043528702)
                                    End If
                                    cancelInfo.EmailEmisor &= _config.GeneralConfig.AdminEmail
                                End If
                            Catch adminEx As Exception
                            End Try
                            Try
                                cancelInfo.EmailEmisor = cancelInfo.EmailEmisor
                                ' The dialog message is used only for a single-row batch with
                                ' text. Otherwise a fixed accept or reject text is chosen.
                                If rows.Count() = 1 AndAlso Not String.IsNullOrWhiteSpace(responseMessage) Then
                                    responseText = responseMessage
                                Else
                                    responseText = If(accept, StringTable.GetString(-1043513105), StringTable.GetString(-1043513205))
                                End If
                                ' The second argument is the rejection flag, so accepts pass False
                                ' and rejects pass True. A notification failure is appended to the
                                ' row message and does not turn the row into a failure.
                                cancelacion.NotificarRespuestaAProveedor(cancelInfo, Not accept, responseText)
                            Catch notifyEx As Exception
                                If Not String.IsNullOrWhiteSpace(resultMessage) Then
                                    resultMessage &= StringTable.GetString(-1043511429)
                                End If
                                resultMessage &= String.Format(StringTable.GetString(-1043513150), notifyEx.Message)
                            End Try
                        End If
                        ' The row done step carries the row, the collected messages and the status
                        ' read after the action. BackgroundCallBack_GralCallBack writes them into
                        ' the grid.
                        _backgroundCallBack.FireEvent(New CLS_BackgroundResponseInfo() With {.StepCustom = StringTable.GetString(-1043512148), .Obj = row, .StrValue = resultMessage, .IntValue = CInt(cancelInfo.EstatusCancelacion)})
                    Catch rowEx As Exception
                        ' The row failure step writes only the error message into the row's
                        ' message cell.
                        _backgroundCallBack.FireEvent(New CLS_BackgroundResponseInfo() With {.StepCustom = StringTable.GetString(-1043510448), .Obj = row, .StrValue = rowEx.Message})
                    End Try
                Finally
                    ' Runs even when the row failed, so previousRfc moves to that row's RFC either
                    ' way. A later row with the same RFC skips reactivation.
                    previousRfc = rfc
                End Try
            Next
            ' The final progress step shows the processed count against the total at 100 percent.
            _backgroundCallBack.FireEvent(New CLS_BackgroundResponseInfo() With {.StepCustom = StringTable.GetString(-1043510463), .MssgGral = StringTable.GetString(-1043513293), .MssgDet = String.Format(StringTable.GetString(-1043513324), processed, rows.Count()), .IntValue = 100})
            ' Pauses half a second between the final progress update and the summary message.
            System.Threading.Thread.Sleep(500)
            ' The summary message reports the processed and total counts through the informational
            ' step.
            _backgroundCallBack.FireEvent(New CLS_BackgroundResponseInfo() With {.StepCustom = StringTable.GetString(-1043512132), .StrValue = String.Format(StringTable.GetString(-1043513239), StringTable.GetString(-1043519999), processed, rows.Count())})
        Catch ex As Exception
            ' Errors outside the per-row handling, such as a failing Select or configuration
            ' lookup, end the batch with the failure step.
            _backgroundCallBack.FireEvent(New CLS_BackgroundResponseInfo() With {.StepCustom = StringTable.GetString(-1043510516), .StrValue = String.Format(StringTable.GetString(-1043512924), ex.Message)})
        Finally
            ' The finish step always fires, hiding the overlay and restoring the guard that the
            ' click handler left cleared.
            _backgroundCallBack.FireEvent(New CLS_BackgroundResponseInfo() With {.StepCustom = StringTable.GetString(-1043510409)})
        End Try
    End Sub

    ''' <summary>
    ''' Returns the stored email of the supplier with the given RFC, looked up under the project
    ''' whose RFC is projectRfc. It returns Nothing when the supplier has no address or any step
    ''' throws, including an unknown project RFC.
    ''' </summary>
    Private Function GetSupplierEmail(rfc As String, projectRfc As String) As String
        Try
            ' Changes the active global project as a side effect, and the change persists after
            ' this function returns.
            ActivateProjectByRfc(projectRfc)
            Dim supplier As LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.DefaultBooks.CLS_SupplierInfo = New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.DefaultBooks.CLS_SupplierBAL().GetEntityObjectByRfc(rfc)
            If supplier IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(supplier.Email) Then
                Return supplier.Email
            End If
        Catch ex As Exception
        End Try
        ' Nothing here leaves the recipient dialog's email field empty for the user to fill in.
        Return Nothing
    End Function
End Class
