' Lists pending CFDI cancellation requests for every project in the cancellation configuration,
' merges them into one grid, and lets the user refresh their status, open related documents,
' accept or reject them, or have old ones rejected automatically. Every data call depends on the
' process-wide connection in PROCNASA.[GLOBAL].CONFIG. TryConnectProject or ConnectProjectByRfc
' rewrites that connection before each project's business objects are created, so the
' connect-then-query order must be kept. m_dic_Empresas_For_Verificar links the steps: once Load
' or SendButton fills it, BuildCancellationTable fetches only the listed UUIDs per RFC instead of
' all pending rows. Callers set the cancel type and auto mode before the form loads; in auto mode
' Load clicks SendButton, which sends summary notifications and closes the form.
Imports LORVAVEX.MINETRA.Satelites
Imports LORVAVEX.MINETRA.Satelites.Facturak.EntityObjects
Imports LORVAVEX.MINETRA.Satelites.CancelaNET.EntityObjects
Imports LORVAVEX.PROCNASA.BackgroundTask
Imports LORVAVEX.PROCNASA.Controls

''' <summary>
''' Handlers share the form's bEnableEvents flag as a reentrancy guard. Each one runs only when the
''' flag is True, clears it for the duration of the work, and sets it back in Finally or on both the
''' success and Catch paths. A click that arrives while another operation runs is therefore ignored
''' rather than queued.
''' </summary>
Public NotInheritable Class CancellationForm

#Region "Variables"
    ''' <summary>
    ''' Maps an RFC to the UUIDs to show for it. While it is empty, BuildCancellationTable loads
    ''' every pending cancellation; once it holds any key, projects whose RFC is absent contribute
    ''' no rows. Load fills it from the grid and SendButton adds the UUIDs each project just
    ''' consulted. Nothing in this form removes entries, so the filter only grows for the life of
    ''' the form.
    ''' </summary>
    Private m_dic_Empresas_For_Verificar As New Dictionary(Of String, List(Of String))
    ''' <summary>
    ''' Captured once when the form is constructed, before any TryConnectProject call rewrites the
    ''' global ProjectCode, and used only to build the configuration file name in LoadConfig.
    ''' </summary>
    Private m_ProjectCode As String = LORVAVEX.PROCNASA.[GLOBAL].CONFIG.ProjectCode

    ''' <summary>
    ''' Built by LoadConfig during Load. BuildCancellationTable, ConnectProjectByRfc, the send path
    ''' and the accept and reject routines dereference it, its ProjectsConfig and its GeneralConfig
    ''' without a null check, so they must not run before Load.
    ''' </summary>
    Private m_Configuracion As CLS_CancelacionConfig_Info
    ''' <summary>
    ''' Event channel CancelarFacturas uses to report start, progress, per-row results, summary and
    ''' end; Load subscribes m_BackCall_GralCallBack, which turns each StepCustom key into UI
    ''' updates.
    ''' </summary>
    Private m_BackCall As CLS_BackgroundCallBack
    ''' <summary>
    ''' Progress splash that is shown, updated and hidden only through the start, progress and end
    ''' callbacks handled in m_BackCall_GralCallBack.
    ''' </summary>
    Private m_scLoad As CTRL_LoadingSplash
    Private m_dtCancelados As DataTable
    ''' <summary>
    ''' Selects Recibidos or Enviados work. It decides grid grouping, which RFC column identifies a
    ''' row's project, and which pending-response query runs. Left unset it holds the enum's zero
    ''' value.
    ''' </summary>
    Private gTipoCancelacion As CLS_FacturasCancelacion_Info.eTipoCancelacion
    ''' <summary>
    ''' When True, Load triggers SendButton without a confirmation prompt, and the send handler
    ''' reports through notifications instead of message boxes and then closes the form.
    ''' </summary>
    Private m_AutoMode As Boolean
#End Region

    ''' <summary>
    ''' Auto mode starts off. A caller that wants an unattended run calls SetAutoMode(True) after
    ''' construction and before showing the form, because Load reads the flag.
    ''' </summary>
    Public Sub New()
        SetAutoMode(False)

        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    Public Function GetCancelType() As CLS_FacturasCancelacion_Info.eTipoCancelacion
        Return gTipoCancelacion
    End Function

    ''' <summary>
    ''' Must be called before the form is shown. Load reads the type once to set captions, grouping
    ''' and the Enviados completion step, and later handlers read it again on each action, so
    ''' changing it afterwards would mix the two modes.
    ''' </summary>
    Public Sub SetCancelType(ByVal TipoCancelacion As CLS_FacturasCancelacion_Info.eTipoCancelacion)
        gTipoCancelacion = TipoCancelacion
    End Sub

    Public Function IsAutoMode() As Boolean
        Return m_AutoMode
    End Function

    Public Sub SetAutoMode(ByVal bAutoMode As Boolean)
        m_AutoMode = bAutoMode
    End Sub

    ''' <summary>
    ''' Loads the configuration, sets the caption and grouping for the cancel type, shows the latest
    ''' verification date across projects, completes Enviados data per project, builds the grid and
    ''' seeds m_dic_Empresas_For_Verificar from it. Any exception skips the remaining steps and is
    ''' shown in a message box; Finally restores the cursor and bEnableEvents either way.
    ''' </summary>
    Private Sub CancellationForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dtEmisores As DataTable
        Dim Rrow As DataRow
        Dim lastVerify As String
        Dim strVigenciaLicencia As String
        Dim key As String
        Dim RFC_Emisor As String

        If bEnableEvents Then
            bEnableEvents = False ' Disable events
            Me.Cursor = Cursors.WaitCursor

            Try
                FormNameBarStaticItem.Caption = Me.Name

                ' The splash and the callback object must exist before anything fires m_BackCall
                ' events. The handler is attached here, during Load, so the form holds a single
                ' subscription.
                m_scLoad = New CTRL_LoadingSplash(Me, CTRL_LoadingSplash.eLoadingType.FieldsLoadingAligned, DevExpress.Utils.HorzAlignment.Center)
                m_BackCall = New CLS_BackgroundCallBack
                AddHandler m_BackCall.GralCallBack, AddressOf m_BackCall_GralCallBack

                ' LoadConfig throws when no company info exists. That exception lands in this
                ' method's Catch and the rest of Load is skipped, leaving the grid unbound.
                LoadConfig()

                If Not m_Configuracion Is Nothing AndAlso Not m_Configuracion.ProjectsConfig Is Nothing Then
                    ' With one project the title gets that project's RFC formatted in; with
                    ' several a fixed suffix is appended; with none the designed title stays as it
                    ' is.
                    If m_Configuracion.ProjectsConfig.Count = 1 Then
                        Me.Text = Me.Text + String.Format(StringTable.ze(-1043500510), m_Configuracion.ProjectsConfig.Item(0).RFC)
                    ElseIf m_Configuracion.ProjectsConfig.Count > 1 Then
                        Me.Text = Me.Text + StringTable.ze(-1043500490)
                    End If
                End If

                ' Recibidos groups by TotalColumn and Enviados by ValueColumn. Any other type
                ' value leaves the grid ungrouped and the view caption unchanged.
                Select Case GetCancelType()
                    Case CLS_FacturasCancelacion_Info.eTipoCancelacion.Recibidos
                        MainView.ViewCaption = StringTable.ze(-1043500541)
                        TotalColumn.GroupIndex = 0
                        TotalColumn.Group()
                    Case CLS_FacturasCancelacion_Info.eTipoCancelacion.Enviados
                        MainView.ViewCaption = StringTable.ze(-1043500473)
                        ValueColumn.GroupIndex = 0
                        ValueColumn.Group()
                End Select

                ' LOOP FOR ALL PROYECTOS AND GET FECHA DE ULTIMA VERIFICACION
                strVigenciaLicencia = StringTable.ze(-1043500154)
                ' Each project is connected in turn and its last-verify date compared, keeping the
                ' latest. Example: if the first project returns an earlier date and the second a
                ' later one, the label shows the second; a project returning Nothing is skipped.
                ' The starting text is replaced only when it is not a date or is earlier. A
                ' returned value that is not a date makes CDate throw into the outer Catch.
                For Each Proyecto As CancelacionConfigProjectsConfig In m_Configuracion.ProjectsConfig
                    TryConnectProject(Proyecto.ProjectId)
                    lastVerify = GetLastVerify()
                    If Not IsNothing(lastVerify) AndAlso (Not IsDate(strVigenciaLicencia) OrElse Date.Compare(CDate(strVigenciaLicencia), CDate(lastVerify)) < 0) Then
                        strVigenciaLicencia = CStr(CDate(lastVerify))
                    End If
                Next

                LastVerifyLabel.Text = StringTable.ze(-1043500131) & strVigenciaLicencia

                ' Response actions are offered only outside Recibidos mode.
                ResponseGroup.Visible = GetCancelType() <> CLS_FacturasCancelacion_Info.eTipoCancelacion.Recibidos

                ' LOOP FOR PROYECTOS-EMPRESAS AND SET FACTURAK MANAGER
                For Each Proyecto As CancelacionConfigProjectsConfig In m_Configuracion.ProjectsConfig
                    ' Only Enviados mode does work in this loop. Each project is connected and its
                    ' cancellation records are completed. With no DataSource configured,
                    ' CLS_CancelacionCFDI completes them itself; otherwise
                    ' ProcessReceivedCancellations does it, using that setting as its lookup mode.
                    TryConnectProject(Proyecto.ProjectId)

                    If GetCancelType() = CLS_FacturasCancelacion_Info.eTipoCancelacion.Enviados Then
                        Dim xBAL As New Facturak.BusinessLayer.CLS_CancelacionCFDI

                        ' SetFacturakManager has to run before xBAL is used, so the object has its
                        ' invoice and interface helpers attached.
                        Call SetFacturakManager(xBAL)

                        If String.IsNullOrEmpty(m_Configuracion.GeneralConfig.DataSource) Then
                            xBAL.AutoCompletarInformacionComprobantes()
                        Else
                            ProcessReceivedCancellations(m_Configuracion.GeneralConfig.DataSource)
                        End If
                    End If
                Next

                ' On first load the verify dictionary is still empty, so this call fetches every
                ' pending cancellation of every project, with noFilterVerify True.
                Me.InvoiceGrid.DataSource = BuildCancellationTable(True)

                ' AGRUPAR RFC DE EMISORES PARA NO HACER CONEX EXTRA
                If Not Me.InvoiceGrid.DataSource Is Nothing Then
                    ' Seeds m_dic_Empresas_For_Verificar from the rows just loaded. The key is the
                    ' row's RFC column for the current type and the value is its UUID column; rows
                    ' with a null or blank UUID are skipped. Duplicate UUIDs under one key are
                    ' appended as they come, while the merge in SendButton checks Contains. If the
                    ' grid came back empty the dictionary stays empty, and later builds keep
                    ' loading all pending rows.
                    dtEmisores = TryCast(Me.InvoiceGrid.DataSource, DataTable)
                    If Not dtEmisores Is Nothing Then
                        For Each Rrow In dtEmisores.Rows
                            key = Rrow.Item(If(GetCancelType() = CLS_FacturasCancelacion_Info.eTipoCancelacion.Recibidos, StringTable.ze(-1043502163), StringTable.ze(-1043502111))).ToString()

                            ' RFC_Emisor holds the UUID column, the same column SendButton reads
                            ' into UUID.
                            RFC_Emisor = Rrow.Item(StringTable.ze(-1043504107)).ToString()

                            If Not IsDBNull(Rrow.Item(StringTable.ze(-1043504107))) AndAlso
                                Not String.IsNullOrWhiteSpace(CStr(Rrow.Item(StringTable.ze(-1043504107)))) Then

                                If m_dic_Empresas_For_Verificar.ContainsKey(key) Then
                                    m_dic_Empresas_For_Verificar(key).Add(RFC_Emisor)
                                Else
                                    m_dic_Empresas_For_Verificar.Add(key, New List(Of String) From {
                                        RFC_Emisor
                                    })
                                End If

                            End If
                        Next
                    End If
                End If

                ' Runs against whatever connection TryConnectProject left in the global
                ' configuration, which after the loops above is the last configured project whose
                ' switch succeeded.
                Dim oCompany As LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.DefaultBooks.CLS_CompaniaInfo = New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.DefaultBooks.CLS_CompaniaBAL().GetCompaniaInfo()

                CompanyLabel.Text = oCompany.RazonSocial

                ' bEnableEvents is set True first because SendButton's handler ignores the click
                ' while the flag is False. That handler closes the form in auto mode.
                If IsAutoMode() Then
                    bEnableEvents = True
                    SendButton.PerformClick()
                End If

            Catch ex As Exception
                MessageBox.Show(String.Format(StringTable.ze(-1043500043), ex.Message), StringTable.ze(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                Me.Cursor = Cursors.Default
                bEnableEvents = True ' Enable events
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Refreshes cancellation statuses from the providers for every project, rebuilds the grid from
    ''' the UUIDs just consulted, then lets RejectExpiredCancellations act on the new grid. In
    ''' Recibidos mode only the selected rows are consulted, and each must have status 6; in
    ''' Enviados mode all pending responses are consulted. Errors are shown in a message box, or in
    ''' auto mode sent through the administrator and responsible-party notifications.
    ''' </summary>
    Private Sub SendButton_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles SendButton.ItemClick
        Dim MySplash As DevExpress.XtraSplashScreen.SplashScreenManager
        Dim xBAL As Facturak.BusinessLayer.CLS_CancelacionCFDI
        Dim selectedRows As Integer()
        Dim numberOfSelectedRow As Integer
        Dim rowIndex As Integer
        Dim cRFC_Emisor As String
        Dim UUID As String

        If bEnableEvents Then
            bEnableEvents = False ' Disable events
            Me.Cursor = Cursors.WaitCursor

            ' The wait form is only created here and is shown after confirmation. The early exits
            ' below therefore have nothing visible to close, though each still checks before
            ' closing.
            MySplash = New DevExpress.XtraSplashScreen.SplashScreenManager(Me, GetType(LORVAVEX.MINETRA.WinForms.WaitForm1), True, False)
            xBAL = New Facturak.BusinessLayer.CLS_CancelacionCFDI

            Try
                Dim result As System.Windows.Forms.DialogResult
                ' Keyed by the Recibidos RFC column of each selected row, with that row's UUID in
                ' the list; it stays empty in Enviados mode.
                Dim dicUUIDs As New Dictionary(Of String, List(Of String))

                If GetCancelType() = CLS_FacturasCancelacion_Info.eTipoCancelacion.Recibidos Then

                    Dim Result_table As DataTable = TryCast(InvoiceGrid.DataSource, DataTable)

                    ' With no rows there is nothing to consult. Exit Sub still runs Finally, which
                    ' restores the flag and, in auto mode, closes the form.
                    If Result_table Is Nothing OrElse Result_table.Rows.Count <= 0 Then
                        If MySplash.IsSplashFormVisible Then MySplash.CloseWaitForm()
                        MessageBox.Show(StringTable.ze(-1043500088), StringTable.ze(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                    Dim list As New List(Of Integer)

                    selectedRows = Me.MainView.GetSelectedRows()
                    For numberOfSelectedRow = 0 To selectedRows.Length - 1
                        rowIndex = selectedRows(numberOfSelectedRow)
                        ' Group rows carry no invoice data, so only data rows are kept.
                        If Not MainView.IsGroupRow(rowIndex) Then
                            list.Add(rowIndex)
                        End If
                    Next

                    If list.Count <= 0 Then
                        If MySplash.IsSplashFormVisible Then MySplash.CloseWaitForm()
                        MessageBox.Show(StringTable.ze(-1043500233), StringTable.ze(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                    Dim NombreEmisor As String
                    Dim RFC_Emisor2 As String

                    ' Validation stops at the first selected row whose status is not 6 and aborts
                    ' the whole send, so one row in another state blocks all the others. The
                    ' message names that row's NombreEmisor and RFC.
                    For Each iRow As Integer In list
                        Dim EstatusCancelacion As Integer = CInt(Me.MainView.GetRowCellValue(iRow, StringTable.ze(-1043504011)))
                        NombreEmisor = CStr(Me.MainView.GetRowCellValue(iRow, StringTable.ze(-1043502121)))
                        RFC_Emisor2 = CStr(Me.MainView.GetRowCellValue(iRow, StringTable.ze(-1043502277)))
                        cRFC_Emisor = CStr(Me.MainView.GetRowCellValue(iRow, StringTable.ze(-1043502163)))

                        If EstatusCancelacion <> 6 Then
                            MessageBox.Show(String.Format(StringTable.ze(-1043500263), NombreEmisor, RFC_Emisor2), StringTable.ze(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If

                        UUID = Me.MainView.GetRowCellValue(iRow, StringTable.ze(-1043504107)).ToString()
                        If dicUUIDs.ContainsKey(cRFC_Emisor) Then
                            dicUUIDs(cRFC_Emisor).Add(UUID)
                        Else
                            dicUUIDs.Add(cRFC_Emisor, New List(Of String) From {
                                UUID
                            })
                        End If
                    Next

                End If

                ' Auto mode assumes Yes. Any other answer leaves through Finally without
                ' consulting anything.
                result = System.Windows.Forms.DialogResult.Yes
                If Not IsAutoMode() Then
                    result = MessageBox.Show(String.Format(StringTable.ze(-1043510121), StringTable.ze(-1043519999)), StringTable.ze(-1043510268), MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                End If
                If result <> System.Windows.Forms.DialogResult.Yes Then Exit Sub

                MySplash.ShowWaitForm()
                MySplash.SetWaitFormCaption(StringTable.ze(-1043520254))
                MySplash.SetWaitFormDescription(StringTable.ze(-1043510249))
                Me.SetProgramMessage(StringTable.ze(-1043510156))

                ' One CLS_Cancelacion_BAL is shared by all projects. Its LastConsultedUUIDs is
                ' overwritten on each iteration, so after the loop it holds only the last
                ' project's list. Verificado is likewise a single list passed to every project's
                ' consult call.
                Dim xBAL2 As New CancelaNET.BusinessLayer.CLS_Cancelacion_BAL
                Dim Verificado As New List(Of String)
                For Each Empresa As CancelacionConfigProjectsConfig In m_Configuracion.ProjectsConfig
                    ' The connection must switch before xBAL3 is created and configured, so that
                    ' its queries use the global connection of the project being processed.
                    TryConnectProject(Empresa.ProjectId)
                    Dim xBAL3 As New Facturak.BusinessLayer.CLS_CancelacionCFDI
                    Call SetFacturakManager(xBAL3)

                    Me.SetProgramMessage(StringTable.ze(-1043508017))

                    Select Case GetCancelType()
                        Case CLS_FacturasCancelacion_Info.eTipoCancelacion.Recibidos
                            ' In Recibidos mode dicUUIDs holds only the issuer RFCs of the
                            ' selected rows; a project with none of them is queried for none.
                            xBAL3.ConsultarRespuestasPendientesDeClientes(0, Verificado, If(dicUUIDs.ContainsKey(Empresa.RFC), dicUUIDs(Empresa.RFC), New List(Of String)), True)
                        ' Enviados consults every pending response to providers for this project,
                        ' then completes record data the same way Load does, depending on whether
                        ' a DataSource is configured.
                        Case CLS_FacturasCancelacion_Info.eTipoCancelacion.Enviados
                            xBAL3.ConsultarRespuestasPendientesAProveedores(Verificado, True)
                            If String.IsNullOrEmpty(m_Configuracion.GeneralConfig.DataSource) Then
                                xBAL3.AutoCompletarInformacionComprobantes()
                            Else
                                ProcessReceivedCancellations(m_Configuracion.GeneralConfig.DataSource)
                            End If
                    End Select

                    Me.SetProgramMessage(StringTable.ze(-1043508173))
                    xBAL2.LastConsultedUUIDs = xBAL3.LastConsultedUUIDs
                    ' Every UUID this project consulted is added once under the project's RFC, so
                    ' the rebuild below includes what was just checked. Example: an RFC already
                    ' listing [u1] that consulted [u1, u2] ends with [u1, u2]. A project that
                    ' consulted nothing adds no key.
                    If Not xBAL3.LastConsultedUUIDs Is Nothing Then
                        For Each itmUUID As String In xBAL3.LastConsultedUUIDs
                            If m_dic_Empresas_For_Verificar.ContainsKey(Empresa.RFC) Then
                                If Not m_dic_Empresas_For_Verificar(Empresa.RFC).Contains(itmUUID) Then
                                    m_dic_Empresas_For_Verificar(Empresa.RFC).Add(itmUUID)
                                End If
                            Else
                                m_dic_Empresas_For_Verificar.Add(Empresa.RFC, New List(Of String) From {
                                    itmUUID
                                })
                            End If
                        Next
                    End If
                Next

                Me.SetProgramMessage(StringTable.ze(-1043508123))
                ' Enviados rebuilds with noFilterVerify True and Recibidos with False. The flag
                ' only matters while the verify dictionary is empty, because otherwise
                ' GetCancelaciones is used.
                Me.InvoiceGrid.DataSource = BuildCancellationTable(GetCancelType() = CLS_FacturasCancelacion_Info.eTipoCancelacion.Enviados)
                Me.MainView.BestFitColumns()
                If MySplash.IsSplashFormVisible Then MySplash.CloseWaitForm()
                Me.SetProgramMessage(StringTable.ze(-1043508104))
                ' Runs after the rebuild because it walks the grid's current DataSource. Its
                ' exceptions are rethrown and handled by this method's Catch.
                RejectExpiredCancellations()

                If IsAutoMode() Then

                    Me.SetProgramMessage(StringTable.ze(-1043507797))

                    ' A fresh table is built after the automatic rejections so the summary
                    ' reflects their new statuses.
                    Dim dtTmp As New DataTable
                    dtTmp = BuildCancellationTable(GetCancelType() = CLS_FacturasCancelacion_Info.eTipoCancelacion.Enviados)

                    xBAL2.NotificarResumenCancelacionAdministrador(dtTmp)

                    ' The administrator summary is always sent; the responsible-party summary is
                    ' sent only when an AdminEmail is configured.
                    If Not String.IsNullOrEmpty(m_Configuracion.GeneralConfig.AdminEmail) Then
                        xBAL2.NotificarResumenCancelacionResponsables(m_Configuracion.GeneralConfig.AdminEmail, dtTmp)
                    End If
                Else
                    MessageBox.Show(StringTable.ze(-1043510207), StringTable.ze(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            Catch ex As Exception
                If MySplash.IsSplashFormVisible Then MySplash.CloseWaitForm()

                ' In auto mode no one is present to read a dialog, so the error message goes to
                ' the administrators and, when configured, to AdminEmail.
                If IsAutoMode() Then
                    Dim xCanc As New CancelaNET.BusinessLayer.CLS_Cancelacion_BAL
                    xCanc.NotificarErrorAdministradores(ex.Message)
                    If Not String.IsNullOrEmpty(m_Configuracion.GeneralConfig.AdminEmail) Then
                        xCanc.NotificarErrorResponsables(m_Configuracion.GeneralConfig.AdminEmail)
                    End If
                Else
                    MessageBox.Show(ex.Message, StringTable.ze(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If

            Finally
                If MySplash.IsSplashFormVisible Then MySplash.CloseWaitForm()
                Me.SetProgramMessage(String.Empty)
                Me.Cursor = Cursors.Default
                bEnableEvents = True ' Enable events

                ' actualizar la fecha de ultima verificacion
                Me.LastVerifyLabel.Text = StringTable.ze(-1043500131) & GetLastVerify()

                ' Closing happens in Finally, so an auto run closes the form whether the send
                ' succeeded, failed or exited early. The label refreshed just above uses only the
                ' currently connected project, while Load keeps the latest date across all
                ' projects.
                If IsAutoMode() Then
                    Me.Close()
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Opens the satellite report for exactly one selected data row; zero or several selected rows
    ''' end with a message. The row's RFC column for the current type selects the project, whose
    ''' general configuration supplies the project id put in the satellite dictionary. Recibidos and
    ''' Enviados rows pass different source satellites.
    ''' </summary>
    Private Sub GuardataButton_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles GuardataButton.ItemClick
        If bEnableEvents Then
            bEnableEvents = False ' Disable events
            Me.Cursor = Cursors.WaitCursor

            Dim MySplash As New DevExpress.XtraSplashScreen.SplashScreenManager(Me, GetType(LORVAVEX.MINETRA.WinForms.WaitForm1), True, False)

            Try
                Call SetProgramMessage(StringTable.ze(-1043509835))

                Dim list As New List(Of Integer)
                Dim numberOfSelectedRow, selectedRowHandle As Integer
                Dim selectedRows As Integer() = Me.MainView.GetSelectedRows()
                Dim rowIndex As Integer
                For numberOfSelectedRow = 0 To selectedRows.Length - 1
                    rowIndex = selectedRows(numberOfSelectedRow)
                    If Not MainView.IsGroupRow(rowIndex) Then
                        list.Add(rowIndex)
                    End If
                Next

                If list.Count <= 0 Then
                    If MySplash.IsSplashFormVisible Then MySplash.CloseWaitForm()
                    MessageBox.Show(StringTable.ze(-1043509857), StringTable.ze(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf list.Count > 1 Then
                    If MySplash.IsSplashFormVisible Then MySplash.CloseWaitForm()
                    MessageBox.Show(StringTable.ze(-1043509796), StringTable.ze(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                MySplash.ShowWaitForm()
                MySplash.SetWaitFormCaption(StringTable.ze(-1043520254))
                MySplash.SetWaitFormDescription(StringTable.ze(-1043509995))

                selectedRowHandle = list.Item(0)

                Dim UUID As String = CStr(Me.MainView.GetRowCellValue(selectedRowHandle, StringTable.ze(-1043504107)))
                Dim idValue As String = CStr(Me.MainView.GetRowCellValue(selectedRowHandle, StringTable.ze(-1043498127)))
                Dim RFC As String = CStr(Me.MainView.GetRowCellValue(selectedRowHandle, If(GetCancelType() = CLS_FacturasCancelacion_Info.eTipoCancelacion.Recibidos, StringTable.ze(-1043502163), StringTable.ze(-1043502111))))

                ' The connection switches before the general configuration is loaded, so the
                ' project id comes from the row's own project. An RFC that is not in
                ' ProjectsConfig throws, and the Catch shows the error.
                ConnectProjectByRfc(RFC)

                Dim ConfigF As LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.Facturak.CLS_GeneralConfigInfo = New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.Facturak.CLS_GeneralConfigBAL().LoadGeneralConfiguracion()

                Dim dic As New Dictionary(Of SatelliteLauncher.Satellite, Integer)
                dic.Add(SatelliteLauncher.Satellite.Guardata, ConfigF.IdGuardataProject)

                If MySplash.IsSplashFormVisible Then MySplash.CloseWaitForm()

                ' idValue is read as text and converted here, so a missing or non-numeric id cell
                ' makes the conversion throw into the Catch.
                SatelliteLauncher.ShowSatelliteReport(dic, UUID, CInt(idValue), If(GetCancelType() = CLS_FacturasCancelacion_Info.eTipoCancelacion.Recibidos, SatelliteLauncher.Satellite.AuditaNET, SatelliteLauncher.Satellite.Facturak), True)
            Catch ex As Exception
                If MySplash.IsSplashFormVisible Then MySplash.CloseWaitForm()
                MessageBox.Show(String.Format(StringTable.ze(-1043509905), ex.Message), StringTable.ze(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                If MySplash.IsSplashFormVisible Then MySplash.CloseWaitForm()
                Call SetProgramMessage(String.Empty)
                bEnableEvents = True ' Enable events
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Shows the XML of one selected invoice. The splash appears before validation; then the row's
    ''' project is connected, SatelliteLauncher returns the document XML for the row's UUID and id,
    ''' and the XML goes to the viewer form, which opens modally. The splash is closed before the
    ''' dialog opens so it does not sit over it.
    ''' </summary>
    Private Sub ViewInvoiceButton_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles ViewInvoiceButton.ItemClick
        If bEnableEvents Then
            bEnableEvents = False ' Disable events
            Me.Cursor = Cursors.WaitCursor

            Dim MySplash As New DevExpress.XtraSplashScreen.SplashScreenManager(Me, GetType(LORVAVEX.MINETRA.WinForms.WaitForm1), True, False)

            Try
                MySplash.ShowWaitForm()
                MySplash.SetWaitFormCaption(StringTable.ze(-1043520254))
                MySplash.SetWaitFormDescription(StringTable.ze(-1043509936))

                Me.SetProgramMessage(StringTable.ze(-1043509570))

                Dim list As New List(Of Integer)
                Dim numberOfSelectedRow, selectedRowHandle As Integer
                Dim selectedRows As Integer() = Me.MainView.GetSelectedRows()
                Dim rowIndex As Integer
                For numberOfSelectedRow = 0 To selectedRows.Length - 1
                    rowIndex = selectedRows(numberOfSelectedRow)
                    If Not MainView.IsGroupRow(rowIndex) Then
                        list.Add(rowIndex)
                    End If
                Next

                If list.Count <= 0 Then
                    If MySplash.IsSplashFormVisible Then MySplash.CloseWaitForm()
                    MessageBox.Show(StringTable.ze(-1043509857), StringTable.ze(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf list.Count > 1 Then
                    If MySplash.IsSplashFormVisible Then MySplash.CloseWaitForm()
                    MessageBox.Show(StringTable.ze(-1043509612), StringTable.ze(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                selectedRowHandle = list.Item(0)

                Dim RFC As String = CStr(Me.MainView.GetRowCellValue(selectedRowHandle, If(GetCancelType() = CLS_FacturasCancelacion_Info.eTipoCancelacion.Recibidos, StringTable.ze(-1043502163), StringTable.ze(-1043502111))))
                Dim UUID As String = CStr(Me.MainView.GetRowCellValue(selectedRowHandle, StringTable.ze(-1043504107)))
                ' The id is converted to Integer while it is read, so a bad id cell fails before
                ' any connection switch.
                Dim idValue As Integer = CInt(Me.MainView.GetRowCellValue(selectedRowHandle, StringTable.ze(-1043498127)))

                ConnectProjectByRfc(RFC)

                Dim ConfigF As LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.Facturak.CLS_GeneralConfigInfo = New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.Facturak.CLS_GeneralConfigBAL().LoadGeneralConfiguracion()

                Dim xml As String = SatelliteLauncher.GetSatelliteXml(New Dictionary(Of SatelliteLauncher.Satellite, Integer) From {{SatelliteLauncher.Satellite.Guardata, ConfigF.IdGuardataProject}}, UUID, idValue,
                                                                      If(GetCancelType() = CLS_FacturasCancelacion_Info.eTipoCancelacion.Recibidos, SatelliteLauncher.Satellite.AuditaNET, SatelliteLauncher.Satellite.Facturak), True)

                If MySplash.IsSplashFormVisible Then MySplash.CloseWaitForm()

                Dim MyForm As New Facturak.eFacturasWinForms.xFEC750010(New Facturak.CLS_ComprobanteInfo With {
                                                                       .CFDXML = xml})
                MyForm.StartPosition = FormStartPosition.CenterParent
                MyForm.ShowDialog()
            Catch ex As Exception
                If MySplash.IsSplashFormVisible Then MySplash.CloseWaitForm()
                MessageBox.Show(String.Format(StringTable.ze(-1043509556), ex.Message), StringTable.ze(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                If MySplash.IsSplashFormVisible Then MySplash.CloseWaitForm()
                Call SetProgramMessage(String.Empty)
                Me.Cursor = Cursors.Default
                bEnableEvents = True ' Enable events
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same flow as ViewInvoiceButton, except that SatelliteLauncher.GetSatelliteCancelAck supplies
    ''' the XML shown in the same viewer form.
    ''' </summary>
    Private Sub ReviewButton_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles ReviewButton.ItemClick
        If bEnableEvents Then
            bEnableEvents = False ' Disable events
            Me.Cursor = Cursors.WaitCursor

            Dim MySplash As New DevExpress.XtraSplashScreen.SplashScreenManager(Me, GetType(LORVAVEX.MINETRA.WinForms.WaitForm1), True, False)

            Try
                MySplash.ShowWaitForm()
                MySplash.SetWaitFormCaption(StringTable.ze(-1043520254))
                MySplash.SetWaitFormDescription(StringTable.ze(-1043509707))

                Me.SetProgramMessage(StringTable.ze(-1043509751))

                Dim list As New List(Of Integer)
                Dim numberOfSelectedRow, selectedRowHandle As Integer
                Dim selectedRows As Integer() = Me.MainView.GetSelectedRows()
                Dim rowIndex As Integer
                For numberOfSelectedRow = 0 To selectedRows.Length - 1
                    rowIndex = selectedRows(numberOfSelectedRow)
                    If Not MainView.IsGroupRow(rowIndex) Then
                        list.Add(rowIndex)
                    End If
                Next

                If list.Count <= 0 Then
                    If MySplash.IsSplashFormVisible Then MySplash.CloseWaitForm()
                    MessageBox.Show(StringTable.ze(-1043509662), StringTable.ze(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf list.Count > 1 Then
                    If MySplash.IsSplashFormVisible Then MySplash.CloseWaitForm()
                    MessageBox.Show(StringTable.ze(-1043509314), StringTable.ze(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                selectedRowHandle = list.Item(0)

                Dim RFC As String = CStr(Me.MainView.GetRowCellValue(selectedRowHandle, If(GetCancelType() = CLS_FacturasCancelacion_Info.eTipoCancelacion.Recibidos, StringTable.ze(-1043502163), StringTable.ze(-1043502111))))
                Dim UUID As String = CStr(Me.MainView.GetRowCellValue(selectedRowHandle, StringTable.ze(-1043504107)))
                Dim idValue As Integer = CInt(Me.MainView.GetRowCellValue(selectedRowHandle, StringTable.ze(-1043498127)))

                ConnectProjectByRfc(RFC)

                Dim ConfigF As LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.Facturak.CLS_GeneralConfigInfo = New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.Facturak.CLS_GeneralConfigBAL().LoadGeneralConfiguracion()

                Dim xml As String = SatelliteLauncher.GetSatelliteCancelAck(New Dictionary(Of SatelliteLauncher.Satellite, Integer) From {{SatelliteLauncher.Satellite.Guardata, ConfigF.IdGuardataProject}}, UUID, idValue,
                                                                            If(GetCancelType() = CLS_FacturasCancelacion_Info.eTipoCancelacion.Recibidos, SatelliteLauncher.Satellite.AuditaNET, SatelliteLauncher.Satellite.Facturak), True)

                If MySplash.IsSplashFormVisible Then MySplash.CloseWaitForm()

                Dim MyForm As New Facturak.eFacturasWinForms.xFEC750010(New Facturak.CLS_ComprobanteInfo With {
                                                                       .CFDXML = xml})
                MyForm.StartPosition = FormStartPosition.CenterParent
                MyForm.ShowDialog()
            Catch ex As Exception
                If MySplash.IsSplashFormVisible Then MySplash.CloseWaitForm()
                MessageBox.Show(String.Format(StringTable.ze(-1043509298), ex.Message), StringTable.ze(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                If MySplash.IsSplashFormVisible Then MySplash.CloseWaitForm()
                Call SetProgramMessage(String.Empty)
                Me.Cursor = Cursors.Default
                bEnableEvents = True ' Enable events
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Errors from RespondToCancellations arrive already wrapped with that method's message and are
    ''' wrapped again in this handler's format. The flag is reset on both paths because there is no
    ''' Finally.
    ''' </summary>
    Private Sub AcceptButton_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles AcceptButton.ItemClick
        Try
            If bEnableEvents Then
                bEnableEvents = False ' Disable events
                RespondToCancellations(True)
                bEnableEvents = True ' Enable events
            End If
        Catch ex As Exception
            bEnableEvents = True ' Enable events
            MessageBox.Show(String.Format(StringTable.ze(-1043507822), ex.Message), StringTable.ze(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors AcceptButton with bAceptar False, so CancellationRequestForm opens with AutoSend
    ''' False.
    ''' </summary>
    Private Sub RejectButton_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles RejectButton.ItemClick
        Try
            If bEnableEvents Then
                bEnableEvents = False ' Disable events
                RespondToCancellations(False)
                bEnableEvents = True ' Enable events
            End If
        Catch ex As Exception
            bEnableEvents = True ' Enable events
            MessageBox.Show(String.Format(StringTable.ze(-1043507761), ex.Message), StringTable.ze(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Colours rows while the grid paints. Rows with a blank Recibidos RFC column get a salmon
    ''' gradient, and status-6 rows are coloured by how much of a 72-hour window after their date
    ''' remains. The message cell is filled once, while it is blank, with either an expiry text or
    ''' the remaining hours. Any exception, such as a null cell whose ToString fails, is swallowed,
    ''' and painting continues with the appearance set so far.
    ''' </summary>
    Private Sub MainView_RowStyle(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowStyleEventArgs) Handles MainView.RowStyle
        Try
            If String.IsNullOrWhiteSpace(Me.MainView.GetRowCellValue(e.RowHandle, StringTable.ze(-1043502163).ToUpper()).ToString()) Then
                e.Appearance.BackColor = Color.Salmon
                e.Appearance.BackColor2 = Color.SeaShell
            End If

            ' Example: a row dated 10:00 two days ago, painted at 14:00 today, has 52 hours
            ' elapsed and a due date of 10:00 tomorrow, so 20 hours remain. It turns yellow
            ' because more than 24 hours have passed, and its message gets 20. Once 72 hours have
            ' passed, the remaining time is zero or negative and the row turns red.
            If CInt(Me.MainView.GetRowCellValue(e.RowHandle, StringTable.ze(-1043504011).ToUpper())) = 6 Then
                Dim FechaFacturacion As Date = CDate(Me.MainView.GetRowCellValue(e.RowHandle, StringTable.ze(-1043503999).ToUpper()))

                Dim myTS As TimeSpan = Now.Subtract(FechaFacturacion)
                Dim dueDate As Date = FechaFacturacion.AddHours(72)

                Dim FaltanFalseHours As Integer = CInt(dueDate.Subtract(Now).TotalHours)

                If dueDate.Subtract(Now).TotalHours <= 0 Then
                    e.Appearance.BackColor = Color.Red
                    e.Appearance.BackColor2 = Color.Red

                    ' SetRowCellValue writes to the underlying data. Because it runs only while
                    ' the cell is blank, the text set on the first paint stays, and the hour count
                    ' is not updated on later repaints.
                    If String.IsNullOrWhiteSpace(Me.MainView.GetRowCellValue(e.RowHandle, StringTable.ze(-1043498885)).ToString()) Then
                        Me.MainView.SetRowCellValue(e.RowHandle, StringTable.ze(-1043498885), StringTable.ze(-1043507963))
                    End If
                ElseIf dueDate.Subtract(Now).TotalHours > 0 Then

                    ' Rows still inside the window but at least 24 hours old turn yellow; younger
                    ' rows keep their default colours.
                    If myTS >= New TimeSpan(24, 0, 0) Then
                        e.Appearance.BackColor = Color.Yellow
                        e.Appearance.BackColor2 = Color.LightYellow
                    End If

                    If String.IsNullOrWhiteSpace(Me.MainView.GetRowCellValue(e.RowHandle, StringTable.ze(-1043498885)).ToString()) Then
                        Me.MainView.SetRowCellValue(e.RowHandle, StringTable.ze(-1043498885), String.Format(StringTable.ze(-1043507852), CInt(dueDate.Subtract(Now).TotalHours)))
                    End If
                End If

            End If

        Catch
        End Try
    End Sub

    Private Sub FindButton_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles FindButton.ItemClick
        If Me.MainView.IsFindPanelVisible Then
            Me.MainView.HideFindPanel()
        Else
            Me.MainView.ShowFindPanel()
        End If
    End Sub

    ''' <summary>
    ''' When a row is added to the selection, every other selected row is deselected, so only the
    ''' controller row stays selected. Removals and refreshes pass through unchanged.
    ''' </summary>
    Private Sub MainView_SelectionChanged(ByVal sender As System.Object, ByVal e As DevExpress.Data.SelectionChangedEventArgs)
        Try
            If e.Action = System.ComponentModel.CollectionChangeAction.Add Then
                Dim selectedRows As Integer() = Me.MainView.GetSelectedRows()
                For p As Integer = 0 To selectedRows.Length - 1
                    Dim cSelRow As Integer = selectedRows(p)
                    If cSelRow <> e.ControllerRow Then
                        MainView.UnselectRow(cSelRow)
                    End If
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Turns CancelarFacturas events into UI changes, chosen by StepCustom. The start key disables
    ''' events and shows the splash at 0, and the end key hides it and re-enables events. The
    ''' progress key updates caption, description and percentage, and two row keys write into the
    ''' DataRow passed as Obj. The error, info and summary keys show message boxes, and unknown keys
    ''' are ignored.
    ''' </summary>
    Private Sub m_BackCall_GralCallBack(ByVal sender As Object, ByVal e As CLS_BackgroundResponse)
        Try

            Select Case e.Response.StepCustom

                Case StringTable.ze(-1043510516)
                    MessageBox.Show(e.Response.StrValue, StringTable.ze(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                Case StringTable.ze(-1043510512)
                    MessageBox.Show(StringTable.ze(-1043512189), StringTable.ze(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)

                Case StringTable.ze(-1043510427)
                    ' The start and end keys own bEnableEvents during a cancellation run. User
                    ' handlers stay inert until CancelarFacturas fires its end event, which it
                    ' raises from Finally.
                    Me.bEnableEvents = False
                    m_scLoad.SetProgressValue(0)
                    m_scLoad.Show(StringTable.ze(-1043528624), StringTable.ze(-1043512085))

                Case StringTable.ze(-1043510409)
                    m_scLoad.Hide()
                    Me.bEnableEvents = True

                Case StringTable.ze(-1043510463)
                    m_scLoad.SetCaption(e.Response.MssgGral)
                    m_scLoad.SetDescription(e.Response.MssgDet)
                    m_scLoad.SetProgressValue(e.Response.IntValue)

                Case StringTable.ze(-1043510448)
                    ' The row-error key writes only the message column; the row's status stays as
                    ' loaded.
                    Dim myRow As DataRow = TryCast(e.Response.Obj, DataRow)
                    If Not myRow Is Nothing Then
                        myRow.Item(StringTable.ze(-1043498885)) = e.Response.StrValue
                    End If

                Case StringTable.ze(-1043512148)
                    ' The row-done key stores the numeric status, the message and the status text
                    ' derived from that same number, keeping the three columns consistent for
                    ' RowStyle and RespondToCancellations.
                    Dim myRow As DataRow = TryCast(e.Response.Obj, DataRow)
                    If Not myRow Is Nothing Then
                        myRow.Item(StringTable.ze(-1043504011)) = e.Response.IntValue ' Estatus
                        myRow.Item(StringTable.ze(-1043498885)) = e.Response.StrValue
                        myRow.Item(StringTable.ze(-1043498051)) = Facturak.BusinessLayer.CLS_CancelacionCFDI.GetEstatusCancelacion(CType(e.Response.IntValue, Facturak.CLS_ComprobanteInfo.eEstatusCancelacion))
                    End If

                Case StringTable.ze(-1043512132)
                    MessageBox.Show(e.Response.StrValue, StringTable.ze(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Select

        Catch ex As Exception
            MessageBox.Show(String.Format(StringTable.ze(-1043512107), ex.Message), StringTable.ze(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Exports only when a data source is bound; otherwise the click does nothing beyond toggling
    ''' the cursor.
    ''' </summary>
    Private Sub ExportExcelButton_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles ExportExcelButton.ItemClick
        If bEnableEvents Then
            bEnableEvents = False ' Disable events
            Me.Cursor = Cursors.WaitCursor

            Try

                If Not Me.InvoiceGrid Is Nothing Then
                    If Not Me.InvoiceGrid.DataSource Is Nothing Then
                        LORVAVEX.MINETRA.WinForms.Common.Classes.CLS_Excel.ExportAndOpenExcelFile(Me.InvoiceGrid)
                    End If
                End If

            Catch ex As Exception

                MessageBox.Show(String.Format(StringTable.ze(-1043512266), ex.Message), StringTable.ze(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Finally
                Me.Cursor = Cursors.Default
                bEnableEvents = True ' Enable events
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Builds one table of cancellations across all configured projects. For each project it
    ''' connects and picks a query, adds the status-text, message and production-flag columns if the
    ''' result lacks them, fills them per row, and merges the rows into a shared table. Detail rows
    ''' for the collected ids go into a second table linked by a DataRelation. noFilterVerify is
    ''' passed only to GetCancelacionesPendientes, and any error is rethrown wrapped.
    ''' </summary>
    Public Function BuildCancellationTable(ByVal noFilterVerify As Boolean) As DataTable
        Try

            ' MANAGE PROJECT AND BD TO FILTER DETAILS
            Dim ds As New DataSet
            ' The first Merge into these empty tables copies the incoming schema, and later merges
            ' add rows. DataTable.Merge matches rows by primary key when the tables have one;
            ' without keys, rows are appended.
            Dim dt_Retenciones As New DataTable
            Dim dt_RetencionesDetalle As New DataTable

            For Each configProj As CancelacionConfigProjectsConfig In Me.m_Configuracion.ProjectsConfig
                TryConnectProject(configProj.ProjectId)

                Dim xBAL As New Facturak.BusinessLayer.CLS_FacturasCancelacion_BAL

                Dim listTables As DataTable = Nothing

                ' With an empty verify dictionary, every project loads its pending cancellations
                ' for the current type. Otherwise only projects whose RFC maps to a non-empty UUID
                ' list load those UUIDs. Example: with the dictionary {RFC of project A: [u1, u2]}
                ' and projects A and B, u1 and u2 come from A and nothing comes from B.
                If m_dic_Empresas_For_Verificar Is Nothing OrElse m_dic_Empresas_For_Verificar.Count <= 0 Then
                    listTables = xBAL.GetCancelacionesPendientes(GetCancelType(), noFilterVerify)
                ElseIf m_dic_Empresas_For_Verificar.ContainsKey(configProj.RFC) AndAlso Not m_dic_Empresas_For_Verificar(configProj.RFC) Is Nothing AndAlso m_dic_Empresas_For_Verificar(configProj.RFC).Count > 0 Then
                    listTables = xBAL.GetCancelaciones(m_dic_Empresas_For_Verificar(configProj.RFC))
                End If

                If Not listTables Is Nothing Then

                    ' These columns are added before the row loop because the loop writes into
                    ' them, and RowStyle, the callback and RespondToCancellations read them.
                    If Not listTables.Columns.Contains(StringTable.ze(-1043498051)) Then
                        listTables.Columns.Add(StringTable.ze(-1043498051), GetType(String))
                    End If

                    If Not listTables.Columns.Contains(StringTable.ze(-1043498885)) Then
                        listTables.Columns.Add(StringTable.ze(-1043498885), GetType(String))
                    End If

                    If Not listTables.Columns.Contains(StringTable.ze(-1043499879)) Then
                        listTables.Columns.Add(StringTable.ze(-1043499879), GetType(Boolean))
                    End If

                    ' Distinct values of this id column select the detail rows fetched after the
                    ' loop. Null ids are skipped and repeated ids are added once.
                    Dim listIdGuardata As New List(Of Integer)

                    Dim general_bal As New Facturak.BusinessLayer.CLS_GeneralConfigBAL
                    Dim general_info As LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.Facturak.CLS_GeneralConfigInfo = general_bal.LoadGeneralConfiguracion()
                    Dim v_strEstatus As String

                    ' Once shown for a non-production project, ProductionColumn stays visible and
                    ' grouped for all later projects and later rebuilds; nothing in this form
                    ' hides it again.
                    If Not general_info.CFDIEnProduccion Then
                        ProductionColumn.Visible = True
                        ProductionColumn.Group()
                        ProductionColumn.GroupIndex = 0
                    End If

                    For Each dr As DataRow In listTables.Rows

                        If Not IsDBNull(dr.Item(StringTable.ze(-1043521956))) AndAlso Not listIdGuardata.Contains(CInt(dr.Item(StringTable.ze(-1043521956)))) Then
                            listIdGuardata.Add(CInt(dr.Item(StringTable.ze(-1043521956))))
                        End If

                        ' The status text is recomputed from the status column, so rows from
                        ' GetCancelaciones and rows from the pending query get the same labels. A
                        ' null status cell makes CInt throw, which aborts the whole build.
                        v_strEstatus = Facturak.BusinessLayer.CLS_CancelacionCFDI.GetEstatusCancelacion(CType(CInt(dr.Item(StringTable.ze(-1043504011))), Facturak.CLS_ComprobanteInfo.eEstatusCancelacion))
                        dr.Item(StringTable.ze(-1043498051)) = v_strEstatus
                        ' Rows with a blank Recibidos RFC column get a fixed message; these are
                        ' the same rows RowStyle paints salmon.
                        If String.IsNullOrWhiteSpace(dr.Item(StringTable.ze(-1043502163)).ToString()) Then
                            dr.Item(StringTable.ze(-1043498885)) = StringTable.ze(-1043512195)
                        End If

                        dr.Item(StringTable.ze(-1043499879)) = general_info.CFDIEnProduccion
                    Next

                    dt_Retenciones.Merge(listTables)

                    ' Called even when the id list is empty; a Nothing result adds no details.
                    Dim dtDetalle As DataTable = xBAL.GetCancelacionesDetails(listIdGuardata)
                    If Not dtDetalle Is Nothing Then
                        dt_RetencionesDetalle.Merge(dtDetalle)
                    End If

                End If
            Next

            dt_Retenciones.TableName = StringTable.ze(-1043511893)
            dt_RetencionesDetalle.TableName = StringTable.ze(-1043511880)
            ds.Tables.Add(dt_Retenciones)
            ds.Tables.Add(dt_RetencionesDetalle)

            ' The relation is added only when both key columns exist, so a build that loaded no
            ' rows leaves the table without details. Passing createConstraints False means detail
            ' rows without a matching UUID raise no constraint error.
            If dt_Retenciones.Columns.Contains(StringTable.ze(-1043504107)) AndAlso dt_RetencionesDetalle.Columns.Contains(StringTable.ze(-1043498775)) Then
                Dim relation As New DataRelation(StringTable.ze(-1043498957), dt_Retenciones.Columns(StringTable.ze(-1043504107)), dt_RetencionesDetalle.Columns(StringTable.ze(-1043498775)), False)
                ds.Relations.Add(relation)
            End If

            ' The returned table still belongs to the DataSet, so the relation stays reachable
            ' from it.
            Return ds.Tables(StringTable.ze(-1043511893))

        Catch ex As Exception
            Throw New Exception(String.Format(StringTable.ze(-1043511922), ex.Message))
        End Try

    End Function

    ''' <summary>
    ''' Starts from a default holding one project, the company's RFC with the current global
    ''' ProjectCode, and passes it to LoadOrSaveFromFile under a file name built from m_ProjectCode.
    ''' The returned configuration replaces the default. Throws when no company info exists.
    ''' </summary>
    Public Sub LoadConfig()

        Dim oBAL As New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.DefaultBooks.CLS_CompaniaBAL
        Dim oCompany As LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.DefaultBooks.CLS_CompaniaInfo = oBAL.GetCompaniaInfo()

        If oCompany Is Nothing Then
            Throw New Exception(StringTable.ze(-1043504489))
        End If

        m_Configuracion = New CLS_CancelacionConfig_Info

        m_Configuracion.ProjectsConfig = New List(Of CancelacionConfigProjectsConfig)

        m_Configuracion.ProjectsConfig.Add(New CancelacionConfigProjectsConfig With {
                                           .RFC = oCompany.Rfc,
                                           .ProjectId = CInt(LORVAVEX.PROCNASA.[GLOBAL].CONFIG.ProjectCode)
                                           })
        m_Configuracion = m_Configuracion.LoadOrSaveFromFile(String.Format(StringTable.ze(-1043527488), m_ProjectCode))

        ' A file with zero or one project is reset to the single default entry. In single-project
        ' use the RFC therefore always comes from the company and the id from the current
        ' ProjectCode, whatever the file says.
        If m_Configuracion.ProjectsConfig.Count <= 1 Then
            m_Configuracion.ProjectsConfig.Clear()
            m_Configuracion.ProjectsConfig.Add(New CancelacionConfigProjectsConfig With {
                                               .RFC = oCompany.Rfc,
                                               .ProjectId = CInt(LORVAVEX.PROCNASA.[GLOBAL].CONFIG.ProjectCode)
                                               })
        End If

        ' With several projects Attemps is forced to 0; this step expects the loaded configuration
        ' to have GeneralConfig set.
        If m_Configuracion.ProjectsConfig.Count > 1 Then
            m_Configuracion.GeneralConfig.Attemps = 0
        End If

    End Sub

    ''' <summary>
    ''' Switches the process-wide configuration to one project. Ids of zero or less are ignored.
    ''' Otherwise the license service is contacted, and the project is looked up first in the system
    ''' database and then through the license service. If found, its license data, three SQL
    ''' connection strings and their CONN_STRING aliases are written into the global CONFIG. Returns
    ''' True only when the switch happened; every exception is swallowed and returns False. Callers
    ''' in this form ignore the result, so a failed switch leaves the previous project's connection
    ''' in use.
    ''' </summary>
    Public Function TryConnectProject(ByVal ProjectId As Integer) As Boolean
        Try

            Dim myProj As LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo

            If ProjectId > 0 Then

                Dim bl_LicenseService As New LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_LicenseServiceProxy

                ' The return value is not used; only an exception from this call matters, and that
                ' makes the method return False.
                bl_LicenseService.LicenseServiceActive()
                ' GET PROJECT INFO -> BD-SOPORTE
                Dim proj_bl As New LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_Project
                myProj = proj_bl.GetProjectFromSys(ProjectId)

                ' IF NOT EXISTS DEFINED ON SYSTEM SET DEFAULT BD-SYSTEM
                If myProj Is Nothing Then myProj = bl_LicenseService.GetProject(ProjectId)

                ' Only a project with a positive Id is applied. If both lookups return Nothing, or
                ' the Id is 0, the method returns False without touching the global configuration.
                If Not myProj Is Nothing AndAlso myProj.Id > 0 Then
                    ' An exception part-way through this block leaves the fields already written
                    ' in place before the method returns False.
                    With LORVAVEX.PROCNASA.[GLOBAL].CONFIG
                        .ProjectName = myProj.ConfigurationName

                        .LicenseSerial = myProj.LicenseSerial
                        .LicenseObjectId = myProj.LicenseObjectId
                        .ProjectCode = CStr(myProj.Id)

                        .SystemConnectionString = LORVAVEX.PROCNASA.DataAccess.SqlHelper.BuildSQLConnectionString(myProj.EbookServer, myProj.EbookUser, myProj.EbookPassword, myProj.EbookDatabase)
                        .EstuderConnectionString = LORVAVEX.PROCNASA.DataAccess.SqlHelper.BuildSQLConnectionString(myProj.EstuderServer, myProj.EstuderUser, myProj.EstuderPassword, myProj.EstuderDatabase)
                        .PassConnectionString = LORVAVEX.PROCNASA.DataAccess.SqlHelper.BuildSQLConnectionString(myProj.PasswordServer, myProj.PasswordUser, myProj.PasswordPassword, myProj.PasswordDatabase)

                        ' The CONN_STRING values mirror the three strings just built: SIST from
                        ' the Estuder connection, PASS from the password connection and BOOK from
                        ' the Ebook connection.
                        .CONN_STRING_SIST = .EstuderConnectionString
                        .CONN_STRING_PASS = .PassConnectionString
                        .CONN_STRING_BOOK = .SystemConnectionString
                    End With

                    Return True
                End If

            End If

        Catch
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Finds the configured project whose RFC equals the given one and connects to it; row-based
    ''' actions use this to pick the database a row came from. An unknown RFC always throws, with
    ''' one message when several projects are configured and another for a single project, so
    ''' callers land in their Catch.
    ''' </summary>
    Private Sub ConnectProjectByRfc(ByVal RFC As String)
        Dim projectConfig As CancelacionConfigProjectsConfig = m_Configuracion.ProjectsConfig.Find(Function(p) p.RFC = RFC)

        If Not projectConfig Is Nothing Then
            TryConnectProject(projectConfig.ProjectId)
            Exit Sub
        End If

        If m_Configuracion.ProjectsConfig.Count > 1 Then
            Throw New Exception(String.Format(StringTable.ze(-1043511840), RFC))
        End If

        Throw New Exception(String.Format(StringTable.ze(-1043512044), RFC))
    End Sub

    ''' <summary>
    ''' Gives a CLS_CancelacionCFDI fresh CLS_Invoices and CLS_Interface2Guardata helpers. Each
    ''' instance this form operates with gets them before it accepts, rejects, consults or completes
    ''' data.
    ''' </summary>
    Private Sub SetFacturakManager(ByRef xBAL As Facturak.BusinessLayer.CLS_CancelacionCFDI)
        Dim xInvoices As New Facturak.eFacturasWinForms.CLS_Invoices
        Dim xFacturak2Guardata As New Facturak.eFacturasWinForms.CLS_Interface2Guardata
        xBAL.InvoiceFunctions = xInvoices
        xBAL.Interface2Guardata = xFacturak2Guardata
    End Sub

    ''' <summary>
    ''' Returns the ProjectId of the first project with that RFC. With no match, Find returns
    ''' Nothing and reading ProjectId throws NullReferenceException.
    ''' </summary>
    Private Function GetProjectIdByEmisor(ByVal RFC_Emisor As String) As Integer
        Return m_Configuracion.ProjectsConfig.Find(Function(e) e.RFC = RFC_Emisor).ProjectId
    End Function

    ''' <summary>
    ''' Completes pending cancellation records that have no issuer yet. Invoice data is copied from
    ''' one source chosen by strCambio, compared in upper case against three keys, and each record
    ''' is then saved. A source is used only if its book exists; a record whose invoice is not
    ''' found, and any record under an unknown strCambio, is left unsaved. Errors are rethrown
    ''' wrapped.
    ''' </summary>
    Public Sub ProcessReceivedCancellations(ByVal strCambio As String)
        Try

            Dim xBAL As New Facturak.BusinessLayer.CLS_FacturasCancelacion_BAL

            ' Only records returned without an issuer are processed; an empty or Nothing list
            ' skips every lookup.
            Dim listOfFacturasCancelar As List(Of CLS_FacturasCancelacion_Info) = xBAL.GetCancelacionesPorResponderSinEmisor()

            If Not listOfFacturasCancelar Is Nothing AndAlso listOfFacturasCancelar.Count > 0 Then

                Dim xBAL2 As New Facturak.BusinessLayer.CLS_ReceivedComprobanteBAL

                ' Reads IdGuardataProject from the Facturak global configuration, reloaded here
                ' from the connected project, since nothing on this path loads it.
                Facturak.MOD_General.gGeneralConfig = New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.Facturak.CLS_GeneralConfigBAL().LoadGeneralConfiguracion()
                ' The connection string comes from the project id in the freshly reloaded
                ' configuration. Both the lookup BAL and the last two book checks use it.
                Dim projectConnectionString As String = Facturak.MOD_Funciones.GetProjectConnectionString(Facturak.MOD_General.gGeneralConfig.IdGuardataProject)

                Dim xGuardata As New Facturak.Business.CLS_gMaestraBAL With {
                            .ConnectionString = projectConnectionString
                            }

                Dim clsBook As New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.CLS_Book

                ' The first book check runs before clsBook.ConnectionString is assigned, so it
                ' uses the object's initial connection; the other two run against the project
                ' connection.
                Dim ChkIfExistGMA As Boolean = clsBook.ChkifBookExists(StringTable.ze(-1043511645))

                clsBook.ConnectionString = projectConnectionString
                Dim ChkIfExistGMR As Boolean = clsBook.ChkifBookExists(StringTable.ze(-1043511621))
                Dim ChkIfExistGDO As Boolean = clsBook.ChkifBookExists(StringTable.ze(-1043511621))

                For Each xFacturaCancelar As CLS_FacturasCancelacion_Info In listOfFacturasCancelar
                    Dim minusTypeRecept As String

                    ' strCambio must not be Nothing, or ToUpper throws and the wrapped exception
                    ' reaches the caller. Both callers pass it only when it is non-empty.
                    minusTypeRecept = strCambio.ToUpper()
                    Select Case minusTypeRecept

                        Case StringTable.ze(-1043511670)
                            If ChkIfExistGDO Then

                                Dim objInfo As Guardata.Core.EntityObjects.CLS_gMaestraInfo = New AuditaNET.Core.BusinessLayer.CLS_gMaestraSAT_BAL().GetEntityObjectByUUID(xFacturaCancelar.UUID, projectConnectionString)

                                If Not objInfo Is Nothing Then
                                    With xFacturaCancelar
                                        ' The type code is the first character of the enum
                                        ' member's name, upper-cased, so a member named abc gives
                                        ' A; an empty name would make Substring throw. The four
                                        ' ids are set to 0 in this branch, while the third branch
                                        ' copies real ids.
                                        .TipoComprobante = objInfo.TipoComprobante.ToString.Substring(0, 1).ToUpper
                                        .FechaEmision = objInfo.FechaFacturacion
                                        .RFCEmisor = objInfo.RFCEmisor
                                        .RFCReceptor = objInfo.RFCReceptor
                                        .FolioNumber = objInfo.Folio
                                        .FolioSerie = objInfo.Serie
                                        .Total = objInfo.Total
                                        .ComprobanteId = 0
                                        .ComprobanteBookId = 0
                                        .OperacionId = 0
                                        .OperacionBookId = 0
                                        .EmisorRazonSocial = objInfo.RazonSocialEmisor
                                        .ReceptorRazonSocial = objInfo.RazonSocialReceptor
                                    End With
                                    ' Saved only when the source found the invoice; records
                                    ' without a match remain unsaved.
                                    xBAL.Save(xFacturaCancelar)

                                End If
                            End If

                        Case StringTable.ze(-1043511654)
                            If ChkIfExistGMR Then

                                Dim objInfo As Facturak.Entity.CLS_gMaestraInfo = xGuardata.GetEntityObjectsByUUID(xFacturaCancelar.UUID, projectConnectionString)
                                If Not objInfo Is Nothing Then
                                    With xFacturaCancelar
                                        .TipoComprobante = objInfo.TipoComprobante.ToString.Substring(0, 1).ToUpper
                                        .FechaEmision = objInfo.FechaFacturacion
                                        .RFCEmisor = objInfo.RFCEmisor
                                        .RFCReceptor = objInfo.RFCReceptor
                                        .FolioNumber = objInfo.Folio
                                        .FolioSerie = objInfo.Serie
                                        .Total = objInfo.Total
                                        .ComprobanteId = 0
                                        .ComprobanteBookId = 0
                                        .OperacionId = 0
                                        .OperacionBookId = 0
                                        .EmisorRazonSocial = objInfo.RazonSocialEmisor
                                        .ReceptorRazonSocial = objInfo.RazonSocialReceptor
                                    End With
                                    xBAL.Save(xFacturaCancelar)

                                End If
                            End If

                        Case StringTable.ze(-1043511575)
                            If ChkIfExistGMA Then

                                Dim objInfo As Facturak.CLS_ComprobanteInfo = xBAL2.GetComprobante(xFacturaCancelar.UUID)

                                If Not objInfo Is Nothing Then
                                    With xFacturaCancelar
                                        ' Here the type comes from the comprobante's operation
                                        ' type, mapped to a TypeCFD value and cut to its first
                                        ' character without upper-casing. The comprobante and
                                        ' operation ids are copied from the found invoice.
                                        .TipoComprobante = CType(New Facturak.BusinessLayer.CLS_ComprobanteBAL().GetCFDTypeByOperType(objInfo.OperationType), Facturak.TypeCFD).ToString.Substring(0, 1)
                                        .FechaEmision = objInfo.InvoiceDate
                                        .RFCEmisor = CStr(objInfo.EmisorRFC)
                                        .RFCReceptor = objInfo.ReceptorRfc
                                        .FolioNumber = objInfo.FolioNumber
                                        .FolioSerie = objInfo.FolioSeries
                                        .Total = CType(objInfo.Total, Double)
                                        .ComprobanteId = objInfo.Id
                                        .ComprobanteBookId = objInfo.ComprobanteBookId
                                        .OperacionId = objInfo.OperationId
                                        .OperacionBookId = objInfo.OperationBookId
                                        .EmisorRazonSocial = CStr(objInfo.EmisorName)
                                        .ReceptorRazonSocial = objInfo.ReceptorName
                                        xBAL.Save(xFacturaCancelar)
                                    End With
                                End If
                            End If

                    End Select

                Next
            End If

        Catch ex As Exception
            Throw New Exception(String.Format(StringTable.ze(-1043511559), ex.Message))
        End Try
    End Sub

    Private Sub InvoiceGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InvoiceGrid.Click
    End Sub

    ''' <summary>
    ''' Reads the last verification date through the currently connected project, so callers must
    ''' connect first. Any error is rethrown with a prefix.
    ''' </summary>
    Private Function GetLastVerify() As String
        Try

            Dim xBAL As New Facturak.BusinessLayer.CLS_FacturasCancelacion_BAL()

            Return xBAL.GetLastVerify()
        Catch ex As Exception
            Throw New Exception(StringTable.ze(-1043511767) & ex.Message)
        End Try
    End Function

#Region " CANCEL "

    ''' <summary>
    ''' Accepts or rejects the given UUIDs row by row, reporting through m_BackCall: start, per-row
    ''' progress, per-row result or error, final progress, summary and end. Rows come from
    ''' dt_Facturas, and the project is reconnected only when the issuer RFC changes. The response
    ''' is sent to the service only when the project is in production; otherwise only a message text
    ''' is set for the row. For rows whose re-read status is 4 or 8 the issuer is notified. When
    ''' exactly one row is processed, pResponsable and pAdmin override the recipient and the
    ''' notification type.
    ''' </summary>
    Private Sub CancelarFacturas(ByVal listUUIDs As List(Of String), ByVal dt_Facturas As DataTable, ByVal bAceptar As Boolean, ByVal pResponsable As String, ByVal pAdmin As String)
        Dim FacturaCancelada As CLS_FacturasCancelacion_Info
        Dim msgGral As String
        Dim MyFacturas As DataRow()
        Dim strWhereUUID As String
        Dim c As Integer
        Dim configf As LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.Facturak.CLS_GeneralConfigInfo
        Dim strRFC As String
        Dim bl_Facturas As Facturak.BusinessLayer.CLS_CancelacionCFDI
        Dim dicEmails As Dictionary(Of String, String)
        Dim cont As Integer
        Dim row As DataRow
        Dim bl_FacturasCan As Facturak.BusinessLayer.CLS_FacturasCancelacion_BAL
        Dim mySupplierInfo As LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.DefaultBooks.CLS_SupplierInfo
        Dim ActualEmisor As String
        Dim bl_Supp As LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.DefaultBooks.CLS_SupplierBAL
        Dim strType As String

        Try

            m_BackCall.FireEvent(New CLS_BackgroundResponseInfo With {
                                 .StepCustom = StringTable.ze(-1043510427)
                                 })

            ' Builds the inner part of a DataTable.Select filter from the non-blank UUIDs, with
            ' the separator string between fragments; blank entries contribute nothing.
            strWhereUUID = String.Empty
            For Each strUUID As String In listUUIDs
                If Not String.IsNullOrWhiteSpace(strUUID) Then
                    If Not String.IsNullOrWhiteSpace(strWhereUUID) Then
                        strWhereUUID += StringTable.ze(-1043518895)
                    End If
                    strWhereUUID += String.Format(StringTable.ze(-1043511802), strUUID)
                End If
            Next

            ' Rows are sorted by the Enviados RFC column so that rows of one issuer are
            ' contiguous. The loop relies on this to reconnect and recreate its business objects
            ' only once per issuer.
            MyFacturas = dt_Facturas.Select(String.Format(StringTable.ze(-1043511798), strWhereUUID), StringTable.ze(-1043502111))

            strRFC = String.Empty
            ActualEmisor = String.Empty
            configf = Nothing
            bl_FacturasCan = Nothing
            bl_Supp = Nothing
            bl_Facturas = Nothing
            dicEmails = New Dictionary(Of String, String)
            cont = 0

            For c = 0 To MyFacturas.Length - 1
                row = MyFacturas(c)

                Try

                    ' Progress is the share of rows started, with the divisor floored at 1.
                    ' Example: three rows report 33, 67 and 100, because CInt rounds 33.3 down and
                    ' 66.7 up.
                    m_BackCall.FireEvent(New CLS_BackgroundResponseInfo With {
                                         .StepCustom = StringTable.ze(-1043510463),
                                         .MssgGral = StringTable.ze(-1043528624),
                                         .MssgDet = String.Format(StringTable.ze(-1043511706), c + 1, MyFacturas.Count()),
                                         .IntValue = CInt(100 * (c + 1) / Math.Max(1, MyFacturas.Length))
                                         })

                    strRFC = row.Item(StringTable.ze(-1043502111)).ToString()

                    ' ActualEmisor is updated in Finally, so it follows each processed row whether
                    ' or not the row succeeded.
                    If strRFC <> ActualEmisor Then
                        ConnectProjectByRfc(strRFC)

                        Dim bl_ComprobanteBAL As New Facturak.BusinessLayer.CLS_ComprobanteBAL
                        bl_FacturasCan = New Facturak.BusinessLayer.CLS_FacturasCancelacion_BAL
                        bl_Supp = New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.DefaultBooks.CLS_SupplierBAL()
                        bl_Facturas = New Facturak.BusinessLayer.CLS_CancelacionCFDI
                        Call SetFacturakManager(bl_Facturas)
                        Dim bl_Observaciones As New Facturak.Business.CLS_gMaestraObservaciones_BAL()

                        configf = New Facturak.BusinessLayer.CLS_GeneralConfigBAL().LoadGeneralConfiguracion()
                    End If

                    ' The record is re-read from the database instead of taken from the grid. A
                    ' missing record, a status other than 6, or a blank issuer RFC raises an
                    ' exception that becomes a row-error event, and the loop continues.
                    FacturaCancelada = bl_FacturasCan.GetCancelacionInfo(row.Item(StringTable.ze(-1043504107)).ToString())

                    If FacturaCancelada Is Nothing Then Throw New Exception(StringTable.ze(-1043511159))
                    If FacturaCancelada.EstatusCancelacion <> 6 Then Throw New Exception(StringTable.ze(-1043511686))
                    If String.IsNullOrWhiteSpace(FacturaCancelada.RFCEmisor) Then Throw New Exception(StringTable.ze(-1043511406))

                    msgGral = String.Empty
                    ' In production the accept or reject call goes out with an empty reason;
                    ' outside production no call is made and msgGral gets a formatted text
                    ' instead. cont counts every row that passes the checks, non-production ones
                    ' included.
                    If bAceptar Then
                        If Not configf Is Nothing AndAlso configf.CFDIEnProduccion Then
                            bl_Facturas.AceptarCancelacion(FacturaCancelada.UUID, String.Empty)
                        Else
                            If Not String.IsNullOrWhiteSpace(msgGral) Then
                                msgGral += StringTable.ze(-1043511429)
                            End If
                            msgGral += String.Format(StringTable.ze(-1043511476))
                        End If

                    Else
                        If Not configf Is Nothing AndAlso configf.CFDIEnProduccion Then
                            bl_Facturas.RechazarCancelacion(FacturaCancelada.UUID, String.Empty)
                        Else
                            If Not String.IsNullOrWhiteSpace(msgGral) Then
                                msgGral += StringTable.ze(-1043511429)
                            End If
                            msgGral += String.Format(StringTable.ze(-1043513175))
                        End If
                    End If

                    cont += 1

                    ' The status is read again after responding, and only rows now at 4 or 8
                    ' trigger the issuer notification. A Nothing here throws and is reported as a
                    ' row error.
                    FacturaCancelada = bl_FacturasCan.GetCancelacionInfo(FacturaCancelada.UUID)
                    If FacturaCancelada.EstatusCancelacion = 4 OrElse FacturaCancelada.EstatusCancelacion = 8 Then
                        Try
                            ' A single-row run with pResponsable uses it as the recipient.
                            ' Otherwise the address cached in dicEmails for the issuer RFC is
                            ' used, or failing that the supplier record's Email. That Email is
                            ' cached only when non-blank, so issuers without one are looked up
                            ' again on every row. Lookup failures are ignored and leave
                            ' EmailEmisor as loaded.
                            If MyFacturas.Count() = 1 AndAlso Not String.IsNullOrWhiteSpace(pResponsable) Then
                                FacturaCancelada.EmailEmisor = pResponsable
                            ElseIf dicEmails.ContainsKey(FacturaCancelada.RFCEmisor) Then
                                FacturaCancelada.EmailEmisor = dicEmails(FacturaCancelada.RFCEmisor)
                            Else
                                mySupplierInfo = bl_Supp.GetEntityObjectByRfc(FacturaCancelada.RFCEmisor)
                                If Not mySupplierInfo Is Nothing AndAlso Not String.IsNullOrWhiteSpace(mySupplierInfo.Email) Then
                                    dicEmails.Add(FacturaCancelada.RFCEmisor, mySupplierInfo.Email)
                                    FacturaCancelada.EmailEmisor = dicEmails(FacturaCancelada.RFCEmisor)
                                End If
                            End If
                        Catch
                        End Try

                        Try
                            ' The admin address is appended after the issuer's, with the separator
                            ' only when an issuer address exists; a failure here is ignored.
                            If Not m_Configuracion Is Nothing AndAlso Not String.IsNullOrWhiteSpace(m_Configuracion.GeneralConfig.AdminEmail) Then
                                If Not String.IsNullOrWhiteSpace(FacturaCancelada.EmailEmisor) Then
                                    FacturaCancelada.EmailEmisor += StringTable.ze(-1043528702)
                                End If

                                FacturaCancelada.EmailEmisor += m_Configuracion.GeneralConfig.AdminEmail
                            End If
                        Catch
                        End Try

                        Try
                            FacturaCancelada.EmailEmisor = FacturaCancelada.EmailEmisor

                            ' The notification type is pAdmin for a single-row run that supplies
                            ' it; otherwise it is one of two fixed keys chosen by bAceptar. The
                            ' second argument to NotificarRespuestaAProveedor is True for
                            ' rejections.
                            If MyFacturas.Count() = 1 AndAlso Not String.IsNullOrWhiteSpace(pAdmin) Then
                                strType = pAdmin
                            Else
                                strType = If(bAceptar, StringTable.ze(-1043513105), StringTable.ze(-1043513205))
                            End If

                            bl_Facturas.NotificarRespuestaAProveedor(FacturaCancelada, Not bAceptar, strType)
                        Catch ex As Exception
                            If String.IsNullOrWhiteSpace(msgGral) Then
                                msgGral += StringTable.ze(-1043511429)
                            End If
                            msgGral = String.Format(StringTable.ze(-1043513150), ex.Message)
                        End Try
                    End If

                    ' Fired for every row that gets this far, carrying the row and the re-read
                    ' status so that m_BackCall_GralCallBack can update its status, message and
                    ' status-text cells.
                    m_BackCall.FireEvent(New CLS_BackgroundResponseInfo With {
                                         .StepCustom = StringTable.ze(-1043512148),
                                         .Obj = row,
                                         .StrValue = msgGral,
                                         .IntValue = CInt(FacturaCancelada.EstatusCancelacion)
                                         })
                Catch ex As Exception
                    m_BackCall.FireEvent(New CLS_BackgroundResponseInfo With {
                                         .StepCustom = StringTable.ze(-1043510448),
                                         .Obj = row,
                                         .StrValue = ex.Message
                                         })
                Finally
                    ActualEmisor = strRFC
                End Try

            Next

            m_BackCall.FireEvent(New CLS_BackgroundResponseInfo With {
                                 .StepCustom = StringTable.ze(-1043510463),
                                 .MssgGral = StringTable.ze(-1043513293),
                                 .MssgDet = String.Format(StringTable.ze(-1043513324), cont, MyFacturas.Count()),
                                 .IntValue = 100
                                 })

            ' Pauses half a second with the progress splash at 100 before the summary event shows
            ' its message box.
            System.Threading.Thread.Sleep(500)

            m_BackCall.FireEvent(New CLS_BackgroundResponseInfo With {
                                 .StepCustom = StringTable.ze(-1043512132),
                                 .StrValue = String.Format(StringTable.ze(-1043513239), StringTable.ze(-1043519999), cont, MyFacturas.Count())
                                 })

        Catch ex As Exception
            m_BackCall.FireEvent(New CLS_BackgroundResponseInfo With {
                                 .StepCustom = StringTable.ze(-1043510516),
                                 .StrValue = String.Format(StringTable.ze(-1043512924), ex.Message)
                                 })
        Finally
            ' The end event is raised from Finally, so the splash is hidden and bEnableEvents
            ' restored even when a failure occurs before the loop.
            m_BackCall.FireEvent(New CLS_BackgroundResponseInfo With {
                                 .StepCustom = StringTable.ze(-1043510409)
                                 })
        End Try

    End Sub

    ''' <summary>
    ''' Connects to the project of strEmisor and looks up strRFC's email there. Returns Nothing when
    ''' the connection step throws, and an empty string when the supplier is missing or has no
    ''' email.
    ''' </summary>
    Private Function GetEmisorEmail(ByVal strRFC As String, ByVal strEmisor As String) As String
        Try
            ConnectProjectByRfc(strEmisor)
            Return GetClienteEmailBy(strRFC)
        Catch
        End Try

        Return Nothing
    End Function

    ''' <summary>
    ''' Uses the currently connected project; any lookup error is swallowed and yields an empty
    ''' string.
    ''' </summary>
    Private Function GetClienteEmailBy(ByVal rfcCliente As String) As String
        Try
            Dim BAL3 As New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.DefaultBooks.CLS_SupplierBAL

            Dim info As LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.DefaultBooks.CLS_SupplierInfo = BAL3.GetEntityObjectByRfc(rfcCliente)

            If Not info Is Nothing AndAlso Not String.IsNullOrWhiteSpace(info.Email) Then
                Return info.Email
            End If
        Catch
        End Try

        Return String.Empty
    End Function

    ''' <summary>
    ''' Walks the grid's table and accepts, with a fixed reason, each cancellation whose request is
    ''' at least RejectAfterHours and at most 72 hours old and whose freshly read status is 6. It
    ''' notifies the issuer and records the UUID under its RFC in the caller's dicAceptados. It does
    ''' nothing when RejectAfterHours is zero or less. The grid is rebuilt afterwards, and errors
    ''' are shown in a message box instead of being rethrown.
    ''' </summary>
    Private Sub AcceptPendingCancellations(ByVal dicAceptados As Dictionary(Of String, List(Of String)))
        Dim FacturaCancelada As CLS_FacturasCancelacion_Info
        Dim rowIndex As Integer
        Dim MySplash As New DevExpress.XtraSplashScreen.SplashScreenManager(Me, GetType(LORVAVEX.MINETRA.WinForms.WaitForm1), True, False)

        Try
            If m_Configuracion.GeneralConfig.RejectAfterHours <= 0 Then
                Exit Sub
            End If

            MySplash.ShowWaitForm()
            MySplash.SetWaitFormCaption(StringTable.ze(-1043520254))
            MySplash.SetWaitFormDescription(StringTable.ze(-1043507523))

            Dim dtCancelaciones As DataTable = TryCast(InvoiceGrid.DataSource, DataTable)
            If Not dtCancelaciones Is Nothing AndAlso dtCancelaciones.Rows.Count > 0 Then
                Dim strRFC As String
                Dim fechaSolicitud As Date
                Dim xBAL As Facturak.BusinessLayer.CLS_CancelacionCFDI
                Dim msgError As String
                Dim listUUIDs As List(Of String)

                For rowIndex = 0 To dtCancelaciones.Rows.Count - 1
                    ' Only rows with a value in the emission-date column are considered; the hour
                    ' window itself is measured from the other date column.
                    If Not MainView.IsGroupRow(rowIndex) AndAlso dtCancelaciones.Rows(rowIndex)(StringTable.ze(-1043502231)) IsNot DBNull.Value Then
                        fechaSolicitud = Date.Parse(CStr(dtCancelaciones.Rows(rowIndex)(StringTable.ze(-1043503999))))

                        ' Example: with RejectAfterHours 48, a request made 50 hours ago is
                        ' accepted, while one made 30 or 80 hours ago is skipped.
                        If DateDiff(DateInterval.Hour, fechaSolicitud, Date.Now) >= m_Configuracion.GeneralConfig.RejectAfterHours AndAlso DateDiff(DateInterval.Hour, fechaSolicitud, Date.Now) <= 72 Then
                            strRFC = CStr(dtCancelaciones.Rows(rowIndex)(If(GetCancelType() = CLS_FacturasCancelacion_Info.eTipoCancelacion.Recibidos, StringTable.ze(-1043502163), StringTable.ze(-1043502111))))
                            ConnectProjectByRfc(strRFC)

                            Dim configf As LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.Facturak.CLS_GeneralConfigInfo = New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.Facturak.CLS_GeneralConfigBAL().LoadGeneralConfiguracion()
                            Dim bl_ComprobanteBAL As New Facturak.BusinessLayer.CLS_ComprobanteBAL

                            FacturaCancelada = New Facturak.BusinessLayer.CLS_FacturasCancelacion_BAL().GetCancelacionInfo(dtCancelaciones.Rows(rowIndex)(StringTable.ze(-1043504107)).ToString())

                            If Not FacturaCancelada Is Nothing AndAlso FacturaCancelada.EstatusCancelacion = 6 Then
                                MySplash.SetWaitFormCaption(StringTable.ze(-1043507565))
                                MySplash.SetWaitFormDescription(StringTable.ze(-1043510650))

                                FacturaCancelada.MotivoCancelacion = StringTable.ze(-1043507465)

                                xBAL = New Facturak.BusinessLayer.CLS_CancelacionCFDI()
                                Call SetFacturakManager(xBAL)
                                xBAL.AceptarCancelacion(FacturaCancelada.UUID, FacturaCancelada.MotivoCancelacion)

                                ' dicAceptados belongs to the caller and is added to here, one
                                ' UUID list per RFC.
                                If dicAceptados.ContainsKey(strRFC) Then
                                    dicAceptados(strRFC).Add(FacturaCancelada.UUID)
                                Else
                                    listUUIDs = New List(Of String)
                                    listUUIDs.Add(FacturaCancelada.UUID)
                                    dicAceptados.Add(strRFC, listUUIDs)
                                End If

                                msgError = Nothing
                                Try
                                    If Not m_Configuracion Is Nothing AndAlso Not String.IsNullOrEmpty(m_Configuracion.GeneralConfig.AdminEmail) Then
                                        FacturaCancelada.EmailEmisor = FacturaCancelada.EmailEmisor & StringTable.ze(-1043528702) & m_Configuracion.GeneralConfig.AdminEmail
                                    End If
                                    xBAL.NotificarRespuestaAProveedor(FacturaCancelada, False, FacturaCancelada.MotivoCancelacion)
                                Catch ex As Exception
                                    msgError &= ex.Message
                                End Try
                            End If
                        End If
                    End If
                Next

                ' Rebuilt only when the table had rows, so accepted requests show their new
                ' status.
                InvoiceGrid.DataSource = BuildCancellationTable(False)
            End If

        Catch ex As Exception
            MessageBox.Show(String.Format(StringTable.ze(-1043507679), ex.Message), StringTable.ze(-1043507697), MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally
            If MySplash.IsSplashFormVisible Then MySplash.CloseWaitForm()
            Me.SetProgramMessage(String.Empty)
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Rejects cancellations still at status 6 in two ways. Rows whose emission date is at least
    ''' RejectPrevious years or months back are rejected with one fixed reason and a template
    ''' notification. When RejectAfterHours is positive, newer rows whose request is between
    ''' RejectAfterHours and 72 hours old are rejected with another reason and the plain
    ''' notification. Nothing happens when RejectPrevious is zero or less, even if RejectAfterHours
    ''' is set. The grid is rebuilt afterwards, and errors are rethrown with a prefix.
    ''' </summary>
    Private Sub RejectExpiredCancellations()
        Dim rowIndex As Integer
        Dim dtCancelaciones As DataTable
        Dim MySplash As New DevExpress.XtraSplashScreen.SplashScreenManager(Me, GetType(LORVAVEX.MINETRA.WinForms.WaitForm1), True, False)

        Dim FacturaCancelada, FacturaCancelada2 As CLS_FacturasCancelacion_Info
        Dim fechaSolicitud As Date
        Dim periodoSolicitud, periodoActual As Integer
        Dim msgError, msgError2 As String
        Dim strRFC, strRFC2 As String
        Dim xBAL, xBAL2 As Facturak.BusinessLayer.CLS_CancelacionCFDI
        Dim xCanc, xCanc2 As CancelaNET.BusinessLayer.CLS_Cancelacion_BAL

        Try
            If m_Configuracion.GeneralConfig.RejectPrevious <= 0 Then
                Exit Sub
            End If

            MySplash.ShowWaitForm()
            MySplash.SetWaitFormCaption(StringTable.ze(-1043520254))
            MySplash.SetWaitFormDescription(StringTable.ze(-1043507523))

            dtCancelaciones = TryCast(InvoiceGrid.DataSource, DataTable)
            If Not dtCancelaciones Is Nothing AndAlso dtCancelaciones.Rows.Count > 0 Then
                For rowIndex = 0 To dtCancelaciones.Rows.Count - 1
                    If Not MainView.IsGroupRow(rowIndex) AndAlso dtCancelaciones.Rows(rowIndex)(StringTable.ze(-1043502231)) IsNot DBNull.Value Then
                        ' The period test uses the emission date, while the hour window below uses
                        ' the other date column, read into fechaSolicitud.
                        Dim fechaEmision As Date = Date.Parse(CStr(dtCancelaciones.Rows(rowIndex)(StringTable.ze(-1043502231))))
                        fechaSolicitud = Date.Parse(CStr(dtCancelaciones.Rows(rowIndex)(StringTable.ze(-1043503999))))

                        ' Year mode compares years; any other TypeRejectPrevious value counts
                        ' months across years. Example: RejectPrevious = 2 in May qualifies March
                        ' and earlier, last year's months included. In year mode with
                        ' RejectPrevious = 1, any earlier year qualifies.
                        If m_Configuracion.GeneralConfig.TypeRejectPrevious = StringTable.ze(-1043527516) Then
                            periodoSolicitud = fechaEmision.Year
                            periodoActual = Date.Now.Year
                        Else
                            periodoSolicitud = fechaEmision.Year * 12 + fechaEmision.Month
                            periodoActual = Date.Now.Year * 12 + Date.Now.Month
                        End If

                        ' Example in year mode with RejectPrevious 2: the current year Y gives a
                        ' threshold of Y minus 2, so invoices from Y-2 and earlier are rejected,
                        ' and those from Y-1 fall through to the hour check.
                        If periodoSolicitud <= periodoActual - m_Configuracion.GeneralConfig.RejectPrevious Then
                            strRFC = CStr(dtCancelaciones.Rows(rowIndex)(If(GetCancelType() = CLS_FacturasCancelacion_Info.eTipoCancelacion.Recibidos, StringTable.ze(-1043502163), StringTable.ze(-1043502111))))
                            ConnectProjectByRfc(strRFC)

                            Dim configf As LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.Facturak.CLS_GeneralConfigInfo = New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.Facturak.CLS_GeneralConfigBAL().LoadGeneralConfiguracion()
                            Dim bl_ComprobanteBAL As New Facturak.BusinessLayer.CLS_ComprobanteBAL

                            FacturaCancelada = New Facturak.BusinessLayer.CLS_FacturasCancelacion_BAL().GetCancelacionInfo(dtCancelaciones.Rows(rowIndex)(StringTable.ze(-1043504107)).ToString())

                            ' The status is re-read per row, so a request answered since the grid
                            ' was built is left alone.
                            If Not FacturaCancelada Is Nothing AndAlso FacturaCancelada.EstatusCancelacion = 6 Then
                                MySplash.SetWaitFormCaption(StringTable.ze(-1043507693))
                                MySplash.SetWaitFormDescription(StringTable.ze(-1043510650))

                                FacturaCancelada.MotivoCancelacion = StringTable.ze(-1043507600)

                                xBAL = New Facturak.BusinessLayer.CLS_CancelacionCFDI()
                                xCanc = New CancelaNET.BusinessLayer.CLS_Cancelacion_BAL()
                                Call SetFacturakManager(xBAL)
                                xBAL.RechazarCancelacion(FacturaCancelada.UUID, FacturaCancelada.MotivoCancelacion)

                                ' Notification failures are caught so the loop goes on; the
                                ' rejection itself has already been sent by then.
                                msgError = Nothing
                                Try
                                    FacturaCancelada.FechaCancelacion = Date.Now
                                    If Not m_Configuracion Is Nothing AndAlso Not String.IsNullOrEmpty(m_Configuracion.GeneralConfig.AdminEmail) Then
                                        FacturaCancelada.EmailEmisor = FacturaCancelada.EmailEmisor & StringTable.ze(-1043528702) & m_Configuracion.GeneralConfig.AdminEmail
                                    End If
                                    xCanc.NotificarRespuestaAProveedorPlantilla(FacturaCancelada, True, FacturaCancelada.MotivoCancelacion)
                                Catch ex As Exception
                                    msgError &= ex.Message
                                End Try
                            End If

                        ElseIf m_Configuracion.GeneralConfig.RejectAfterHours > 0 Then
                            ' Example: month mode with RejectPrevious 1 and RejectAfterHours 24,
                            ' for an invoice issued this month. A request 30 hours old is rejected
                            ' with the second reason, and one 10 or 80 hours old is left pending.
                            If periodoSolicitud > periodoActual - m_Configuracion.GeneralConfig.RejectPrevious AndAlso DateDiff(DateInterval.Hour, fechaSolicitud, Date.Now) >= m_Configuracion.GeneralConfig.RejectAfterHours AndAlso DateDiff(DateInterval.Hour, fechaSolicitud, Date.Now) <= 72 Then
                                strRFC2 = CStr(dtCancelaciones.Rows(rowIndex)(If(GetCancelType() = CLS_FacturasCancelacion_Info.eTipoCancelacion.Recibidos, StringTable.ze(-1043502163), StringTable.ze(-1043502111))))
                                ConnectProjectByRfc(strRFC2)

                                Dim configf2 As LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.Facturak.CLS_GeneralConfigInfo = New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.Facturak.CLS_GeneralConfigBAL().LoadGeneralConfiguracion()
                                Dim bl_ComprobanteBAL2 As New Facturak.BusinessLayer.CLS_ComprobanteBAL

                                FacturaCancelada2 = New Facturak.BusinessLayer.CLS_FacturasCancelacion_BAL().GetCancelacionInfo(dtCancelaciones.Rows(rowIndex)(StringTable.ze(-1043504107)).ToString())

                                If Not FacturaCancelada2 Is Nothing AndAlso FacturaCancelada2.EstatusCancelacion = 6 Then
                                    MySplash.SetWaitFormCaption(StringTable.ze(-1043507693))
                                    MySplash.SetWaitFormDescription(StringTable.ze(-1043510650))

                                    FacturaCancelada2.MotivoCancelacion = StringTable.ze(-1043507279)

                                    xBAL2 = New Facturak.BusinessLayer.CLS_CancelacionCFDI()
                                    xCanc2 = New CancelaNET.BusinessLayer.CLS_Cancelacion_BAL()
                                    Call SetFacturakManager(xBAL2)
                                    xBAL2.RechazarCancelacion(FacturaCancelada2.UUID, FacturaCancelada2.MotivoCancelacion)

                                    msgError2 = Nothing
                                    Try
                                        FacturaCancelada2.FechaCancelacion = Date.Now
                                        If Not m_Configuracion Is Nothing AndAlso Not String.IsNullOrEmpty(m_Configuracion.GeneralConfig.AdminEmail) Then
                                            FacturaCancelada2.EmailEmisor = FacturaCancelada2.EmailEmisor & StringTable.ze(-1043528702) & m_Configuracion.GeneralConfig.AdminEmail
                                        End If
                                        xCanc2.NotificarRespuestaAProveedor(FacturaCancelada2, True, FacturaCancelada2.MotivoCancelacion)
                                    Catch ex As Exception
                                        msgError2 &= ex.Message
                                    End Try
                                End If
                            End If
                        End If
                    End If
                Next

                ' Rebuilt with noFilterVerify False; with a filled verify dictionary the same
                ' UUIDs are re-read with their new statuses.
                InvoiceGrid.DataSource = BuildCancellationTable(False)
            End If

        Catch ex As Exception
            Throw New Exception(StringTable.ze(-1043507214) & ex.Message)
        Finally
            If MySplash.IsSplashFormVisible Then MySplash.CloseWaitForm()
            Me.SetProgramMessage(String.Empty)
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Collects the UUIDs of the selected data rows whose displayed status is 6 and opens
    ''' CancellationRequestForm with them, with AutoSend set to bAceptar. After the dialog closes,
    ''' the grid is rebuilt with noFilterVerify True. No selection shows a message, and a selection
    ''' without status-6 rows does nothing. Errors are rethrown wrapped for the button handlers.
    ''' </summary>
    Private Sub RespondToCancellations(ByVal bAceptar As Boolean)
        Dim numberOfSelectedRow As Integer
        Dim listUUIDs As List(Of String)
        Dim list As List(Of Integer)
        Dim selectedRows As Integer()
        Dim rowIndex As Integer

        Try
            list = New List(Of Integer)

            selectedRows = Me.MainView.GetSelectedRows()
            For numberOfSelectedRow = 0 To selectedRows.Length - 1
                rowIndex = selectedRows(numberOfSelectedRow)
                If Not MainView.IsGroupRow(rowIndex) Then
                    list.Add(rowIndex)
                End If
            Next

            If list.Count <= 0 Then
                MessageBox.Show(StringTable.ze(-1043509487), StringTable.ze(-1043517966), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            listUUIDs = New List(Of String)
            For Each iRow As Integer In list
                ' The status is parsed from the cell's display text, so a non-numeric display
                ' throws InvalidCastException, which the Catch wraps.
                If CDbl(Me.MainView.GetRowCellDisplayText(iRow, StringTable.ze(-1043504011).ToUpper())) = 6 Then
                    listUUIDs.Add(Convert.ToString(Me.MainView.GetRowCellDisplayText(iRow, StringTable.ze(-1043504107))))
                End If
            Next

            If Not listUUIDs Is Nothing AndAlso listUUIDs.Count > 0 Then
                Dim frmRequest As New CancellationRequestForm
                frmRequest.UuidList = listUUIDs
                frmRequest.AutoSend = bAceptar
                frmRequest.ShowDialog()
                Me.InvoiceGrid.DataSource = BuildCancellationTable(True)
            End If

        Catch ex As Exception
            Throw New Exception(String.Format(StringTable.ze(-1043507411), ex.Message))
        End Try
    End Sub

#End Region

End Class
