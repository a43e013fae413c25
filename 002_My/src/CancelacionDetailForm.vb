' Shows cancellation records in a DevExpress grid and lets the user query their status with the
' SAT, accept or reject one cancellation, open its XML or cancellation receipt, link it to the
' Guardata satellite, or export the grid. TipoCancelacion picks one of two modes before the form
' loads: PorCancelar (customer cancellations awaiting a response, grouped by customer RFC) or
' EnviadaAProveedor (cancellations sent to suppliers, grouped by issuer RFC). Load reads mConfig
' through InitConfiguration, fills the grid through GetDataSource, then records the shown UUIDs
' per RFC in mCompaniesRFCs, which narrows later reloads. Data can span several projects, and
' SetProjectConfig switches between them by rewriting the global CONFIG connection strings, so
' every action selects its project first (directly or through SetConfigDataSource) and only then
' creates business objects. Each handler shares the bEnableEvents flag, sets it False on entry and
' restores it in Finally.
Imports DevExpress.XtraBars
Imports LORVAVEX
Imports LORVAVEX.MINETRA
Imports LORVAVEX.MINETRA.Satelites.Facturak
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.Facturak.EntityObjects
Imports LORVAVEX.MINETRA.Satelites.CancelaNET.EntityObjects
Imports LORVAVEX.MINETRA.WinForms
Imports LORVAVEX.MINETRA.WinForms.Common.Classes
Imports LORVAVEX.PROCNASA.BackgroundTask
Imports LORVAVEX.PROCNASA.Controls

Public NotInheritable Class CancelacionDetailForm

#Region " Declaraciones "
    ''' <summary>
    ''' Maps an RFC to the UUIDs shown or queried for it. Load fills it from the grid rows, keyed by
    ''' customer RFC in PorCancelar and by issuer RFC otherwise, without removing repeats. After a
    ''' SAT query it also gains each project's LastConsultedUUIDs, this time skipping UUIDs already
    ''' listed. Once it has any entry, GetDataSource stops asking for all pending cancellations and
    ''' loads only these UUIDs per project RFC.
    ''' </summary>
    Private mCompaniesRFCs As New Dictionary(Of String, List(Of String))
    ''' <summary>
    ''' Captured when the form is built, before SetProjectConfig can overwrite the global
    ''' ProjectCode. InitConfiguration uses it for the settings file name, so that file stays tied
    ''' to the start-up project even after the form has switched projects.
    ''' </summary>
    Private lastConnectedProject As String = LORVAVEX.PROCNASA.[GLOBAL].CONFIG.ProjectCode
    ''' <summary>
    ''' Filled by InitConfiguration during Load. Every method that loops over ProjectsConfig or
    ''' looks up a project depends on that first call having worked.
    ''' </summary>
    Private mConfig As CLS_CancelacionConfig_Info
    ''' <summary>
    ''' Raises the step events that BackgroundCallBack_GralCallBack handles. Init attaches that
    ''' handler, and ResponderCancelaciones fires through it.
    ''' </summary>
    Private mBackgroundCallBack As CLS_BackgroundCallBack
    ''' <summary>
    ''' Progress overlay with a cancel button. The "Start" callback shows it and the "End" callback
    ''' hides it.
    ''' </summary>
    Private mLoadingSplash As CTRL_LoadingSplash
    ''' <summary>
    ''' Backing field for TipoCancelacion. Init reads it once to set the caption, grouping and
    ''' visible buttons. It is also part of the grid layout key, so it has to be set before the form
    ''' loads.
    ''' </summary>
    Private mTypeOfCancelation As CLS_FacturasCancelacion_Info.eTipoCancelacion
#End Region

#Region " New "
    Public Sub New()
        MyBase.New()
        'Esta llamada es exigida por el diseñador
        InitializeComponent()

        ' The rest of the form reads cells by upper-cased names, such as gFieldName_UUID.ToUpper.
        ' Upper-casing the designer columns here lets those lookups, and the ColumnByFieldName
        ' check in GetDataSource, match them.
        For Each col As DevExpress.XtraGrid.Columns.GridColumn In MainGridView.Columns
            col.FieldName = col.FieldName.ToUpper.Trim
            ' Summary items name their own field, so they are upper-cased as well and keep
            ' pointing at the renamed column.
            For Each sumItem As DevExpress.XtraGrid.GridColumnSummaryItem In col.Summary
                sumItem.FieldName = sumItem.FieldName.ToUpper.Trim
            Next
        Next
        ' The preview text field is renamed the same way to keep it bound after the column rename.
        MainGridView.PreviewFieldName = MainGridView.PreviewFieldName.ToUpper

    End Sub
#End Region

#Region " Propiedades "
    ''' <summary>
    ''' Decides which cancellations are loaded, which RFC column groups the grid, and whether
    ''' actions target the Clientes or the Proveedores satellite.
    ''' </summary>
    Public Property TipoCancelacion As CLS_FacturasCancelacion_Info.eTipoCancelacion
        Get
            Return mTypeOfCancelation
        End Get
        Set(value As CLS_FacturasCancelacion_Info.eTipoCancelacion)
            mTypeOfCancelation = value
        End Set
    End Property
#End Region

#Region " Eventos de Controles "
    Private Sub Init(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Re-entry guard used by every action handler: if a handler is already running, a new
        ' event returns at once. The Finally block sets the flag back to True, so an exception
        ' cannot leave the form unresponsive.
        If bEnableEvents = False Then Exit Sub
        bEnableEvents = False
        Me.Cursor = Cursors.WaitCursor
        Try
            ' Shows the form's Name in the status bar.
            Me.FormNameBarStaticItem.Caption = Me.Name

            'Display the background loading splash
            Me.mLoadingSplash = New CTRL_LoadingSplash(Me,
                                                       CTRL_LoadingSplash.eLoadingType.ProgressBarCancel,
                                                       DevExpress.Utils.HorzAlignment.Center)

            'Declare the background backgroundcallback
            Me.mBackgroundCallBack = New CLS_BackgroundCallBack
            ' Routes every FireEvent on mBackgroundCallBack to BackgroundCallBack_GralCallBack,
            ' which runs the splash and updates the grid rows.
            AddHandler Me.mBackgroundCallBack.GralCallBack, AddressOf Me.BackgroundCallBack_GralCallBack

            ' Throws when there is no default company. That exception lands in the outer catch
            ' below, so the rest of the load is skipped and the grid stays empty.
            Me.InitConfiguration()

            ' InitConfiguration always leaves at least one project. With exactly one, the title
            ' shows its RFC, for example "... - RFC: ABC123"; with two or more it shows the
            ' multi-RFC label.
            If Me.mConfig IsNot Nothing AndAlso Me.mConfig.ProjectsConfig IsNot Nothing Then
                If Me.mConfig.ProjectsConfig.Count = 1 Then
                    Me.Text &= $" - RFC: {Me.mConfig.ProjectsConfig(0).RFC}"
                ElseIf Me.mConfig.ProjectsConfig.Count > 1 Then
                    Me.Text &= " - MÚLTIMES RFCS"
                End If
            End If

            ' PorCancelar groups by customer RFC. EnviadaAProveedor groups by issuer RFC and hides
            ' the receipt button. Any other value keeps the designer caption and adds no grouping.
            Select Case TipoCancelacion
                Case CLS_FacturasCancelacion_Info.eTipoCancelacion.PorCancelar
                    MainGridView.ViewCaption = "Cancelaciones Por Responder"

                    gCustomerRFC.GroupIndex = 0
                    gCustomerRFC.Group()

                Case CLS_FacturasCancelacion_Info.eTipoCancelacion.EnviadaAProveedor
                    MainGridView.ViewCaption = "Cancelaciones Enviadas a Proveedores"

                    gRFCEmisor.GroupIndex = 0
                    gRFCEmisor.Group()

                    Me.VerAcuseBarButtonItem.Visibility = BarItemVisibility.Never

            End Select

            ' Starts from the VERSION_INICIO constant and keeps the latest date any project
            ' reports. If no project returns a later date, the label shows the constant unchanged.
            Dim lastVerify As String = CLS_Constantes.VERSION_INICIO
            Dim tmpLastVerify As String

            For Each projectConfig In Me.mConfig.ProjectsConfig
                ' The Boolean result is ignored. If the switch fails, the global connection still
                ' points at the previous project, and that project is read again.
                Me.SetProjectConfig(projectConfig.ProjectId)
                tmpLastVerify = Me.GetLastVerifyInDb

                ' Both values go through CDate, so text that does not parse as a date throws into
                ' the outer catch. Example: project A returns day 3 and project B day 5, so
                ' lastVerify becomes day 5, formatted by CStr(CDate(...)) in the current culture.
                If IsNothing(tmpLastVerify) = False AndAlso DateTime.Compare(CDate(lastVerify), CDate(tmpLastVerify)) < 0 Then
                    lastVerify = CStr(CDate(tmpLastVerify))
                End If
            Next
            Me.LabelControl13.Text = "Última Verificación de Cancelaciones: " & lastVerify

            ' The ribbon group is shown only when the mode is not PorCancelar.
            Me.RibbonPageGroup5.Visible = Me.TipoCancelacion <> CLS_FacturasCancelacion_Info.eTipoCancelacion.PorCancelar

            ' Only in EnviadaAProveedor mode: each project gets its cancellation data filled in
            ' before the first load. Each pass switches the global connection, so the work applies
            ' to that project.
            For Each projectConfig In Me.mConfig.ProjectsConfig
                Me.SetProjectConfig(projectConfig.ProjectId)
                If Me.TipoCancelacion = CLS_FacturasCancelacion_Info.eTipoCancelacion.EnviadaAProveedor Then
                    Dim _faBal = New CLS_CancelacionCFDI
                    ' InitInterface gives the new CLS_CancelacionCFDI its invoice and interface
                    ' helpers, and it runs before any call on that object.
                    Me.InitInterface(_faBal)
                    ' An empty DataSource setting uses the object's own auto-complete. Otherwise
                    ' the setting's text goes to CargarRecibido, where it selects the VARIOS, DIMM
                    ' or AME branch.
                    If String.IsNullOrEmpty(Me.mConfig.GeneralConfig.DataSource) Then
                        _faBal.AutoCompletarInformacionComprobantes()
                    Else
                        CargarRecibido(Me.mConfig.GeneralConfig.DataSource)
                    End If
                End If
            Next

            ' mCompaniesRFCs is still empty here, so GetDataSource calls
            ' GetCancelacionesPendientes with withoutReload set to True for each project.
            Me.MainGridControl.DataSource = Me.GetDataSource(withoutReload:=True)

            If Me.MainGridControl.DataSource IsNot Nothing Then
                ' Only a DataTable source is scanned, and GetDataSource always returns one unless
                ' it throws.
                Dim lDt As DataTable = TryCast(Me.MainGridControl.DataSource, DataTable)
                If lDt IsNot Nothing Then
                    For Each newRow As DataRow In lDt.Rows
                        ' The RFC key comes from the same column the mode groups by: customer RFC
                        ' in PorCancelar, issuer RFC otherwise.
                        Dim lRfc As String = newRow(If(TipoCancelacion = CLS_FacturasCancelacion_Info.eTipoCancelacion.PorCancelar,
                                                       CLS_FacturasCancelacion_Info.gFieldName_CustomerRFC.ToUpper,
                                                       CLS_FacturasCancelacion_Info.gFieldName_RFCEmisor.ToUpper)).ToString
                        ' ToString on a DBNull cell gives an empty string. The check below then
                        ' skips null and blank UUIDs, so they are never added.
                        Dim lUUID As String = newRow(CLS_FacturasCancelacion_Info.gFieldName_UUID.ToUpper).ToString()
                        If Not IsDBNull(newRow(CLS_FacturasCancelacion_Info.gFieldName_UUID.ToUpper)) AndAlso
                           Not String.IsNullOrWhiteSpace(CStr(newRow(CLS_FacturasCancelacion_Info.gFieldName_UUID.ToUpper))) Then
                            ' No duplicate check here. Two rows with the same UUID put it in the
                            ' list twice, which only repeats it in the GetCancelaciones request.
                            If mCompaniesRFCs.ContainsKey(lRfc) Then
                                mCompaniesRFCs(lRfc).Add(lUUID)
                            Else
                                mCompaniesRFCs.Add(lRfc, New List(Of String) From {lUUID})
                            End If
                        End If
                    Next
                End If
            End If

            ' Layout is restored under the form name plus the numeric mode, for example "1" when
            ' the enum value is 1, so each mode keeps its own layout. A failed restore is ignored
            ' so the load still finishes.
            Try
                Dim cglc As New CLS_xtraGridControl
                Call cglc.RestoreDevexpressLayout(Me.Name, CStr(CInt(TipoCancelacion)), MainGridView)
            Catch
            End Try
        Catch ex As Exception
            ' Any load failure, including a missing default company or a bad date, ends here. The
            ' cursor and the guard are reset in Finally.
            MessageBox.Show(String.Format("Ocurrio un error al iniciar el proceso. Por favor intente mas tarde." & vbCrLf & "{0}", ex.Message),
                            MINETRA.CONSTANTES.gc_ERRS_SHOW_MUNSSG,
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            Me.Cursor = Cursors.Default
            bEnableEvents = True
        End Try
    End Sub

    ''' <summary>
    ''' In PorCancelar, validates the selection and groups the selected UUIDs by customer RFC. After
    ''' the user confirms, asks each project for responses (customers or suppliers, depending on
    ''' mode), merges the returned UUIDs into mCompaniesRFCs, reloads the grid and refreshes the
    ''' last-verification label.
    ''' </summary>
    Private Sub VerifyBarButtonItem_ItemClick(sender As Object, e As ItemClickEventArgs) Handles VerifyBarButtonItem.ItemClick
        If bEnableEvents = False Then Exit Sub
        bEnableEvents = False
        Me.Cursor = Cursors.WaitCursor
        ' The wait form is created hidden and shown only after confirmation. That is why each
        ' early exit closes it only when it is visible.
        Dim lSplash = New DevExpress.XtraSplashScreen.SplashScreenManager(Me,
                                                                          GetType(WaitForm1), True, False)
        ' Customer RFC to selected UUIDs. It is filled only in PorCancelar, where each project
        ' later takes the list under its own RFC.
        Dim lRFCsRelated As New Dictionary(Of String, List(Of String))
        Dim tmpRFC As String

        Try
            If Me.TipoCancelacion = CLS_FacturasCancelacion_Info.eTipoCancelacion.PorCancelar Then
                'VALIDA SELECCION
                Dim lDtSource As DataTable = TryCast(Me.MainGridControl.DataSource, DataTable)
                ' No rows: there is nothing to query, so the method returns before the
                ' confirmation. Finally still restores the guard and cursor.
                If lDtSource Is Nothing OrElse lDtSource.Rows.Count <= 0 Then
                    If lSplash.IsSplashFormVisible Then lSplash.CloseWaitForm()
                    MessageBox.Show("No hay comprobantes para Aceptar o Rechazar.",
                                    MINETRA.CONSTANTES.gc_ERRS_SHOW_MUNSSG,
                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' GetSelectedRows can include group rows when the grid is grouped. Only data rows
                ' are kept.
                Dim gcSelectedIndexes As New List(Of Integer)
                For Each ix As Integer In Me.MainGridView.GetSelectedRows
                    If Not Me.MainGridView.IsGroupRow(ix) Then gcSelectedIndexes.Add(ix)
                Next
                If gcSelectedIndexes.Count <= 0 Then
                    If lSplash.IsSplashFormVisible Then lSplash.CloseWaitForm()
                    MessageBox.Show("Seleccione un comprobante para Aceptar o Rechazar.",
                                     MINETRA.CONSTANTES.gc_ERRS_SHOW_MUNSSG,
                                     MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                For Each ix As Integer In gcSelectedIndexes
                    Dim UUID As String
                    Dim EstatusSat As Integer = CInt(Me.MainGridView.GetRowCellValue(ix, CLS_FacturasCancelacion_Info.gFieldNameComprobanteId_Estatus.ToUpper))
                    ' Folio and RFC are read only to build the error message for a row whose
                    ' status fails the check.
                    Dim Folio As String = CStr(Me.MainGridView.GetRowCellValue(ix, "Folio".ToUpper))
                    Dim RFC As String = CStr(Me.MainGridView.GetRowCellValue(ix, "RFC".ToUpper))
                    ' The customer RFC is the key that ties this UUID to the project with the same
                    ' RFC in the loop below.
                    tmpRFC = CStr(Me.MainGridView.GetRowCellValue(ix, CLS_FacturasCancelacion_Info.gFieldName_CustomerRFC.ToUpper))

                    ' One selected row whose status is not pending (EnProceso) aborts the whole verification
                    ' before the confirmation, so no row is queried. A null status cell makes CInt
                    ' throw, which lands in the catch below.
                    If EstatusSat <> CLS_ComprobanteInfo.eEstatusCancelacion.EnProceso Then
                        MessageBox.Show(
                            String.Format("El estatus del Comprobante no es Cancelado. Se requiere El estatus 'Cancelado' para poder realizar la Aceptación/Rechazo." & vbCrLf & vbCrLf & "Serie/Folio: {0}" & vbCrLf & "RFC Emisor: {1}", Folio, RFC),
                            MINETRA.CONSTANTES.gc_ERRS_SHOW_MUNSSG,
                            MessageBoxButtons.OK, MessageBoxIcon.Information)

                        Exit Sub
                    End If

                    UUID = Me.MainGridView.GetRowCellValue(ix, CLS_FacturasCancelacion_Info.gFieldName_UUID.ToUpper).ToString()

                    ' Example: selected rows (RFC X, u1), (RFC X, u2) and (RFC Y, u3) give X →
                    ' [u1, u2] and Y → [u3].
                    If lRFCsRelated.ContainsKey(tmpRFC) Then
                        lRFCsRelated(tmpRFC).Add(UUID)
                    Else
                        lRFCsRelated.Add(tmpRFC, New List(Of String) From {UUID})
                    End If

                Next

            End If

            ' EnviadaAProveedor skips the selection block above and asks for confirmation straight
            ' away, because the query there covers all pending supplier responses, not selected
            ' rows.
            If MessageBox.Show(String.Format("¿Está seguro que desea actualizar la información del estatus del comprobante con el SAT?",
                                             ""),
                               gc_ACCN_APPR_CNFM,
                               MessageBoxButtons.YesNo, MessageBoxIcon.Question) _
               <> DialogResult.Yes Then
                Exit Sub
            End If

            lSplash.ShowWaitForm()
            lSplash.SetWaitFormCaption(BUSS_LEYEND)
            lSplash.SetWaitFormDescription("Actualizando estatus de comprobantes. Espere por favor...")

            ' Status-bar text. Finally clears it on every path.
            Me.SetProgramMessage("Consultando estatus del comprobante con el SAT. Espere por favor...")

            ' Collects messages from all projects. It is passed by reference into the consult
            ' calls; this method does not read it afterwards.
            Dim lMessageBuilder As New List(Of String)
            For Each projectConfig In Me.mConfig.ProjectsConfig
                ' Each project is queried under its own connection. Every object created after
                ' this line uses that project.
                Me.SetProjectConfig(projectConfig.ProjectId)
                Dim _fbal = New CLS_CancelacionCFDI
                Me.InitInterface(_fbal)
                Select Case Me.TipoCancelacion
                    ' The project gets the UUIDs whose customer RFC equals its own RFC, or an
                    ' empty list. Example: selections for RFCs X and Y with projects X and Z: X
                    ' gets its list and Z gets none. UUIDs under Y reach no project.
                    Case CLS_FacturasCancelacion_Info.eTipoCancelacion.PorCancelar
                        'CONSULTA LAS PENDIENTES
                        _fbal.ConsultarRespuestasPendientesDeClientes(0,
                                                                      lMessageBuilder,
                                                                      If(lRFCsRelated.ContainsKey(projectConfig.RFC), lRFCsRelated(projectConfig.RFC), New List(Of String)),
                                                                      True)
                    Case CLS_FacturasCancelacion_Info.eTipoCancelacion.EnviadaAProveedor
                        ' After collecting supplier responses, the same fill step as on load runs:
                        ' auto-complete or CargarRecibido, depending on DataSource.
                        _fbal.ConsultarRespuestasPendientesAProveedores(lMessageBuilder, True)

                        If String.IsNullOrEmpty(Me.mConfig.GeneralConfig.DataSource) Then
                            _fbal.AutoCompletarInformacionComprobantes()
                        Else
                            CargarRecibido(Me.mConfig.GeneralConfig.DataSource)
                        End If
                End Select

                ' Adds the UUIDs this project just consulted under the project's RFC, skipping
                ' ones already present. Once any exist, the reload below shows only tracked UUIDs
                ' instead of all pending ones.
                If _fbal.LastConsultedUUIDs IsNot Nothing Then
                    For Each lastConsultedID In _fbal.LastConsultedUUIDs
                        If Me.mCompaniesRFCs.ContainsKey(projectConfig.RFC) Then
                            If Not Me.mCompaniesRFCs(projectConfig.RFC).Contains(lastConsultedID) Then
                                Me.mCompaniesRFCs(projectConfig.RFC).Add(lastConsultedID)
                            End If
                        Else
                            Me.mCompaniesRFCs.Add(projectConfig.RFC, New List(Of String) From {lastConsultedID})
                        End If
                    Next
                End If
            Next

            ' withoutReload is True only in EnviadaAProveedor. It matters only if mCompaniesRFCs
            ' is still empty, because only then does GetDataSource pass it on to
            ' GetCancelacionesPendientes.
            Me.MainGridControl.DataSource = Me.GetDataSource(Me.TipoCancelacion = CLS_FacturasCancelacion_Info.
                                                             eTipoCancelacion.EnviadaAProveedor)
            ' The reload may bring new columns and values, so column widths are fitted again.
            Me.MainGridView.BestFitColumns()

            'ACTUALIZAR ULTIMA CONSULTA
            Dim lastVerify As String = CLS_Constantes.VERSION_INICIO
            ' Same latest-date scan as in Init, repeated because the query may have written a
            ' newer verification date.
            Dim tmpLastVerify As String

            For Each projectConfig In Me.mConfig.ProjectsConfig
                Me.SetProjectConfig(projectConfig.ProjectId)
                tmpLastVerify = Me.GetLastVerifyInDb

                If IsNothing(tmpLastVerify) = False AndAlso DateTime.Compare(CDate(lastVerify), CDate(tmpLastVerify)) < 0 Then
                    lastVerify = CStr(CDate(tmpLastVerify))
                End If
            Next
            Me.LabelControl13.Text = "Última Verificación de Cancelaciones: " & lastVerify

            ' The wait form is closed before the modal success message so it does not cover the
            ' dialog.
            If lSplash.IsSplashFormVisible Then lSplash.CloseWaitForm()
            MessageBox.Show("Se ha terminado de actualizar el proceso de cancelación con el SAT.",
                            MINETRA.CONSTANTES.gc_ERRS_SHOW_MUNSSG,
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            ' Any failure, including a non-pending selected row whose status cell is null, is
            ' shown as a plain message. The grid keeps whatever it showed before.
            If lSplash.IsSplashFormVisible Then lSplash.CloseWaitForm()
            MessageBox.Show(ex.Message,
                            MINETRA.CONSTANTES.gc_ERRS_SHOW_MUNSSG,
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ' Closing again is harmless because of the visibility check, and it covers exits that
            ' skipped the other closes.
            If lSplash.IsSplashFormVisible Then lSplash.CloseWaitForm()

            Me.SetProgramMessage(String.Empty)
            Me.Cursor = Cursors.Default
            bEnableEvents = True
        End Try
    End Sub

    ''' <summary>
    ''' Needs exactly one non-group row. The row's RFC column selects the project, and that
    ''' project's general configuration supplies the archive project id.
    ''' </summary>
    Private Sub RelacionarGuardataButtonItem_ItemClick(sender As Object, e As ItemClickEventArgs) _
        Handles RelacionarGuardataButtonItem.ItemClick
        ' Same re-entry guard as the other handlers. It is reset in Finally.
        If bEnableEvents = False Then Exit Sub
        bEnableEvents = False
        Me.Cursor = Cursors.WaitCursor

        ' The wait form is created hidden and shown only after the selection passes validation.
        Dim _SplashScreen = New DevExpress.XtraSplashScreen.SplashScreenManager(Me, GetType(WaitForm1), True, False)

        Try
            Me.SetProgramMessage("Relacionando el comprobante con Guardata. Espere por favor...")

            Dim lSelectedIndexes As New List(Of Integer)

            ' Group row handles are dropped so that only invoice rows count toward the one-row
            ' rule.
            For Each ix As Integer In Me.MainGridView.GetSelectedRows
                If Not Me.MainGridView.IsGroupRow(ix) Then lSelectedIndexes.Add(ix)
            Next
            ' Zero rows and more than one row are rejected with different messages, before any
            ' project switch.
            If lSelectedIndexes.Count <= 0 Then
                If _SplashScreen.IsSplashFormVisible Then _SplashScreen.CloseWaitForm()
                MessageBox.Show("Seleccionar, al menos, un comprobante.",
                                MINETRA.CONSTANTES.gc_ERRS_SHOW_MUNSSG,
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            ElseIf lSelectedIndexes.Count > 1 Then
                If _SplashScreen.IsSplashFormVisible Then _SplashScreen.CloseWaitForm()
                MessageBox.Show("Seleccionar sólo un comprobante para relacionar con Guardata.",
                                MINETRA.CONSTANTES.gc_ERRS_SHOW_MUNSSG,
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' From here on, a slow project switch or configuration load shows the wait form.
            _SplashScreen.ShowWaitForm()
            _SplashScreen.SetWaitFormCaption(BUSS_LEYEND)
            _SplashScreen.SetWaitFormDescription("Validando documento(s) seleccionado(s). Espere por favor...")

            Dim lIndex As Integer = lSelectedIndexes(0)
            Dim lUUID As String = CStr(Me.MainGridView.GetRowCellValue(lIndex, CLS_FacturasCancelacion_Info.
                                                                               gFieldName_UUID.ToUpper))
            ' The RFC value read from the row is passed to SetConfigDataSource. If it matches no
            ' project RFC, that call throws, and the user sees the catch message below.
            Dim lDocType As String = CStr(Me.MainGridView.GetRowCellValue(lIndex, CLS_FacturasCancelacion_Info.gFieldName_CustomerRFC.ToUpper))

            ' Has to run before LoadGeneralConfiguracion, because the configuration object reads
            ' through the global connection this call sets.
            Call Me.SetConfigDataSource(lDocType)

            Dim lGeneralConfig As LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.Facturak.CLS_GeneralConfigInfo =
                New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.Facturak.CLS_GeneralConfigBAL().LoadGeneralConfiguracion()

            ' Tells the launcher which project id holds the Guardata satellite. The id comes from
            ' the project just selected.
            Dim lPDictionary = New Dictionary(Of SatelliteLauncher.Satellite, Integer)
            lPDictionary.Add(SatelliteLauncher.Satellite.Guardata, lGeneralConfig.IdGuardataProject)

            ' Closed before launching the report, so the wait form is not left over whatever the
            ' launcher shows.
            If _SplashScreen.IsSplashFormVisible Then _SplashScreen.CloseWaitForm()

            ' The target satellite follows the mode: Clientes for PorCancelar, Proveedores
            ' otherwise. The UUID identifies the document.
            Call SatelliteLauncher.ShowSatelliteReport(lPDictionary, lUUID,
                                                       0,
                                                       If(TipoCancelacion = CLS_FacturasCancelacion_Info.eTipoCancelacion.PorCancelar,
                                                          SatelliteLauncher.Satellite.Clientes,
                                                          SatelliteLauncher.Satellite.Proveedores),
                                                       True)

        Catch ex As Exception
            If _SplashScreen.IsSplashFormVisible Then _SplashScreen.CloseWaitForm()
            ' Any failure (selection, project match, configuration or launcher) is reported with
            ' the exception message added.
            MessageBox.Show(String.Format("Ocurrió un error al relacionar el comprobante en Guardata: {0}", ex.Message),
                            MINETRA.CONSTANTES.gc_ERRS_SHOW_MUNSSG,
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Finally
            If _SplashScreen.IsSplashFormVisible Then _SplashScreen.CloseWaitForm()

            Me.SetProgramMessage(String.Empty)
            ' The guard is released even when the launcher throws.
            bEnableEvents = True
            Me.Cursor = Cursors.Default

        End Try
    End Sub

    ''' <summary>
    ''' Shows the stored XML of exactly one selected invoice. It picks the project by the row's RFC
    ''' value, asks the launcher for the XML through the Guardata project id, and opens it in a
    ''' modal viewer.
    ''' </summary>
    Private Sub VerXmlBarButtonItem_ItemClick(sender As Object, e As ItemClickEventArgs) Handles VerXmlBarButtonItem.ItemClick
        If bEnableEvents = False Then Exit Sub
        bEnableEvents = False
        Me.Cursor = Cursors.WaitCursor

        Dim lSplash As New DevExpress.XtraSplashScreen.SplashScreenManager(Me, GetType(WaitForm1), True, False)

        Try
            ' Unlike the Verify and relate handlers, this one shows the wait form before
            ' validating, so each validation exit has to close it.
            lSplash.ShowWaitForm()
            lSplash.SetWaitFormCaption(BUSS_LEYEND)
            lSplash.SetWaitFormDescription("Estableciendo la conexión con la empresa. Espere por favor...")
            Me.SetProgramMessage("Consultando el XML del comprobante. Espere por favor...")

            'VALIDA SELECCION
            Dim gcSelectedIndexes As New List(Of Integer)
            ' Only data rows count. Group header handles from the grouped view are skipped.
            For Each ix As Integer In Me.MainGridView.GetSelectedRows
                If Not Me.MainGridView.IsGroupRow(ix) Then gcSelectedIndexes.Add(ix)
            Next
            ' The viewer shows one document, so anything other than exactly one row stops here.
            If gcSelectedIndexes.Count <= 0 Then
                If lSplash.IsSplashFormVisible Then lSplash.CloseWaitForm()
                MessageBox.Show("Seleccionar, al menos, un comprobante.",
                                MINETRA.CONSTANTES.gc_ERRS_SHOW_MUNSSG,
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub

            ElseIf gcSelectedIndexes.Count > 1 Then
                If lSplash.IsSplashFormVisible Then lSplash.CloseWaitForm()
                MessageBox.Show("Sólo es posible seleccionar un comprobante para ver:",
                                MINETRA.CONSTANTES.gc_ERRS_SHOW_MUNSSG,
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim lIndex As Integer = gcSelectedIndexes(0)
            ' This RFC value picks the project in SetConfigDataSource. With no matching project,
            ' the exception text reaches the catch below.
            Dim lDocType As String = CStr(Me.MainGridView.GetRowCellValue(lIndex, CLS_FacturasCancelacion_Info.gFieldName_CustomerRFC.ToUpper))
            Dim lUUID As String = CStr(Me.MainGridView.GetRowCellValue(lIndex, CLS_FacturasCancelacion_Info.gFieldName_UUID.ToUpper))

            ' The project has to be switched before the general configuration loads, because that
            ' load reads the global connection.
            Call Me.SetConfigDataSource(lDocType)

            Dim lGeneralConfig As LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.Facturak.CLS_GeneralConfigInfo =
                New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.Facturak.CLS_GeneralConfigBAL().LoadGeneralConfiguracion()

            ' The dictionary literal passes the single Guardata entry. The satellite chosen by
            ' mode decides which side's document is fetched.
            Dim lXml As String = SatelliteLauncher.GetSatelliteXml(New Dictionary(Of SatelliteLauncher.Satellite, Integer) From {{SatelliteLauncher.Satellite.Guardata, lGeneralConfig.IdGuardataProject}},
                                                                   lUUID, 0,
                                                                   If(TipoCancelacion = CLS_FacturasCancelacion_Info.eTipoCancelacion.PorCancelar,
                                                                      SatelliteLauncher.Satellite.Clientes,
                                                                      SatelliteLauncher.Satellite.Proveedores),
                                                                   True)

            ' Closed before ShowDialog, so the wait form does not stay over the modal viewer.
            If lSplash.IsSplashFormVisible Then lSplash.CloseWaitForm()

            ' The viewer gets a new CLS_ComprobanteInfo with only CFDXML set, so it works from the
            ' XML text alone.
            Dim lViewer As New LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms.xFEC750010(New CLS_ComprobanteInfo() With {.CFDXML = lXml})
            lViewer.StartPosition = FormStartPosition.CenterParent
            ' Modal: the guard stays False until the viewer closes, so other ribbon actions are
            ' ignored meanwhile.
            lViewer.ShowDialog()
        Catch ex As Exception
            If lSplash.IsSplashFormVisible Then lSplash.CloseWaitForm()
            MessageBox.Show(String.Format("Ocurrió un error al consultar el XML del comprobante: {0}", ex.Message),
                            MINETRA.CONSTANTES.gc_ERRS_SHOW_MUNSSG,
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            If lSplash.IsSplashFormVisible Then lSplash.CloseWaitForm()

            Me.SetProgramMessage(String.Empty)
            Me.Cursor = Cursors.Default
            bEnableEvents = True
        End Try
    End Sub

    ''' <summary>
    ''' Shows the cancellation receipt for one selected invoice. Init hides this button in
    ''' EnviadaAProveedor mode, so it is reached only from other modes.
    ''' </summary>
    Private Sub VerAcuseBarButtonItem_ItemClick(sender As Object, e As ItemClickEventArgs) Handles VerAcuseBarButtonItem.ItemClick
        If bEnableEvents = False Then Exit Sub
        bEnableEvents = False
        Me.Cursor = Cursors.WaitCursor

        Dim lSplash As New DevExpress.XtraSplashScreen.SplashScreenManager(Me, GetType(WaitForm1), True, False)

        Try
            ' The wait form is visible during validation here, so each early return closes it
            ' first.
            lSplash.ShowWaitForm()
            lSplash.SetWaitFormCaption(BUSS_LEYEND)
            lSplash.SetWaitFormDescription("Consultando el acuse de cancelación. Espere por favor...")
            Me.SetProgramMessage("Consultando el acuse de cancelación del comprobante. Espere por favor...")

            Dim gcSelectedIndexes As New List(Of Integer)
            For Each ix As Integer In Me.MainGridView.GetSelectedRows
                If Not Me.MainGridView.IsGroupRow(ix) Then gcSelectedIndexes.Add(ix)
            Next
            ' Exactly one data row is needed, because a receipt belongs to a single UUID.
            If gcSelectedIndexes.Count <= 0 Then
                If lSplash.IsSplashFormVisible Then lSplash.CloseWaitForm()
                MessageBox.Show("Seleccionar un comprobante para ver su acuse.",
                                MINETRA.CONSTANTES.gc_ERRS_SHOW_MUNSSG,
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub

            ElseIf gcSelectedIndexes.Count > 1 Then
                If lSplash.IsSplashFormVisible Then lSplash.CloseWaitForm()
                MessageBox.Show("Sólo es posible seleccionar un comprobante para ver su acuse.",
                                MINETRA.CONSTANTES.gc_ERRS_SHOW_MUNSSG,
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim lIndex As Integer = gcSelectedIndexes(0)
            ' The RFC value picks the project. A missing match throws and is reported by the
            ' catch.
            Dim lDocType As String = CStr(Me.MainGridView.GetRowCellValue(lIndex, CLS_FacturasCancelacion_Info.gFieldName_CustomerRFC.ToUpper))
            Dim lUUID As String = CStr(Me.MainGridView.GetRowCellValue(lIndex, CLS_FacturasCancelacion_Info.gFieldName_UUID.ToUpper))

            Call Me.SetConfigDataSource(lDocType)

            Dim lGeneralConfig As LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.Facturak.CLS_GeneralConfigInfo =
                New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.Facturak.CLS_GeneralConfigBAL().LoadGeneralConfiguracion()

            ' Same call shape as the XML viewer, but it asks for the cancellation receipt. The
            ' returned text is shown through the same viewer type.
            Dim lXml As String = SatelliteLauncher.GetSatelliteCancelAck(New Dictionary(Of SatelliteLauncher.Satellite, Integer) From {{SatelliteLauncher.Satellite.Guardata, lGeneralConfig.IdGuardataProject}},
                                                                         lUUID, 0,
                                                                         If(TipoCancelacion = CLS_FacturasCancelacion_Info.eTipoCancelacion.PorCancelar,
                                                                            SatelliteLauncher.Satellite.Clientes,
                                                                            SatelliteLauncher.Satellite.Proveedores),
                                                                         True)

            ' Closed before the modal viewer opens.
            If lSplash.IsSplashFormVisible Then lSplash.CloseWaitForm()

            Dim lViewer As New LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms.xFEC750010(New CLS_ComprobanteInfo() With {.CFDXML = lXml})
            lViewer.StartPosition = FormStartPosition.CenterParent
            lViewer.ShowDialog()
        Catch ex As Exception
            If lSplash.IsSplashFormVisible Then lSplash.CloseWaitForm()
            MessageBox.Show(String.Format("Ocurrió un error al consultar el acuse de cancelación: {0}", ex.Message),
                            MINETRA.CONSTANTES.gc_ERRS_SHOW_MUNSSG,
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            If lSplash.IsSplashFormVisible Then lSplash.CloseWaitForm()

            Me.SetProgramMessage(String.Empty)
            Me.Cursor = Cursors.Default
            bEnableEvents = True
        End Try
    End Sub

    ''' <summary>
    ''' Accepts one customer cancellation. It re-reads the cancellation from the store, checks it is
    ''' pending and has an issuer RFC, asks the user for the recipient and message, sends the
    ''' acceptance, then tries to notify the supplier. A failed notice is reported as a warning, not
    ''' as a failure.
    ''' </summary>
    Private Sub RespuestaAceptar_ItemClick(sender As Object, e As ItemClickEventArgs) Handles RespuestaAceptar.ItemClick
        If bEnableEvents = False Then Exit Sub
        bEnableEvents = False
        Me.Cursor = Cursors.WaitCursor

        Dim lSplash As New DevExpress.XtraSplashScreen.SplashScreenManager(Me, GetType(WaitForm1), True, False)

        Try
            ' Status-bar text during the whole operation. Finally clears it.
            Me.SetProgramMessage("Aceptando la cancelación del comprobante. Espere por favor...")
            Dim lCancelacion As CLS_FacturasCancelacion_Info
            Dim lSelectedIndexes As New List(Of Integer)
            Dim lEmailDialog As EmailRecipientDialog
            Dim lErrors, lEmail As String
            Dim lIndex As Integer

            ' Only data rows are counted, and exactly one is accepted; the two failures give
            ' separate messages.
            For Each ix As Integer In Me.MainGridView.GetSelectedRows
                If Not Me.MainGridView.IsGroupRow(ix) Then lSelectedIndexes.Add(ix)
            Next
            If lSelectedIndexes.Count <= 0 Then
                If lSplash.IsSplashFormVisible Then lSplash.CloseWaitForm()
                MessageBox.Show("Seleccione un comprobante para Aceptar o Rechazar.",
                                MINETRA.CONSTANTES.gc_ERRS_SHOW_MUNSSG,
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If lSelectedIndexes.Count > 1 Then
                If lSplash.IsSplashFormVisible Then lSplash.CloseWaitForm()
                MessageBox.Show("Seleccione sólo un comprobante para aceptar su cancelación.",
                                MINETRA.CONSTANTES.gc_ERRS_SHOW_MUNSSG,
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            lIndex = lSelectedIndexes(0)
            Dim lCancelacionBal As CLS_CancelacionCFDI
            ' The RFC value chooses the project. Every BAL created below reads through the
            ' connection this switch sets.
            Dim lDocType As String = CStr(Me.MainGridView.GetRowCellValue(lIndex, CLS_FacturasCancelacion_Info.gFieldName_CustomerRFC.ToUpper))
            Me.SetConfigDataSource(lDocType)
            Dim lGeneralConfig = New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.Facturak.CLS_GeneralConfigBAL().LoadGeneralConfiguracion()
            Dim lComprobanteBal As New CLS_ComprobanteBAL
            Dim lCancelacionesBal As New CLS_FacturasCancelacion_BAL
            lCancelacion = New CLS_FacturasCancelacion_Info
            ' The status and RFC checks use the stored record found by UUID, not the grid cells,
            ' so a grid that has gone stale cannot let a finished cancellation through.
            lCancelacion = lCancelacionesBal.GetCancelacionInfo(Me.MainGridView.GetRowCellValue(lSelectedIndexes(0), CLS_FacturasCancelacion_Info.gFieldName_UUID.ToUpper).ToString())
            If lCancelacion Is Nothing Then
                If lSplash.IsSplashFormVisible Then lSplash.CloseWaitForm()
                MessageBox.Show("No se encontró la información de la cancelación del comprobante.",
                                MINETRA.CONSTANTES.gc_ERRS_SHOW_MUNSSG,
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Only a cancellation still in the EnProceso state can be answered. Any other status
            ' stops with a message.
            If lCancelacion.EstatusCancelacion <> CLS_ComprobanteInfo.eEstatusCancelacion.EnProceso Then
                If lSplash.IsSplashFormVisible Then lSplash.CloseWaitForm()
                MessageBox.Show(String.Format("El estatus del comprobante {0}{1} del RFC {2} no es 'Cancelado'. Se requiere el estatus 'Cancelado' para poder realizar la Aceptación/Rechazo.",
                                              lCancelacion.FolioSerie, lCancelacion.FolioNumber, lCancelacion.RFCEmisor),
                                MINETRA.CONSTANTES.gc_ERRS_SHOW_MUNSSG,
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' The supplier is identified by the issuer RFC, so a record without one cannot be
            ' answered.
            If String.IsNullOrWhiteSpace(lCancelacion.RFCEmisor) Then
                If lSplash.IsSplashFormVisible Then lSplash.CloseWaitForm()
                MessageBox.Show(String.Format("El comprobante {0} no tiene RFC del emisor.", lCancelacion.UUID),
                                MINETRA.CONSTANTES.gc_ERRS_SHOW_MUNSSG,
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' The wait form must be gone before the modal e-mail dialog opens.
            If lSplash.IsSplashFormVisible Then lSplash.CloseWaitForm()

            ' The grid's EmailEmisor cell comes first; a DBNull cell gives an empty string. A
            ' blank value falls back to the supplier lookup by issuer RFC, which returns an empty
            ' string when nothing is found.
            lEmail = Me.MainGridView.GetRowCellValue(lIndex, "EmailEmisor".ToUpper).ToString()
            If String.IsNullOrWhiteSpace(lEmail) Then
                lEmail = Me.GetSupplierEmail(lCancelacion.RFCEmisor)
            End If
            Dim lHeading As String = String.Format("Aceptar la cancelación del comprobante {0}{1} del RFC {2}",
                                                   lCancelacion.FolioSerie, lCancelacion.FolioNumber, lCancelacion.RFCEmisor)
            Dim lDialog As New EmailRecipientDialog()
            lDialog.SetEmail(lEmail)
            lDialog.SetHeading(lHeading)
            lEmailDialog = lDialog
            ' Any result other than Yes leaves the cancellation unanswered, and only Finally runs.
            If lEmailDialog.ShowDialog() = DialogResult.Yes Then
                lSplash.ShowWaitForm()
                lSplash.SetWaitFormCaption(BUSS_LEYEND)
                lSplash.SetWaitFormDescription("Enviando la respuesta de cancelación. Espere por favor...")
                ' The dialog message, trimmed, is stored on the record and sent as the motive.
                lCancelacion.MotivoCancelacion = lEmailDialog.GetMessage().ToString().Trim()
                lCancelacionBal = New CLS_CancelacionCFDI
                Me.InitInterface(lCancelacionBal)
                ' A failure here skips the notice and the reload and goes to the outer catch, so
                ' no success message appears.
                lCancelacionBal.AceptarCancelacion(lCancelacion.UUID, lCancelacion.MotivoCancelacion)
                lErrors = Nothing
                ' The notice has its own try, so a mail failure does not undo the acceptance
                ' already sent. Its message is kept in lErrors and shown as a warning.
                Try
                    lCancelacion.EmailEmisor = lEmailDialog.GetEmail()
                    If Me.mConfig IsNot Nothing AndAlso Not String.IsNullOrEmpty(Me.mConfig.GeneralConfig.AdminEmail) Then
                        ' Adds the admin address with a semicolon. Example: dialog "a@x" and admin
                        ' "b@y" give "a@x;b@y". With no admin address, only the dialog address is
                        ' used.
                        lCancelacion.EmailEmisor &= ";" & Me.mConfig.GeneralConfig.AdminEmail
                    End If
                    ' The second argument is False here and True in the reject handler, matching
                    ' Not aceptar in ResponderCancelaciones.
                    lCancelacionBal.NotificarRespuestaAProveedor(lCancelacion, False, lEmailDialog.GetMessage())
                Catch lNotifyEx As Exception
                    lErrors &= lNotifyEx.Message
                End Try
                ' The grid is reloaded after the response so the row shows its new status.
                Me.MainGridControl.DataSource = Me.GetDataSource(False)
                If lSplash.IsSplashFormVisible Then lSplash.CloseWaitForm()
                ' lErrors is Nothing unless the notice threw, so a blank value means both steps
                ' worked.
                If String.IsNullOrWhiteSpace(lErrors) Then
                    MessageBox.Show("La respuesta de cancelación se ha enviado correctamente.",
                                    MINETRA.CONSTANTES.gc_ERRS_SHOW_MUNSSG,
                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show(String.Format("La respuesta de cancelación se registró, pero no fue posible notificar al proveedor: {0}", lErrors),
                                    MINETRA.CONSTANTES.gc_ERRS_SHOW_MUNSSG,
                                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        Catch ex As Exception
            If lSplash.IsSplashFormVisible Then lSplash.CloseWaitForm()
            MessageBox.Show(ex.Message,
                            MINETRA.CONSTANTES.gc_ERRS_SHOW_MUNSSG,
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            If lSplash.IsSplashFormVisible Then lSplash.CloseWaitForm()

            Me.SetProgramMessage(String.Empty)
            Me.Cursor = Cursors.Default
            bEnableEvents = True
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of the accept handler: the same selection, record and RFC checks and the same e-mail
    ''' dialog, but it calls RechazarCancelacion and notifies with the rejection flag set.
    ''' </summary>
    Private Sub RespuestaRechazar_ItemClick(sender As Object, e As ItemClickEventArgs) Handles RespuestaRechazar.ItemClick
        If bEnableEvents = False Then Exit Sub
        bEnableEvents = False
        Me.Cursor = Cursors.WaitCursor

        Dim lSplash As New DevExpress.XtraSplashScreen.SplashScreenManager(Me, GetType(WaitForm1), True, False)

        Try
            Me.SetProgramMessage("Rechazando la cancelación del comprobante. Espere por favor...")
            Dim lCancelacion As CLS_FacturasCancelacion_Info
            Dim lSelectedIndexes As New List(Of Integer)
            Dim lEmailDialog As EmailRecipientDialog
            Dim lErrors, lEmail As String
            Dim lIndex As Integer

            ' Exactly one data row, excluding group headers, is required.
            For Each ix As Integer In Me.MainGridView.GetSelectedRows
                If Not Me.MainGridView.IsGroupRow(ix) Then lSelectedIndexes.Add(ix)
            Next
            If lSelectedIndexes.Count <= 0 Then
                If lSplash.IsSplashFormVisible Then lSplash.CloseWaitForm()
                MessageBox.Show("Seleccione un comprobante para Aceptar o Rechazar.",
                                MINETRA.CONSTANTES.gc_ERRS_SHOW_MUNSSG,
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If lSelectedIndexes.Count > 1 Then
                If lSplash.IsSplashFormVisible Then lSplash.CloseWaitForm()
                MessageBox.Show("Seleccione sólo un comprobante para rechazar su cancelación.",
                                MINETRA.CONSTANTES.gc_ERRS_SHOW_MUNSSG,
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            lIndex = lSelectedIndexes(0)
            Dim lCancelacionBal As CLS_CancelacionCFDI
            ' Picks the project from the row's RFC value before any BAL is created.
            Dim lDocType As String = CStr(Me.MainGridView.GetRowCellValue(lIndex, CLS_FacturasCancelacion_Info.gFieldName_CustomerRFC.ToUpper))
            Me.SetConfigDataSource(lDocType)
            Dim lGeneralConfig = New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.Facturak.CLS_GeneralConfigBAL().LoadGeneralConfiguracion()
            Dim lComprobanteBal As New CLS_ComprobanteBAL
            Dim lCancelacionesBal As New CLS_FacturasCancelacion_BAL
            lCancelacion = New CLS_FacturasCancelacion_Info
            ' Re-reads the cancellation by UUID so the checks below use stored data.
            lCancelacion = lCancelacionesBal.GetCancelacionInfo(Me.MainGridView.GetRowCellValue(lSelectedIndexes(0), CLS_FacturasCancelacion_Info.gFieldName_UUID.ToUpper).ToString())
            If lCancelacion Is Nothing Then
                If lSplash.IsSplashFormVisible Then lSplash.CloseWaitForm()
                MessageBox.Show("No se encontró la información de la cancelación del comprobante.",
                                MINETRA.CONSTANTES.gc_ERRS_SHOW_MUNSSG,
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' As with acceptance, only an EnProceso cancellation can be rejected.
            If lCancelacion.EstatusCancelacion <> CLS_ComprobanteInfo.eEstatusCancelacion.EnProceso Then
                If lSplash.IsSplashFormVisible Then lSplash.CloseWaitForm()
                MessageBox.Show(String.Format("El estatus del comprobante {0}{1} del RFC {2} no es 'Cancelado'. Se requiere el estatus 'Cancelado' para poder realizar la Aceptación/Rechazo.",
                                              lCancelacion.FolioSerie, lCancelacion.FolioNumber, lCancelacion.RFCEmisor),
                                MINETRA.CONSTANTES.gc_ERRS_SHOW_MUNSSG,
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If String.IsNullOrWhiteSpace(lCancelacion.RFCEmisor) Then
                If lSplash.IsSplashFormVisible Then lSplash.CloseWaitForm()
                MessageBox.Show(String.Format("El comprobante {0} no tiene RFC del emisor.", lCancelacion.UUID),
                                MINETRA.CONSTANTES.gc_ERRS_SHOW_MUNSSG,
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Same fallback as acceptance: grid e-mail first, then the supplier found by issuer
            ' RFC.
            lEmail = Me.MainGridView.GetRowCellValue(lIndex, "EmailEmisor".ToUpper).ToString()
            If String.IsNullOrWhiteSpace(lEmail) Then
                lEmail = Me.GetSupplierEmail(lCancelacion.RFCEmisor)
            End If
            Dim lHeading As String = String.Format("Rechazar la cancelación del comprobante {0}{1} del RFC {2}",
                                                   lCancelacion.FolioSerie, lCancelacion.FolioNumber, lCancelacion.RFCEmisor)
            Dim lDialog As New EmailRecipientDialog()
            lDialog.SetEmail(lEmail)
            lDialog.SetHeading(lHeading)
            lEmailDialog = lDialog
            ' Only Yes sends the rejection.
            If lEmailDialog.ShowDialog() = DialogResult.Yes Then
                lSplash.ShowWaitForm()
                lSplash.SetWaitFormCaption(BUSS_LEYEND)
                lSplash.SetWaitFormDescription("Enviando la respuesta de cancelación. Espere por favor...")
                lCancelacion.MotivoCancelacion = lEmailDialog.GetMessage().ToString().Trim()
                lCancelacionBal = New CLS_CancelacionCFDI
                Me.InitInterface(lCancelacionBal)
                ' Sends the rejection with the trimmed dialog text as motive. If it throws, the
                ' outer catch skips the notice and the reload.
                lCancelacionBal.RechazarCancelacion(lCancelacion.UUID, lCancelacion.MotivoCancelacion)
                lErrors = Nothing
                ' A failed notice is collected here instead of failing the rejection that was
                ' already recorded.
                Try
                    lCancelacion.EmailEmisor = lEmailDialog.GetEmail()
                    If Me.mConfig IsNot Nothing AndAlso Not String.IsNullOrEmpty(Me.mConfig.GeneralConfig.AdminEmail) Then
                        lCancelacion.EmailEmisor &= ";" & Me.mConfig.GeneralConfig.AdminEmail
                    End If
                    ' True marks the notice as a rejection.
                    lCancelacionBal.NotificarRespuestaAProveedor(lCancelacion, True, lEmailDialog.GetMessage())
                Catch lNotifyEx As Exception
                    lErrors &= lNotifyEx.Message
                End Try
                ' Reloads the grid so the rejected row shows its new status.
                Me.MainGridControl.DataSource = Me.GetDataSource(False)
                If lSplash.IsSplashFormVisible Then lSplash.CloseWaitForm()
                If String.IsNullOrWhiteSpace(lErrors) Then
                    MessageBox.Show("La respuesta de cancelación se ha enviado correctamente.",
                                    MINETRA.CONSTANTES.gc_ERRS_SHOW_MUNSSG,
                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show(String.Format("La respuesta de cancelación se registró, pero no fue posible notificar al proveedor: {0}", lErrors),
                                    MINETRA.CONSTANTES.gc_ERRS_SHOW_MUNSSG,
                                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        Catch ex As Exception
            If lSplash.IsSplashFormVisible Then lSplash.CloseWaitForm()
            MessageBox.Show(ex.Message,
                            MINETRA.CONSTANTES.gc_ERRS_SHOW_MUNSSG,
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            If lSplash.IsSplashFormVisible Then lSplash.CloseWaitForm()

            Me.SetProgramMessage(String.Empty)
            Me.Cursor = Cursors.Default
            bEnableEvents = True
        End Try
    End Sub

    ''' <summary>
    ''' Colours rows as they are drawn. A blank customer RFC gives salmon. A Cancelado row whose
    ''' accept/reject date is at least 24 hours old gives yellow, and that is applied second, so it
    ''' wins when both hold.
    ''' </summary>
    Private Sub MainGridView_RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowStyleEventArgs) Handles MainGridView.RowStyle
        ' A null status or date cell, or a missing row, makes a conversion throw. The catch leaves
        ' the row with its default colours.
        Try
            If String.IsNullOrWhiteSpace(Me.MainGridView.GetRowCellValue(e.RowHandle, CLS_FacturasCancelacion_Info.gFieldName_CustomerRFC.ToUpper).ToString) Then
                e.Appearance.BackColor = Color.Salmon
                e.Appearance.BackColor2 = Color.SeaShell
            End If

            If CInt(Me.MainGridView.GetRowCellValue(e.RowHandle, CLS_FacturasCancelacion_Info.gFieldNameComprobanteId_Estatus.ToUpper)) = CLS_ComprobanteInfo.eEstatusCancelacion.Cancelado Then
                Dim cancelationDate As Date = CDate(Me.MainGridView.GetRowCellValue(e.RowHandle, CLS_FacturasCancelacion_Info.g_xV_FechaAceptacionRechazo.ToUpper))
                ' Example: accepted or rejected yesterday at 09:00 and drawn today at 10:00 is 25
                ' hours old, so the row turns yellow. At 08:00 it is 23 hours old and keeps its
                ' colour.
                If Now.Subtract(cancelationDate) >= New TimeSpan(24, 0, 0) Then
                    e.Appearance.BackColor = Color.Yellow
                    e.Appearance.BackColor2 = Color.LightYellow
                    ' Writes "Completado" into an empty response-status cell the first time such a
                    ' row is styled. That changes the bound row, not just its look.
                    If String.IsNullOrWhiteSpace(Me.MainGridView.GetRowCellValue(e.RowHandle, CLS_CancelacionCFDI.FIELD_NAME_RESPONSE_STATUS).ToString) Then Me.MainGridView.SetRowCellValue(e.RowHandle, CLS_CancelacionCFDI.FIELD_NAME_RESPONSE_STATUS, "Completado")
                End If
            End If
        Catch
            'Error al consultar la fecha.
        End Try
    End Sub

    Private Sub ShowFindPanelBarButtonItem_ItemClick(sender As Object, e As ItemClickEventArgs) Handles ShowFindPanelBarButtonItem.ItemClick
        ' Toggles the grid's find panel.
        If Me.MainGridView.IsFindPanelVisible Then
            Me.MainGridView.HideFindPanel()
        Else
            Me.MainGridView.ShowFindPanel()
        End If
    End Sub

    ''' <summary>
    ''' Keeps a single selection: when a row is added, every other selected row is unselected and
    ''' only the row that raised the event stays selected.
    ''' </summary>
    Private Sub MainGridView_SelectionChanged(sender As Object, e As DevExpress.Data.SelectionChangedEventArgs)

        Try
            ' Only additions are handled. Removals and refreshes leave the selection as it is.
            If e.Action = System.ComponentModel.CollectionChangeAction.Add Then
                For Each ix As Integer In Me.MainGridView.GetSelectedRows
                    If ix <> e.ControllerRow Then
                        Me.MainGridView.UnselectRow(ix)
                    End If
                Next
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Handles background steps by the StepCustom text. Unknown steps are ignored, and any
    ''' exception is shown instead of being passed back to the code that fired it.
    ''' </summary>
    Private Sub BackgroundCallBack_GralCallBack(sender As Object, e As CLS_BackgroundResponse)
        Try
            Select Case e.Response.StepCustom
                Case "ErrorResponse"
                    MessageBox.Show(e.Response.StrValue, MINETRA.CONSTANTES.gc_ERRS_SHOW_MUNSSG,
                                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case "Success"
                    MessageBox.Show("La consulta con el SAT se ha realizado de manera exitosa.",
                                    MINETRA.CONSTANTES.gc_ERRS_SHOW_MUNSSG, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Blocks the ribbon actions through the shared guard and resets the overlay to
                ' zero before showing it.
                Case "Start"
                    Me.bEnableEvents = False
                    Me.mLoadingSplash.SetProgressValue(0)
                    Me.mLoadingSplash.Show("Cancelar el proceso", "Consultando estatus de comprobante(s) en el SAT. Espere por favor")
                ' Hides the overlay and lifts the guard. ResponderCancelaciones fires this step
                ' from its Finally, so the form is always released.
                Case "End"
                    Me.mLoadingSplash.Hide()
                    Me.bEnableEvents = True
                ' IntValue is used directly as the progress percentage, for example 67 after two
                ' of three rows.
                Case "Processing"
                    Me.mLoadingSplash.SetCaption(e.Response.MssgGral)
                    Me.mLoadingSplash.SetDescription(e.Response.MssgDet)
                    Me.mLoadingSplash.SetProgressValue(e.Response.IntValue)

                ' Used for a row that failed: only the response-status cell gets the error text,
                ' and its status is left alone.
                Case "UpdateDataSource"
                    Dim _NewRow As DataRow = TryCast(e.Response.Obj, DataRow)

                    ' Obj must be a DataRow of the grid's table. Anything else is ignored.
                    If _NewRow IsNot Nothing Then
                        _NewRow(CLS_CancelacionCFDI.FIELD_NAME_RESPONSE_STATUS) = e.Response.StrValue
                    End If

                ' For a row that was answered: stores the new status number, the collected
                ' messages and the matching status description. Because these are the bound rows,
                ' the grid shows the change without a reload.
                Case "UpdateCancelacionComprobante"
                    Dim lNewRow As DataRow = TryCast(e.Response.Obj, DataRow)
                    If lNewRow Is Nothing Then Exit Select

                    lNewRow(CLS_FacturasCancelacion_Info.gFieldNameComprobanteId_Estatus.ToUpper) = e.Response.IntValue
                    lNewRow(CLS_CancelacionCFDI.FIELD_NAME_RESPONSE_STATUS) = e.Response.StrValue
                    lNewRow("EstatusDesc") = CLS_CancelacionCFDI.GetEstatusCancelacion(CType(e.Response.IntValue, CLS_ComprobanteInfo.eEstatusCancelacion))
                ' Final summary, for example "Se respondieron 2 de 3 comprobantes.".
                Case "Finished"
                    MessageBox.Show(e.Response.StrValue, MINETRA.CONSTANTES.gc_ERRS_SHOW_MUNSSG,
                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Select

        Catch ex As Exception
            MessageBox.Show(String.Format("Ocurrio un error: " & vbCrLf & vbCrLf & "{0}", ex.Message),
                            MINETRA.CONSTANTES.gc_ERRS_SHOW_MUNSSG,
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Exports the grid through CLS_Excel. It does nothing when there is no data source, and shows
    ''' a message on failure.
    ''' </summary>
    Private Sub ExportExcelButtonItem_ItemClick(sender As Object, e As ItemClickEventArgs) Handles ExportExcelButtonItem.ItemClick
        If bEnableEvents = False Then Exit Sub
        bEnableEvents = False
        Me.Cursor = Cursors.WaitCursor

        Try
            If Me.MainGridControl IsNot Nothing AndAlso Me.MainGridControl.DataSource IsNot Nothing Then
                CLS_Excel.ExportAndOpenExcelFile(Me.MainGridControl)
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("Ocurrio un error al exportar el contenido a Excel." & vbCrLf & "{0}", ex.Message),
                            MINETRA.CONSTANTES.gc_ERRS_SHOW_MUNSSG,
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            Me.Cursor = Cursors.Default
            bEnableEvents = True
        End Try
    End Sub

    ''' <summary>
    ''' Saves the layout under the same form-name and mode key that Init restores from. A failure is
    ''' ignored so the form can still close.
    ''' </summary>
    Private Sub CancelacionDetailForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            Dim cglc As New CLS_xtraGridControl
            Call cglc.SaveDevexpressLayout(Me.Name, CStr(CInt(TipoCancelacion)), MainGridView)
        Catch
        End Try
    End Sub

    Private Sub MainGridControl_Click(sender As Object, e As EventArgs) Handles MainGridControl.Click
    End Sub

#End Region

#Region " Funciones "
    ''' <summary>
    ''' Builds the grid's source across all configured projects. Each project adds its
    ''' cancellations, enriched with status text, response-status and select columns, plus detail
    ''' rows for their book ids. The two merged tables go into a DataSet linked by UUID, and the
    ''' main table comes back still attached to that DataSet.
    ''' </summary>
    Public Function GetDataSource(withoutReload As Boolean) As DataTable
        Try
            Dim lDs As New DataSet
            Dim lDt_Invoices As New DataTable
            Dim lDt_InvoicesUUIDs As New DataTable

            ' Each project is loaded under its own connection, so SetProjectConfig comes before
            ' any BAL is created in the loop.
            For Each projectConfig In Me.mConfig.ProjectsConfig

                SetProjectConfig(projectConfig.ProjectId)
                Dim _falBAL = New CLS_FacturasCancelacion_BAL()
                '
                Dim lDt As DataTable = Nothing
                ' With no tracked UUIDs, all pending cancellations of the current mode are loaded.
                ' Otherwise only the tracked UUIDs under this project's RFC are loaded, and a
                ' project with no entry adds nothing.
                If mCompaniesRFCs Is Nothing OrElse mCompaniesRFCs.Count <= 0 Then
                    lDt = _falBAL.GetCancelacionesPendientes(TipoCancelacion, withoutReload)
                Else
                    If mCompaniesRFCs.ContainsKey(projectConfig.RFC) AndAlso
                       mCompaniesRFCs(projectConfig.RFC) IsNot Nothing AndAlso
                       mCompaniesRFCs(projectConfig.RFC).Count > 0 Then
                        lDt = _falBAL.GetCancelaciones(mCompaniesRFCs(projectConfig.RFC))
                    End If
                End If
                '
                If lDt IsNot Nothing Then
                    ' These three columns are added only when missing, so tables that already
                    ' carry them keep their own values and types.
                    If lDt.Columns.Contains("EstatusDesc") = False Then
                        lDt.Columns.Add("EstatusDesc", GetType(String))
                    End If
                    If lDt.Columns.Contains(CLS_CancelacionCFDI.FIELD_NAME_RESPONSE_STATUS) = False Then
                        lDt.Columns.Add(CLS_CancelacionCFDI.FIELD_NAME_RESPONSE_STATUS, GetType(String))
                    End If
                    If lDt.Columns.Contains(CLS_CancelacionCFDI.FIELD_NAME_SELECT_ITEM) = False Then
                        lDt.Columns.Add(CLS_CancelacionCFDI.FIELD_NAME_SELECT_ITEM, GetType(Boolean))
                    End If

                    ' Distinct book ids of this project's rows. They are the filter for the detail
                    ' query below.
                    Dim lDocTypeIDS As New List(Of Integer)

                    ' Loaded after the project switch, so the production flag and the select
                    ' defaults belong to this project.
                    Dim lGeneralConfig As LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.Facturak.CLS_GeneralConfigInfo =
                        New LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.CLS_GeneralConfigBAL().LoadGeneralConfiguracion()

                    ' When the project is not in production, the production column is shown and
                    ' grouped first, so test rows stand apart in the grid.
                    If lGeneralConfig.CFDIEnProduccion = False Then
                        gEnProduccion.Visible = True
                        gEnProduccion.Group()
                        gEnProduccion.GroupIndex = 0

                    End If
                    For Each lNewRow As DataRow In lDt.Rows
                        ' DBNull book ids are skipped, and each id is added once. Example: rows
                        ' with ids 5, 5, 8 give [5, 8].
                        If Not IsDBNull(lNewRow(CLS_FacturasCancelacion_Info.gFieldNameComprobanteId_BookId.ToUpper)) AndAlso
                           Not lDocTypeIDS.Contains(CInt(lNewRow(CLS_FacturasCancelacion_Info.
                                                     gFieldNameComprobanteId_BookId.ToUpper))) Then

                            lDocTypeIDS.Add(CInt(lNewRow(CLS_FacturasCancelacion_Info.gFieldNameComprobanteId_BookId.
                                                         ToUpper)))
                        End If

                        ' The status description is derived from the numeric status. A DBNull
                        ' status makes CInt throw, and the whole load fails through the catch
                        ' below.
                        Dim lEstatusCancelacion As String =
                                CLS_CancelacionCFDI.GetEstatusCancelacion(CType(CInt(lNewRow(CLS_FacturasCancelacion_Info.
                                                                                             gFieldNameComprobanteId_Estatus.
                                                                                             ToUpper)), CLS_ComprobanteInfo.eEstatusCancelacion))
                        lNewRow("EstatusDesc") = lEstatusCancelacion

                        ' A row with no customer RFC gets the gc_CNST_NN_AV constant as its
                        ' response status. RowStyle also colours such rows salmon.
                        If String.IsNullOrWhiteSpace(lNewRow(CLS_FacturasCancelacion_Info.gFieldName_CustomerRFC.ToUpper).ToString) Then
                            lNewRow(CLS_CancelacionCFDI.FIELD_NAME_RESPONSE_STATUS) = CONSTANTES.gc_CNST_NN_AV
                        End If

                        ' In a project that is not in production, every row's select flag is
                        ' False.
                        lNewRow(CLS_CancelacionCFDI.FIELD_NAME_SELECT_ITEM) = lGeneralConfig.CFDIEnProduccion
                    Next

                    ' Appends this project's rows into the running table, and its columns join the
                    ' shared schema. Example: 3 rows from project A and 2 from project B give 5.
                    lDt_Invoices.Merge(lDt)
                    '
                    Dim lDt2 As DataTable = _falBAL.GetCancelacionesDetails(lDocTypeIDS)
                    If lDt2 IsNot Nothing Then
                        lDt_InvoicesUUIDs.Merge(lDt2)
                    End If
                End If
            Next

            ' The names are how the relation setup and the final return find these tables in the
            ' DataSet.
            lDt_Invoices.TableName = "Invoices"
            lDt_InvoicesUUIDs.TableName = "InvoicesDetails"

            lDs.Tables.Add(lDt_Invoices)
            lDs.Tables.Add(lDt_InvoicesUUIDs)

            ' The relation is added only when both key columns exist. The False argument creates
            ' no constraints, so detail rows without a matching invoice do not raise errors.
            If lDt_Invoices.Columns.Contains(CLS_FacturasCancelacion_Info.gFieldName_UUID) AndAlso
               lDt_InvoicesUUIDs.Columns.Contains(CLS_FacturasCancelacion_Info.
                                                  gFieldNameComprobanteDettId_ComprobanteId) Then
                Dim lRelation As New DataRelation("Detalle",
                                                  lDt_Invoices.Columns(CLS_FacturasCancelacion_Info.gFieldName_UUID),
                                                  lDt_InvoicesUUIDs.Columns(CLS_FacturasCancelacion_Info.
                                                                                gFieldNameComprobanteDettId_ComprobanteId),
                                                  False)
                lDs.Relations.Add(lRelation)
            End If

            ' Any data column without a grid column gets a hidden one with the same name and
            ' caption. Later calls see it through ColumnByFieldName and do not add it twice.
            For Each newCOl As DataColumn In lDs.Tables("Invoices").Columns
                If Me.MainGridView.Columns.ColumnByFieldName(newCOl.ColumnName) Is Nothing Then
                    Dim lColumn As New DevExpress.XtraGrid.Columns.GridColumn
                    lColumn.FieldName = newCOl.ColumnName
                    lColumn.Caption = newCOl.Caption
                    lColumn.Visible = False
                    Me.MainGridView.Columns.Add(lColumn)
                End If
            Next

            ' The returned table stays in lDs, so the "Detalle" relation still reaches the
            ' details.
            Return lDs.Tables("Invoices")
        Catch ex As System.Exception
            ' Only the inner message is kept, under a fixed prefix. Callers show it in their own
            ' catch blocks.
            Throw New Exception(String.Format("No fue posible cargar las fracturas por responder." & vbCrLf & "{0}", ex.Message))
        End Try
    End Function

    ''' <summary>
    ''' Needs a default company and throws when there is none. Builds a one-project default from the
    ''' company RFC and the current ProjectCode, then replaces it with what LoadOrSaveFromFile
    ''' returns for the file named after the start-up project. For example, project 12 gives
    ''' CancelaNET_12.xpacet.
    ''' </summary>
    Public Sub InitConfiguration()
        Dim lCompaniaInfo As LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.DefaultBooks.CLS_CompaniaInfo =
                New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.DefaultBooks.CLS_CompaniaBAL().GetCompaniaInfo()

        If lCompaniaInfo Is Nothing Then
            Throw New Exception("No hay ninguna empresa predeterminada para realizar esta operación.")
        End If

        Me.mConfig = New CLS_CancelacionConfig_Info
        Me.mConfig.ProjectsConfig = New List(Of CancelacionConfigProjectsConfig)
        Me.mConfig.ProjectsConfig.Add(New CancelacionConfigProjectsConfig() With
                                      {.RFC = lCompaniaInfo.Rfc,
                                       .ProjectId = CInt(LORVAVEX.PROCNASA.[GLOBAL].CONFIG.ProjectCode)})

        ' Whatever LoadOrSaveFromFile returns replaces the object built above, including its
        ' GeneralConfig.
        Me.mConfig = Me.mConfig.LoadOrSaveFromFile($"CancelaNET_{Me.lastConnectedProject}.xpacet")

        ' A result with one project or none is rebuilt as the single default. Example: a file
        ' listing one project with ProjectId 7 is replaced by the company RFC and the current
        ' ProjectCode, so only files with two or more projects keep their list.
        If Me.mConfig.ProjectsConfig.Count <= 1 Then
            Me.mConfig.ProjectsConfig.Clear()
            Me.mConfig.ProjectsConfig.Add(New CancelacionConfigProjectsConfig() With
                                          {.RFC = lCompaniaInfo.Rfc,
                                           .ProjectId = CInt(LORVAVEX.PROCNASA.[GLOBAL].CONFIG.ProjectCode)})
        End If

        ' With several projects, GeneralConfig.Attemps is forced to 0.
        If Me.mConfig.ProjectsConfig.Count > 1 Then
            Me.mConfig.GeneralConfig.Attemps = 0
        End If
    End Sub

    ''' <summary>
    ''' Points the process-wide CONFIG at a project. It fills the database names, license fields,
    ''' ProjectCode and three connection strings, and returns True only when a project with an id
    ''' above zero was found.
    ''' </summary>
    Public Function SetProjectConfig(ByVal projId As Integer) As Boolean
        Try
            ' Ids of zero or less return False without touching the global settings.
            If projId > 0 Then
                Dim lLicenseProxy As New LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_LicenseServiceProxy
                ' The license service is activated before either lookup.
                lLicenseProxy.LicenseServiceActive()

                ' The project record is looked up locally first. The license proxy is asked only
                ' when that returns Nothing.
                Dim lProject As LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo =
                            (New LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_Project).GetProjectFromSys(projId)

                If lProject Is Nothing Then
                    lProject = lLicenseProxy.GetProject(projId)
                End If

                ' A record with Id 0 or less is treated as not found, and False is returned.
                If Not lProject Is Nothing AndAlso lProject.Id > 0 Then
                    ' These are global settings, so every BAL created afterwards, anywhere in the
                    ' process, uses this project until the next switch.
                    With LORVAVEX.PROCNASA.[GLOBAL].CONFIG
                        .DbSystem = lProject.EbookDatabase
                        .DbEstuder = lProject.EstuderDatabase
                        .DbPass = lProject.PasswordDatabase
                        .ProjectName = lProject.ConfigurationName
                        .LicenseSerial = lProject.LicenseSerial
                        .LicenseObjectId = lProject.LicenseObjectId

                        ' ProjectCode is rewritten too, which is why lastConnectedProject keeps
                        ' the start-up value apart.
                        .ProjectCode = CStr(lProject.Id)
                        '
                        .SystemConnectionString =
                    LORVAVEX.PROCNASA.DataAccess.SqlHelper.BuildSQLConnectionString(lProject.EbookServer,
                                                                                    lProject.EbookUser,
                                                                                    lProject.EbookPassword,
                                                                                    lProject.EbookDatabase)
                        .EstuderConnectionString =
                    LORVAVEX.PROCNASA.DataAccess.SqlHelper.BuildSQLConnectionString(lProject.EstuderServer,
                                                                                    lProject.EstuderUser,
                                                                                    lProject.EstuderPassword,
                                                                                    lProject.EstuderDatabase)
                        .PassConnectionString =
                    LORVAVEX.PROCNASA.DataAccess.SqlHelper.BuildSQLConnectionString(lProject.PasswordServer,
                                                                                    lProject.PasswordUser,
                                                                                    lProject.PasswordPassword,
                                                                                    lProject.PasswordDatabase)

                        ' Alias settings: CONN_STRING_SIST takes the Estuder string,
                        ' CONN_STRING_PASS the password string and CONN_STRING_BOOK the system
                        ' (Ebook) string.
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
    ''' Switches to the project whose RFC equals the given value, or throws. The result of
    ''' SetProjectConfig is not checked, so a failed switch after a match still returns normally.
    ''' </summary>
    Private Sub SetConfigDataSource(ByVal docType As String)
        Dim myProject As CancelacionConfigProjectsConfig = Nothing
        '
        myProject = Me.mConfig.ProjectsConfig.Find(Function(x) x.RFC = docType)
        If Not myProject Is Nothing Then
            Me.SetProjectConfig(myProject.ProjectId)
        Else
            ' With several projects the message says the value could not be matched. With one, it
            ' says no project exists for it.
            If Me.mConfig.ProjectsConfig.Count > 1 Then
                Throw New Exception($"El tipo de documento '{docType}' no fue posible relacionarlo con un proyecto.")
            Else
                Throw New Exception($"No existe un proyecto relacionado con el tipo de documento '{docType}'.")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Gives a CLS_CancelacionCFDI new invoice and interface helpers. Each caller runs it right
    ''' after creating the object and before any other call on it.
    ''' </summary>
    Private Sub InitInterface(ByRef bal As CLS_CancelacionCFDI)
        Dim _CLS_InvoicesBLL = New LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms.CLS_Invoices
        Dim _CLS_Interface2Guardata = New LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms.CLS_Interface2Guardata

        bal.InvoiceFunctions = _CLS_InvoicesBLL
        bal.Interface2Guardata = _CLS_Interface2Guardata
    End Sub

    ''' <summary>
    ''' Returns the project id for an RFC. When no entry matches, Find returns Nothing and reading
    ''' ProjectId throws.
    ''' </summary>
    Private Function GetProjectIdByDoctype(ByVal docType As String) As Integer
        Return Me.mConfig.ProjectsConfig.Find(Function(x) x.RFC = docType).ProjectId
    End Function

    ''' <summary>
    ''' Fills in cancellations that are waiting for a response but have no issuer. Each UUID is
    ''' looked up in the source named by DestinoFolderGuardata, the issuer, receiver, folio, total
    ''' and names are copied, and the record is saved.
    ''' </summary>
    Public Sub CargarRecibido(DestinoFolderGuardata As String)
        Dim lReceivedInvoices As List(Of CLS_FacturasCancelacion_Info)
        Dim lReceivedInvoice As CLS_ComprobanteInfo

        Try
            Dim _falBAL = New CLS_FacturasCancelacion_BAL()
            ' Only cancellations still waiting for a response and lacking issuer data are
            ' processed. An empty or Nothing list ends the method without changes.
            lReceivedInvoices = _falBAL.GetCancelacionesPorResponderSinEmisor

            If lReceivedInvoices IsNot Nothing AndAlso lReceivedInvoices.Count > 0 Then
                Dim _BLL_CMP = New CLS_ReceivedComprobanteBAL
                ' Sets the shared MOD_General.gGeneralConfig, so code elsewhere that reads it also
                ' sees the configuration of the current project.
                MOD_General.gGeneralConfig = New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.Facturak.CLS_GeneralConfigBAL().LoadGeneralConfiguracion()
                ' Connection string of the project named by IdGuardataProject. It is used by the
                ' DIMM lookup and by the later book checks.
                Dim connectionString = MOD_Funciones.GetProjectConnectionString(MOD_General.gGeneralConfig.IdGuardataProject)
                Dim _GRL_BAL = New LORVAVEX.MINETRA.Satelites.Facturak.Business.CLS_gMaestraBAL With {.ConnectionString = connectionString}
                '
                Dim _GestorBookBAL = New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.CLS_Book
                ' This check runs before ConnectionString is set, so it uses the book object's
                ' starting connection. The two checks below run against the IdGuardataProject
                ' connection.
                Dim ExistBook_AME As Boolean = _GestorBookBAL.ChkifBookExists("GFC075")
                _GestorBookBAL.ConnectionString = connectionString
                Dim ExistBook_DIMM As Boolean = _GestorBookBAL.ChkifBookExists("GEF208")
                Dim ExistBook_CAG As Boolean = _GestorBookBAL.ChkifBookExists("GEF208")
                For Each _Invoice In lReceivedInvoices

                    ' The source name is compared in upper case, so "dimm" and "DIMM" match. Any
                    ' value other than the three shown saves nothing.
                    Select Case DestinoFolderGuardata.ToUpper
                        Case "VARIOS"
                            ' When the required book is missing, the invoice is skipped, not
                            ' reported.
                            If Not ExistBook_CAG Then Continue For
                            Dim entityGR = New LORVAVEX.MINETRA.Satelites.AuditaNET.Core.BusinessLayer.CLS_gMaestraSAT_BAL().GetEntityObjectsByUUID(_Invoice.UUID,
                                                                                                                                             New LORVAVEX.MINETRA.Satelites.AuditaNET.Core.EntityObjects.CLS_gMaestraSATFieldNames())
                            ' A UUID the source does not know leaves the record untouched.
                            If entityGR Is Nothing Then Continue For
                            '
                            _Invoice.TipoComprobante = entityGR.TipoComprobante.ToString.Substring(0, 1).ToUpper
                            _Invoice.FechaEmision = entityGR.FechaFacturacion
                            _Invoice.RFCEmisor = entityGR.RFCEmisor
                            _Invoice.RFCReceptor = entityGR.RFCReceptor
                            _Invoice.FolioNumber = entityGR.Folio
                            _Invoice.FolioSerie = entityGR.Serie
                            _Invoice.Total = entityGR.Total
                            '
                            _Invoice.ComprobanteId = 0
                            _Invoice.ComprobanteBookId = 0
                            _Invoice.OperacionId = 0
                            _Invoice.OperacionBookId = 0

                            _Invoice.EmisorRazonSocial = entityGR.RazonSocialEmisor
                            _Invoice.ReceptorRazonSocial = entityGR.RazonSocialReceptor

                            ' Each invoice is saved separately. An exception on one stops the
                            ' rest, and the catch below wraps it.
                            _falBAL.Save(_Invoice)
                        Case "DIMM"
                            If Not ExistBook_DIMM Then Continue For
                            ' Same field copy as VARIOS, but the record comes from _GRL_BAL
                            ' through the project connection string.
                            Dim entityGR = _GRL_BAL.GetEntityObjectsByUUID(_Invoice.UUID, connectionString)
                            If entityGR Is Nothing Then Continue For
                            '
                            _Invoice.TipoComprobante = entityGR.TipoComprobante.ToString.Substring(0, 1).ToUpper
                            _Invoice.FechaEmision = entityGR.FechaFacturacion
                            _Invoice.RFCEmisor = entityGR.RFCEmisor
                            _Invoice.RFCReceptor = entityGR.RFCReceptor
                            _Invoice.FolioNumber = entityGR.Folio
                            _Invoice.FolioSerie = entityGR.Serie
                            _Invoice.Total = entityGR.Total
                            '
                            _Invoice.ComprobanteId = 0
                            _Invoice.ComprobanteBookId = 0
                            _Invoice.OperacionId = 0
                            _Invoice.OperacionBookId = 0

                            _Invoice.EmisorRazonSocial = entityGR.RazonSocialEmisor
                            _Invoice.ReceptorRazonSocial = entityGR.RazonSocialReceptor

                            _falBAL.Save(_Invoice)
                        Case "AME"
                            ' Uses the local received-document record, so unlike the other two
                            ' branches the document and operation ids are copied, not zeroed.
                            If ExistBook_AME Then
                                lReceivedInvoice = _BLL_CMP.GetComprobante(_Invoice.UUID)
                                If lReceivedInvoice IsNot Nothing Then
                                    With _Invoice
                                        ' The type letter comes from the CFD type mapped from the
                                        ' operation type, first character, without upper-casing.
                                        .TipoComprobante = CType(
                                            New CLS_ComprobanteBAL().GetCFDTypeByOperType(
                                                lReceivedInvoice.OperationType), TypeCFD).ToString.Substring(0, 1)
                                        .FechaEmision = lReceivedInvoice.InvoiceDate
                                        .RFCEmisor = CStr(lReceivedInvoice.EmisorRFC)
                                        .RFCReceptor = lReceivedInvoice.ReceptorRfc
                                        .FolioNumber = lReceivedInvoice.FolioNumber
                                        .FolioSerie = lReceivedInvoice.FolioSeries
                                        .Total = CDbl(lReceivedInvoice.Total)
                                        '
                                        .ComprobanteId = lReceivedInvoice.Id
                                        .ComprobanteBookId = lReceivedInvoice.ComprobanteBookId
                                        .OperacionId = lReceivedInvoice.OperationId
                                        .OperacionBookId = lReceivedInvoice.OperationBookId

                                        .EmisorRazonSocial = CStr(lReceivedInvoice.EmisorName)
                                        .ReceptorRazonSocial = lReceivedInvoice.ReceptorName

                                    End With
                                    _falBAL.Save(_Invoice)
                                End If
                            End If
                    End Select
                Next
            End If
        Catch ex As Exception
            ' Wraps any failure, from either the lookup or the save, with a sync-specific prefix
            ' that keeps the inner message.
            Throw New Exception(String.Format("No fue posible sincronizar los documentos Recibidos pendientes de aceptar/rechazar cancelación con Cancela_NET." & vbCrLf & "{0}", ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Reads the last verification date of the current project as text. Callers compare it as a
    ''' date and skip Nothing.
    ''' </summary>
    Private Function GetLastVerifyInDb() As String
        Try
            Return New CLS_FacturasCancelacion_BAL().GetLastVerify()
        Catch ex As System.Exception
            Throw New Exception("No fue posible consultar la última verificación de cancelaciones en Facturak." & vbCrLf & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Answers a batch of cancellations by UUID in issuer-RFC order, reporting progress and per-row
    ''' results through mBackgroundCallBack. Rows are accepted or rejected only in production, and
    ''' the supplier is notified when the stored status becomes Aceptada or Rechazada.
    ''' </summary>
    Private Sub ResponderCancelaciones(ByVal uuids As List(Of String), ByVal dtSource As DataTable, ByVal aceptar As Boolean,
                                       ByVal emailProveedor As String, ByVal mensaje As String)
        Dim lCancelacion As CLS_FacturasCancelacion_Info
        Dim lErrores As String
        Dim lRows As DataRow()
        Dim lFilter As String
        Dim lGeneralConfig As LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.Facturak.CLS_GeneralConfigInfo
        Dim lDocType As String
        Dim lCancelacionBal As CLS_CancelacionCFDI
        Dim lEmails As Dictionary(Of String, String)
        Dim lCount As Integer
        Dim lCancelacionesBal As CLS_FacturasCancelacion_BAL
        Dim lSupplierBal As LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.DefaultBooks.CLS_SupplierBAL
        Dim lLastDocType As String
        Dim lMensaje As String

        Try
            ' "Start" shows the overlay and blocks other actions. The Finally at the end always
            ' fires "End" to undo this.
            Me.mBackgroundCallBack.FireEvent(New CLS_BackgroundResponseInfo() With {.StepCustom = "Start"})
            ' Quotes each non-blank UUID for the IN list. Example: {"A", "", "B"} gives 'A','B'.
            ' If every UUID is blank, the filter becomes "UUID IN ()", Select throws, and an
            ' ErrorResponse step is sent.
            lFilter = String.Empty
            For Each lUUID As String In uuids
                If Not String.IsNullOrWhiteSpace(lUUID) Then
                    If Not String.IsNullOrWhiteSpace(lFilter) Then
                        lFilter &= ","
                    End If
                    lFilter &= String.Format("'{0}'", lUUID)
                End If
            Next
            ' Sorting by issuer RFC keeps rows of one RFC together, so the project is switched
            ' only when the RFC changes.
            lRows = dtSource.Select(String.Format("UUID IN ({0})", lFilter), CLS_FacturasCancelacion_Info.gFieldName_RFCEmisor.ToUpper)
            lDocType = String.Empty
            lLastDocType = String.Empty
            lGeneralConfig = Nothing
            lCancelacionesBal = Nothing
            lSupplierBal = Nothing
            lCancelacionBal = Nothing
            lEmails = New Dictionary(Of String, String)
            lCount = 0
            For i As Integer = 0 To lRows.Length - 1
                Dim lRow As DataRow = lRows(i)
                Try
                    Try
                        ' Percent done, rounded by CInt. For 3 rows it reports 33, 67 and 100.
                        ' Math.Max guards the division, though the loop body never runs with zero
                        ' rows.
                        Me.mBackgroundCallBack.FireEvent(New CLS_BackgroundResponseInfo() With {
                                                         .StepCustom = "Processing",
                                                         .MssgGral = "Cancelar el proceso",
                                                         .MssgDet = String.Format("Respondiendo comprobante {0} de {1}...", i + 1, lRows.Count()),
                                                         .IntValue = CInt(100 * (i + 1) / Math.Max(1, lRows.Length))})
                        lDocType = lRow(CLS_FacturasCancelacion_Info.gFieldName_RFCEmisor.ToUpper).ToString()
                        ' When the RFC changes, the project is switched and all per-project
                        ' objects are rebuilt, so they never mix connections.
                        If lDocType <> lLastDocType Then
                            Me.SetConfigDataSource(lDocType)
                            Dim lComprobanteBal As New CLS_ComprobanteBAL
                            lCancelacionesBal = New CLS_FacturasCancelacion_BAL
                            lSupplierBal = New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.DefaultBooks.CLS_SupplierBAL
                            lCancelacionBal = New CLS_CancelacionCFDI
                            Me.InitInterface(lCancelacionBal)
                            Dim lObservacionesBal As New LORVAVEX.MINETRA.Satelites.Facturak.Business.CLS_gMaestraObservaciones_BAL
                            lGeneralConfig = New LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.CLS_GeneralConfigBAL().LoadGeneralConfiguracion()
                        End If

                        ' Re-reads the stored cancellation, so the checks and the response use
                        ' current data, not the DataTable row.
                        lCancelacion = lCancelacionesBal.GetCancelacionInfo(lRow(CLS_FacturasCancelacion_Info.gFieldName_UUID.ToUpper).ToString())
                        If lCancelacion Is Nothing Then
                            Throw New Exception("No se encontró la información de la cancelación del comprobante.")
                        End If
                        ' This batch requires the Cancelado status. A failed check throws, and the
                        ' row is reported through UpdateDataSource.
                        If lCancelacion.EstatusCancelacion <> CLS_ComprobanteInfo.eEstatusCancelacion.Cancelado Then
                            Throw New Exception("El estatus del comprobante no es 'Cancelado'.")
                        End If
                        If String.IsNullOrWhiteSpace(lCancelacion.RFCEmisor) Then
                            Throw New Exception("El comprobante no tiene RFC del emisor.")
                        End If

                        ' Reset for each row, so messages never carry over to the next row.
                        lErrores = String.Empty
                        ' Outside production nothing is sent. The row only records a note, but it
                        ' still counts as answered below.
                        If aceptar Then
                            If lGeneralConfig IsNot Nothing AndAlso lGeneralConfig.CFDIEnProduccion Then
                                lCancelacionBal.AceptarCancelacion(lCancelacion.UUID, String.Empty)
                            Else
                                If Not String.IsNullOrWhiteSpace(lErrores) Then
                                    lErrores &= "; "
                                End If
                                lErrores &= String.Format("No se aceptó la cancelación porque el sistema no está en producción.")
                            End If
                        ElseIf lGeneralConfig IsNot Nothing AndAlso lGeneralConfig.CFDIEnProduccion Then
                            lCancelacionBal.RechazarCancelacion(lCancelacion.UUID, String.Empty)
                        Else
                            If Not String.IsNullOrWhiteSpace(lErrores) Then
                                lErrores &= "; "
                            End If
                            lErrores &= String.Format("No se rechazó la cancelación porque el sistema no está en producción.")
                        End If

                        ' Counts every row that passed validation, including non-production ones
                        ' where no response was sent.
                        lCount += 1
                        ' Reloaded after responding. The notice goes out only if the stored status
                        ' is now Aceptada or Rechazada.
                        lCancelacion = lCancelacionesBal.GetCancelacionInfo(lCancelacion.UUID)
                        If lCancelacion.EstatusCancelacion = CLS_ComprobanteInfo.eEstatusCancelacion.Aceptada OrElse
                           lCancelacion.EstatusCancelacion = CLS_ComprobanteInfo.eEstatusCancelacion.Rechazada Then
                            Try
                                ' Recipient order: the caller's address when the batch has exactly
                                ' one row; otherwise the cached address for this RFC; otherwise
                                ' the supplier record. Only addresses that were found are cached.
                                ' Lookup errors are swallowed, leaving the address as it was.
                                If lRows.Count() = 1 AndAlso Not String.IsNullOrWhiteSpace(emailProveedor) Then
                                    lCancelacion.EmailEmisor = emailProveedor
                                ElseIf lEmails.ContainsKey(lCancelacion.RFCEmisor) Then
                                    lCancelacion.EmailEmisor = lEmails(lCancelacion.RFCEmisor)
                                Else
                                    Dim lSupplier As LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.DefaultBooks.CLS_SupplierInfo =
                                        lSupplierBal.GetEntityObjectByRfc(lCancelacion.RFCEmisor)
                                    If lSupplier IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(lSupplier.Email) Then
                                        lEmails.Add(lCancelacion.RFCEmisor, lSupplier.Email)
                                        lCancelacion.EmailEmisor = lEmails(lCancelacion.RFCEmisor)
                                    End If
                                End If
                            Catch
                            End Try

                            Try
                                ' The admin address is added, with a semicolon only when an
                                ' address already exists. Example: "" gives "admin"; "a@x" gives
                                ' "a@x;admin".
                                If Me.mConfig IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(Me.mConfig.GeneralConfig.AdminEmail) Then
                                    If Not String.IsNullOrWhiteSpace(lCancelacion.EmailEmisor) Then
                                        lCancelacion.EmailEmisor &= ";"
                                    End If
                                    lCancelacion.EmailEmisor &= Me.mConfig.GeneralConfig.AdminEmail
                                End If
                            Catch
                            End Try

                            Try
                                lCancelacion.EmailEmisor = lCancelacion.EmailEmisor
                                ' The caller's message is used only for a single-row batch. Larger
                                ' batches get the fixed accept or reject text.
                                If lRows.Count() = 1 AndAlso Not String.IsNullOrWhiteSpace(mensaje) Then
                                    lMensaje = mensaje
                                Else
                                    lMensaje = If(aceptar, "Se acepta la cancelación del comprobante.", "Se rechaza la cancelación del comprobante.")
                                End If
                                ' Not aceptar is the rejection flag. A failed notice is added to
                                ' lErrores, so the row still reports its new status.
                                lCancelacionBal.NotificarRespuestaAProveedor(lCancelacion, Not aceptar, lMensaje)
                            Catch lNotifyEx As Exception
                                If Not String.IsNullOrWhiteSpace(lErrores) Then
                                    lErrores &= "; "
                                End If
                                lErrores &= String.Format("No fue posible notificar al proveedor: {0}", lNotifyEx.Message)
                            End Try
                        End If

                        ' Sends the row, its messages and the new status code. The callback writes
                        ' all three into the bound grid row.
                        Me.mBackgroundCallBack.FireEvent(New CLS_BackgroundResponseInfo() With {
                                                         .StepCustom = "UpdateCancelacionComprobante",
                                                         .Obj = lRow,
                                                         .StrValue = lErrores,
                                                         .IntValue = CInt(lCancelacion.EstatusCancelacion)})
                    Catch ex As Exception
                        ' Any failure for this row, including validation, is written into the
                        ' row's response-status cell, and the loop moves on.
                        Me.mBackgroundCallBack.FireEvent(New CLS_BackgroundResponseInfo() With {
                                                         .StepCustom = "UpdateDataSource",
                                                         .Obj = lRow,
                                                         .StrValue = ex.Message})
                    End Try
                Finally
                    ' Updated even when the row failed. Later rows with the same RFC then skip the
                    ' project switch and reuse whatever objects already exist.
                    lLastDocType = lDocType
                End Try
            Next

            ' Final progress at 100 with the answered count, for example "Se respondieron 2 de 3
            ' comprobantes.".
            Me.mBackgroundCallBack.FireEvent(New CLS_BackgroundResponseInfo() With {
                                             .StepCustom = "Processing",
                                             .MssgGral = "Proceso terminado",
                                             .MssgDet = String.Format("Se respondieron {0} de {1} comprobantes.", lCount, lRows.Count()),
                                             .IntValue = 100})
            ' Pauses half a second between the final progress update and the Finished message on
            ' this thread.
            System.Threading.Thread.Sleep(500)
            Me.mBackgroundCallBack.FireEvent(New CLS_BackgroundResponseInfo() With {
                                             .StepCustom = "Finished",
                                             .StrValue = String.Format("{0}Se respondieron {1} de {2} comprobantes.", "", lCount, lRows.Count())})
        Catch ex As Exception
            ' Reached only for failures outside the per-row handling, such as the Select filter or
            ' the callback itself.
            Me.mBackgroundCallBack.FireEvent(New CLS_BackgroundResponseInfo() With {
                                             .StepCustom = "ErrorResponse",
                                             .StrValue = String.Format("Ocurrió un error al responder las cancelaciones: {0}", ex.Message)})
        Finally
            Me.mBackgroundCallBack.FireEvent(New CLS_BackgroundResponseInfo() With {.StepCustom = "End"})
        End Try
    End Sub

    ''' <summary>
    ''' Switches to the project for docType, then looks up the supplier there. Any failure,
    ''' including an unknown docType, returns Nothing, while GetSupplierEmail returns an empty
    ''' string. The project switch stays in effect afterwards.
    ''' </summary>
    Private Function GetProveedorEmail(ByVal rfc As String, ByVal docType As String) As String
        Try
            Me.SetConfigDataSource(docType)
            Return Me.GetSupplierEmail(rfc)
        Catch
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Looks up the supplier by RFC in the current project. It returns the e-mail address, or an
    ''' empty string when there is no supplier, the address is blank, or the lookup throws.
    ''' </summary>
    Private Function GetSupplierEmail(ByVal rfc As String) As String
        Try
            Dim lSupplier As LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.DefaultBooks.CLS_SupplierInfo =
                New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.DefaultBooks.CLS_SupplierBAL().GetEntityObjectByRfc(rfc)
            If lSupplier IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(lSupplier.Email) Then
                Return lSupplier.Email
            End If
        Catch
        End Try
        Return String.Empty
    End Function

#End Region

End Class
