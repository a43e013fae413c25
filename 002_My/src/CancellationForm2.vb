' A WinForms screen for answering pending invoice cancellation requests. On load it fills a
' master-detail grid with pending cancellations and their details, and the user can import an
' Excel sheet as a second table. The user then selects detail rows and accepts or rejects them.
' Both buttons go through CancelarSolicitudes, which collects the selected rows, asks for
' confirmation and hands a new thread running CancelarDTs to CallBack.RunMethod. CancelarDTs
' reports start, progress, per-row results, a summary and an end step through CallBack.FireEvent,
' using step codes that match the cases handled by CancellationForm2_GralCallBack, which is
' registered on CallBack.GralCallBack. The shared flag bEnableEvents keeps clicks from starting
' overlapping work: it stays False from the moment a batch is confirmed until the worker's end
' step sets it back.
Imports LORVAVEX.MINETRA.CoreFoundation.BusinessLayer
Imports DevExpress.XtraGrid.Views
Imports LORVAVEX.MINETRA.Satelites.Facturak.EntityObjects
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.PROCNASA.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.Facturak
Imports DevExpress.XtraGrid
Imports LORVAVEX.PROCNASA.BackgroundTask
Imports LORVAVEX.PROCNASA.BusinessLayer.CLS_Excel
Imports System.Threading
Imports LORVAVEX.MINETRA.eFacturasWinForms
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.Windows
Imports DevExpress.XtraBars
Imports LORVAVEX.PROCNASA.Controls
Imports LORVAVEX.PROCNASA.Windows
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.Facturak

Public Class CancellationForm2
#Region "Declaraciones"

    ''' <summary>
    ''' Progress-bar overlay shown by the callback handler while a background batch runs; it is
    ''' created in Load, so every handler that uses it assumes Load completed.
    ''' </summary>
    Dim LoadingSplash As CTRL_LoadingSplash
    ''' <summary>
    ''' Channel between the worker thread and the form: RunMethod receives the thread, and FireEvent
    ''' carries the step messages that reach CancellationForm2_GralCallBack.
    ''' </summary>
    Dim CallBack As CLS_BackgroundCallBack

    ''' <summary>
    ''' Table from the first sheet of the imported Excel file; it stays Nothing until an import
    ''' succeeds, and CancelarSolicitudes refuses to run while it is Nothing.
    ''' </summary>
    Dim dt_Cancelar As DataTable
    ''' <summary>
    ''' Master table of pending cancellations bound to CancellationGrid; its rows are the parents of
    ''' the detail rows selected in DetailsView.
    ''' </summary>
    Dim dt_Solicitudes As DataTable
#End Region

    ''' <summary>
    ''' Load order matters: the splash and callback must exist and the handler must be attached
    ''' before anything can fire background steps.
    ''' </summary>
    Private Sub CancellationForm2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.FormNameBarStaticItem.Caption = Me.Name
            LoadingSplash = New CTRL_LoadingSplash(Me, CTRL_LoadingSplash.eLoadingType.ProgressBar, DevExpress.Utils.HorzAlignment.Center)
            CallBack = New CLS_BackgroundCallBack

            ' Without this handler, the worker's progress, row updates and the end step that
            ' re-enables bEnableEvents would never reach the form.
            AddHandler CallBack.GralCallBack, AddressOf CancellationForm2_GralCallBack

            ' LoadCancellations wraps its own failures in a new exception, so a data or
            ' configuration error ends up in the message box below and the grid stays empty.
            dt_Solicitudes = LoadCancellations()
            CancellationGrid.DataSource = dt_Solicitudes
        Catch ex As Exception
            MessageBox.Show(String.Format("Ocurrió el siguiente error: {0}.", ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick an xlsx or xls file, loads its first sheet into dt_Cancelar, shows it in
    ''' SecondaryGrid and then checks it with ValidarDT.
    ''' </summary>
    Private Sub ImportExcelButton_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles ImportExcelButton.ItemClick
        ' Clicks are ignored while another operation holds bEnableEvents False; the Finally below
        ' always restores it, even when the dialog is cancelled.
        If bEnableEvents Then
            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Try
                Dim fileBrowse As New OpenFileDialog
                fileBrowse.Filter = "Archivo Excel (*.xlsx)|*.xlsx|Archivo Excel 7.0 (*.xls)|*.xls"

                If fileBrowse.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' Using disposes the wait form manager on every path, including when
                    ' GetExcelDataSet throws.
                    Dim SplashManager As New DevExpress.XtraSplashScreen.SplashScreenManager(Me, GetType(LORVAVEX.MINETRA.WinForms.WaitForm1), False, False)

                    Using SplashManager
                        SplashManager.ShowWaitForm()
                        SplashManager.SetWaitFormCaption("Cargando información")
                        SplashManager.SetWaitFormDescription("Se está cargando la información del documento Excel")

                        Dim ds_Excel = GetExcelDataSet(fileBrowse.FileName)

                        ' Only the first table is used; an empty or missing DataSet leaves
                        ' dt_Cancelar as it was and shows nothing.
                        If ds_Excel IsNot Nothing AndAlso ds_Excel.Tables.Count > 0 Then
                            dt_Cancelar = ds_Excel.Tables.Item(0)

                            ' The status description column is added only when the sheet lacks it,
                            ' so re-importing a file that already has that column keeps its
                            ' existing type.
                            If Not dt_Cancelar.Columns.Contains(gkcElement_DescripcionEstatus) Then dt_Cancelar.Columns.Add(gkcElement_DescripcionEstatus, GetType(Boolean))

                            SecondaryGrid.DataSource = dt_Cancelar

                            ' The wait form is closed before ValidarDT, so any message it shows is
                            ' not raised while the wait form is still up.
                            If SplashManager.IsSplashFormVisible Then SplashManager.CloseWaitForm()

                            ' The Boolean result is not used here; CancelarSolicitudes and
                            ' CancelarDTs do their own Nothing checks on dt_Cancelar.
                            ValidarDT()

                        End If

                    End Using
                End If

            Catch ex As Exception
                MessageBox.Show(String.Format("Ocurrió el siguiente error al cargar la información de Excel: {0}", ex.Message), gkcFrmCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                Me.Cursor = Cursors.Default
                bEnableEvents = True
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Accept sends True to CancelarSolicitudes, which CancelarDTs receives as TipoCancelacion2013
    ''' and uses to choose AceptarCancelacion.
    ''' </summary>
    Private Sub AcceptCancelButton_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles AcceptCancelButton.ItemClick
        CancelarSolicitudes(True)
    End Sub

    ''' <summary>
    ''' Reject sends False, which leads CancelarDTs to call RechazarCancelacion for each valid row.
    ''' </summary>
    Private Sub RejectCancelButton_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles RejectCancelButton.ItemClick
        CancelarSolicitudes(False)
    End Sub

    ''' <summary>
    ''' Applies each step sent by CancelarDTs to the UI: start and end toggle the splash and
    ''' bEnableEvents, progress steps update the splash, and row steps write results into the
    ''' DataRow that was passed in Obj.
    ''' </summary>
    Private Sub CancellationForm2_GralCallBack(ByVal sender As Object, ByVal e As CLS_BackgroundResponse)
        Try
            Select Case e.Response.StepCustom
                Case gkcClose_Show_FrmWait
                    MessageBox.Show(e.Response.StrValue, gkcFrmCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case gkcInitC_Calback
                    MessageBox.Show(gkcTxtMssg_Mssg03, gkcFrmCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Start of a batch: the splash is reset to 0 before showing, so a previous run's
                ' 100 is not displayed.
                Case gkcInitC_Mimo
                    bEnableEvents = False
                    Me.LoadingSplash.SetProgressValue(0)
                    Me.LoadingSplash.Show("Cargando información", gkcTxtMssg_Mssg05)
                ' End of a batch, sent from the worker's Finally, so events are re-enabled after
                ' both success and failure.
                Case gkcEndC_Mimo
                    Me.LoadingSplash.Hide()
                    bEnableEvents = True
                ' Progress step: IntValue is a percentage from 0 to 100 computed by the worker.
                Case gkcChangePos_2
                    Me.LoadingSplash.SetCaption(e.Response.MssgGral)
                    Me.LoadingSplash.SetDescription(e.Response.MssgDet)
                    Me.LoadingSplash.SetProgressValue(e.Response.IntValue)
                ' Per-row failure: only the description column receives the exception message, and
                ' the status code columns keep their previous values.
                Case gkcItem_Mimo
                    Dim row_cancel = TryCast(e.Response.Obj, DataRow)
                    If row_cancel IsNot Nothing Then
                        row_cancel(gkcElement_DescripcionEstatus) = e.Response.StrValue
                    End If
                ' Per-row success: the numeric status, the description text and the literal status
                ' are written together, so the three columns stay consistent.
                Case gkcmimo_ItemMssg
                    Dim row_result = TryCast(e.Response.Obj, DataRow)
                    If row_result IsNot Nothing Then
                        row_result(gkcFacturasCancelacion_Estatus) = e.Response.IntValue
                        row_result(gkcElement_DescripcionEstatus) = e.Response.StrValue
                        ' Recomputes the text from the new numeric status with the same helper
                        ' LoadCancellations uses, so refreshed rows read the same as rows filled
                        ' at load.
                        row_result(gkc_EstatusCancelacion) = CLS_CancelacionCFDI.GetEstatusCancelacion(e.Response.IntValue)
                    End If
                Case gkcmimo_MssgBox
                    MessageBox.Show(e.Response.StrValue, gkcFrmCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Select
        Catch ex As Exception
            MessageBox.Show(String.Format("Ocurrió el siguiente error al manipular los datos en segundo plano: {0}", ex.Message), gkcFrmCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

#Region "Metodos"

    ''' <summary>
    ''' Builds the data source for CancellationGrid. It reads pending cancellations, adds the
    ''' display columns, fills them for each row and loads the details for the distinct IDs. When a
    ''' detail table is returned, it ties the two tables into a DataSet with a relation.
    ''' </summary>
    Public Function LoadCancellations() As DataTable

        Try

            'Declaración de variables
            Dim ds_CancelSource As New DataSet
            Dim bal_Cancelacion As New CLS_FacturasCancelacion_BAL
            Dim dt_Cancelaciones As DataTable

            'Se obtiene las solicitudes pendientes por cancelar
            dt_Cancelaciones = bal_Cancelacion.GetCancelacionesPendientes(CLS_FacturasCancelacion_Info.eTipoCancelacion.Default, True)

            'Se declara la tabla que alojará los detalles de las facturas a cancelar
            Dim dt_FacturasCancelacionDetail As DataTable = Nothing

            'Si se tiene alguna cancelación pendiente
            If dt_Cancelaciones IsNot Nothing Then

                'Se agregan las columnas que indican el estatus de cancelación, para cargarlas en el GridView
                If Not dt_Cancelaciones.Columns.Contains(gkc_EstatusCancelacion) Then dt_Cancelaciones.Columns.Add(gkc_EstatusCancelacion, GetType(String))
                If Not dt_Cancelaciones.Columns.Contains(gkcElement_DescripcionEstatus) Then dt_Cancelaciones.Columns.Add(gkcElement_DescripcionEstatus, GetType(String))
                If Not dt_Cancelaciones.Columns.Contains("Cancelar") Then dt_Cancelaciones.Columns.Add("Cancelar", GetType(Boolean))

                'Se declara una lista contendra el identificador del registro de la cancelación para recuperar sus respectivos detalles
                Dim id_Advancelist As New List(Of Integer)

                'Obtenemos la información de entorno
                Dim gfinfo = New CLS_GeneralConfigBAL().LoadGeneralConfiguracion

                ' Outside production, the cancel column is shown and grouped at index 0; this
                ' grouping creates the group rows that CancelarSolicitudes skips.
                If Not gfinfo.CFDIEnProduccion Then

                    'Si estamos en desarrollo se muestra la opción de cancelación
                    DetailsCancelColumn.Visible = True
                    DetailsCancelColumn.Group()
                    DetailsCancelColumn.GroupIndex = 0
                End If

                'Se recupera la información de cada factura pendiente por cancelar
                For Each row_Cancelacion As DataRow In dt_Cancelaciones.Rows

                    'Se carga la lista para el identificador de cada registro
                    If Not IsDBNull(row_Cancelacion(gkcFacturasCancelacion_ID)) Then
                        ' IDs are de-duplicated and null IDs are skipped, so rows 5, 5 and 7 give
                        ' the list [5, 7] for GetCancelacionesDetails.
                        If Not id_Advancelist.Contains(CInt(row_Cancelacion(gkcFacturasCancelacion_ID))) Then id_Advancelist.Add(CInt(row_Cancelacion(gkcFacturasCancelacion_ID)))
                    End If

                    'Se modifica el valor de tipo de cancelación por su literal
                    Dim EstatusCancelacionMssg = CLS_CancelacionCFDI.GetEstatusCancelacion(row_Cancelacion(gkcFacturasCancelacion_Estatus))
                    row_Cancelacion(gkc_EstatusCancelacion) = EstatusCancelacionMssg
                    ' The Cancelar flag is True for every row in production and False for every
                    ' row elsewhere; it is not set per row.
                    row_Cancelacion("Cancelar") = gfinfo.CFDIEnProduccion
                Next

                'Se recupera el detalle de las cancelaciones a realizar
                dt_FacturasCancelacionDetail = bal_Cancelacion.GetCancelacionesDetails(id_Advancelist)

            End If

            ' When either query brings no table, the grid shows what there is, without a detail level.
            If dt_Cancelaciones Is Nothing OrElse dt_FacturasCancelacionDetail Is Nothing Then Return dt_Cancelaciones
            ' The tables are renamed before they join the DataSet, and the master is read back by
            ' this name at the return.
            dt_Cancelaciones.TableName = gkcElement_Advancement
            dt_FacturasCancelacionDetail.TableName = gkcElement_AdvInterests

            ds_CancelSource.Tables.Add(dt_Cancelaciones)
            ds_CancelSource.Tables.Add(dt_FacturasCancelacionDetail)

            ' The relation is created only when both tables have the ID column; without it, the
            ' grid shows the master rows with no detail level.
            If dt_Cancelaciones.Columns.Contains(gkcFacturasCancelacion_ID) AndAlso dt_FacturasCancelacionDetail.Columns.Contains(gkcFacturasCancelacion_ID) Then
                ' The final False skips creating constraints, so a detail row whose ID has no
                ' master row does not make Relations.Add throw.
                Dim dr_RelacionComprobantes As New DataRelation(gkcRelation_AdvInterests, dt_Cancelaciones.Columns(gkcFacturasCancelacion_ID), dt_FacturasCancelacionDetail.Columns(gkcFacturasCancelacion_ID), False)
                ds_CancelSource.Relations.Add(dr_RelacionComprobantes)
            End If

            Return ds_CancelSource.Tables(gkcElement_Advancement)

        Catch ex As Exception
            ' Any failure, including from the business layer, is rethrown with its message
            ' formatted into gkcExcpt_ConfigData, and the original stack trace is lost.
            Throw New Exception(String.Format(gkcExcpt_ConfigData, ex.Message))
        End Try

    End Function

    ''' <summary>
    ''' Collects the selected detail rows, checks that an Excel table exists and that rows were
    ''' chosen, asks Yes or No, and on Yes starts CancelarDTs in the background. It returns at once,
    ''' because the work continues on the worker thread.
    ''' </summary>
    Private Sub CancelarSolicitudes(ByVal Aceptar As Boolean)
        ' cancelSending records whether a worker was started; when it was, the Finally leaves
        ' bEnableEvents False for the worker's end step to clear.
        If bEnableEvents Then
            Dim cancelSending As Boolean = False
            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor

            Try

                'Se declara una lista que almacenará los registros a cancelar
                Dim myCancelations As New List(Of DataRow)
                ' This is left at its default value None when no rows are selected, so the Yes
                ' check below fails and no thread starts.
                Dim resultConfirm As Windows.Forms.DialogResult

                Dim idx As Integer
                For Each idx In DetailsView.GetSelectedRows()
                    ' Group rows have no DataRowView behind them, so they are skipped before the
                    ' cast.
                    If Not DetailsView.IsGroupRow(idx) Then
                        Dim drv As DataRowView = CType(DetailsView.GetRow(idx), DataRowView)
                        myCancelations.Add(drv.Row)
                    End If
                Next

                'Se verifica que se haya cargado la lista de Excel
                If dt_Cancelar Is Nothing Then
                    MessageBox.Show(String.Format(gkcTxtMssg_Mssg11, If(Aceptar, "Aceptar", "Rechazar")), gkcFrmCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Returning inside Try still runs the Finally, which restores the cursor and
                    ' bEnableEvents because cancelSending is still False.
                    Return
                End If

                'Se verifica que se haya elegido una o más solicitudes
                If myCancelations.Count <= 0 Then
                    MessageBox.Show(gkcTxtMssg_Mssg12, gkcFrmCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf myCancelations.Count = 1 Then
                    ' One selected row and several selected rows use different prompts; Aceptar
                    ' picks both the verb text and the window title.
                    resultConfirm = MessageBox.Show(String.Format(gkcTxtMssg_Mssg13, If(Aceptar, gkcTxtCancel2007, gkcTxtCancel2009)), If(Aceptar, gkcFrmTitleMssg1, gkcFrmTitleMssg2), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                Else
                    resultConfirm = MessageBox.Show(String.Format(gkcTxtMssg_Mssg15, If(Aceptar, gkcTxtCancel2007, gkcTxtCancel2009)), If(Aceptar, gkcFrmTitleMssg1, gkcFrmTitleMssg2), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                End If

                'Si el usuario confirma el proceso
                If resultConfirm = Windows.Forms.DialogResult.Yes Then
                    ' The lambda captures the list, the dt_Cancelar reference and the flag, so the
                    ' worker uses the rows selected at this moment.
                    CallBack.RunMethod(New Thread(Sub() CancelarDTs(myCancelations, dt_Cancelar, Aceptar)))
                    cancelSending = True
                End If

            Catch ex As Exception
                MessageBox.Show(String.Format(gkcTxtMssg_Mssg16, ex.Message), gkcFrmCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                Me.Cursor = Cursors.Default
                If Not cancelSending Then
                    bEnableEvents = True
                End If
            End Try

        End If
    End Sub


    ''' <summary>
    ''' Runs on the worker thread and touches the form only through CallBack.FireEvent. Each
    ''' selected row is checked and then accepted or rejected on its own, so one failed row does not
    ''' stop the others. The summary counts rows that reached the accept or reject step.
    ''' </summary>
    Private Sub CancelarDTs(ByVal myCancelations As List(Of DataRow), ByVal dt_CancelarComprobante As DataTable, ByVal TipoCancelacion2013 As Boolean)

        Try

            ' This start step disables events and shows the splash before any check, and the end
            ' step in Finally always closes it again.
            CallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = gkcInitC_Mimo})

            ' A missing Excel table fails the whole batch through the outer Catch instead of
            ' failing each row.
            If dt_CancelarComprobante Is Nothing Then
                Throw New Exception(gkcTxtMssg_Mssg17)
            End If

            Dim strUUID As String

            'Se declara el registro de cancelación que se procesará
            Dim DestinationComprobante As CLS_FacturasCancelacion_Info = Nothing

            Dim gfinfo As CLS_GeneralConfigInfo = Nothing

            Dim dal_Cancelacion As CLS_FacturasCancelacion_BAL = Nothing
            Dim Cfdi As CLS_CancelacionCFDI = Nothing

            'Declaración de variables
            dal_Cancelacion = New CLS_FacturasCancelacion_BAL
            Cfdi = New CLS_CancelacionCFDI()

            'Obtenemos la información de entorno
            gfinfo = New CLS_GeneralConfigBAL().LoadGeneralConfiguracion

            'Declaración de variables
            Dim totalCancelations As Integer = 0
            Dim r As Integer
            Dim row As DataRow

            'Se recorren las solicitudes seleccionadas para procesar su cancelación
            For r = 0 To myCancelations.Count - 1
                row = myCancelations(r)

                ' Each row has its own Try. The master ID is put into a DataTable.Select filter
                ' with single quotes doubled, so a value such as A'1 becomes 'A''1'. The matching
                ' Excel rows are only checked for existence.
                Try

                    ' Progress is set before the row's work starts, so with 3 rows the values are
                    ' CInt(33.3)=33, CInt(66.7)=67 and 100; Math.Max guards the division.
                    CallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = gkcChangePos_2,
                                                                            .MssgGral = "Cargando información",
                                                                            .MssgDet = String.Format(gkcTxtMssg_Mssg19, r + 1, myCancelations.Count),
                                                                            .IntValue = CInt((100 * (r + 1)) / Math.Max(1, myCancelations.Count))})

                    'Se obtiene la relación en el DataTable que viene desde la hoja de Excel
                    Dim lastComprobantes = dt_CancelarComprobante.Select(String.Format(gkcmodelColumns_IdMaster & " = '{0}'", row(gkcEBookMaster_ID).ToString.Replace("'", "''")))

                    'Si no hay registros en la relación, se detiene el proceso
                    If lastComprobantes Is Nothing OrElse lastComprobantes.Length <= 0 Then Throw New Exception("No se detectaron facturas relacionadas al DataSet Seleccionado.")

                    'Se recupera el detalle de la relación de cancelación generada en la aplicación
                    DestinationComprobante = dal_Cancelacion.GetCancelacionInfo(row("UUID").ToString)

                    If DestinationComprobante Is Nothing Then
                        Throw New Exception("No se detectó la relación DB de Cancelación en el DataSet seleccionado.")
                    End If

                    ' Only requests in the ListaParaCancelar status are processed; any other
                    ' status becomes a per-row error message.
                    If DestinationComprobante.EstatusCancelacion <> CLS_ComprobanteInfo.eEstatusCancelacion.ListaParaCancelar Then
                        Throw New Exception("La factura no se encuentra en estatus para cancelar.")
                    End If

                    strUUID = String.Empty

                    If TipoCancelacion2013 Then
                        ' In production the web service call is made, and strUUID stays empty, so
                        ' the row's description is cleared.
                        If gfinfo IsNot Nothing AndAlso gfinfo.CFDIEnProduccion Then
                            Cfdi.AceptarCancelacion(DestinationComprobante.UUID, String.Empty)
                        Else
                            ' strUUID was just set to empty, so no separator is added, and the
                            ' value becomes a single <UUID> tag that is sent back as the row
                            ' description.
                            If (Not String.IsNullOrWhiteSpace(strUUID)) Then
                                strUUID &= ";"
                            End If
                            strUUID &= String.Format("<UUID>{0}</UUID>", DestinationComprobante.UUID)
                        End If

                    Else
                        'Se proceden a cancelar las facturas a través de webservice
                        If gfinfo IsNot Nothing AndAlso gfinfo.CFDIEnProduccion Then
                            Cfdi.RechazarCancelacion(DestinationComprobante.UUID, String.Empty)
                        Else
                            If (Not String.IsNullOrWhiteSpace(strUUID)) Then
                                strUUID &= ";"
                            End If
                            strUUID &= String.Format("<UUID>{0}</UUID>", DestinationComprobante.UUID)
                        End If
                    End If

                    'Se contabiliza el total de comprobantes solicitados para cancelar
                    totalCancelations += 1

                    'Se recupera el estatus actualizado del comprobante
                    DestinationComprobante = dal_Cancelacion.GetCancelacionInfo(DestinationComprobante.UUID)

                    ' The status is read again after the call, so the grid shows the status stored
                    ' after accepting or rejecting, not the status read before.
                    CallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = gkcmimo_ItemMssg,
                                                                            .Obj = row,
                                                                            .StrValue = strUUID,
                                                                            .IntValue = DestinationComprobante.EstatusCancelacion})

                Catch ex As Exception
                    ' The row's exception message goes to its description column;
                    ' totalCancelations is not increased when the failure happens before the
                    ' count.
                    CallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = gkcItem_Mimo,
                                                                            .Obj = row,
                                                                            .StrValue = ex.Message})
                End Try
            Next

            ' The final progress shows how many rows reached processing out of how many were
            ' selected, for example 2 of 3.
            CallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = gkcChangePos_2,
                                                                    .MssgGral = gkcTxtMssg_Mssg26,
                                                                    .MssgDet = String.Format(gkcTxtMssg_Mssg27, totalCancelations, myCancelations.Count),
                                                                    .IntValue = 100})
            ' Keeps the 100% splash on screen for half a second before the summary box appears.
            Threading.Thread.Sleep(500)

            CallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = gkcmimo_MssgBox,
                                                                    .StrValue = String.Format(gkcTxtMssg_Mssg28, gkcGral_CancelCfdi, totalCancelations, myCancelations.Count)})

        Catch ex As Exception
            ' Only failures outside the row loop get here, such as a missing Excel table or a
            ' configuration error; the summary is then not shown.
            CallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = gkcClose_Show_FrmWait,
                                                                    .StrValue = String.Format(gkcTxtMssg_Mssg29, ex.Message)})
        Finally

            CallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = gkcEndC_Mimo})
        End Try

    End Sub

    ''' <summary>
    ''' Checks the imported Excel table: it returns True only when dt_Cancelar is loaded and has the
    ''' column named by gkcEBookMaster_ID, and otherwise shows a message and returns False.
    ''' </summary>
    Private Function ValidarDT() As Boolean

        If dt_Cancelar Is Nothing Then
            MessageBox.Show(gkcTxtMssg_Mssg30, gkcFrmCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        ElseIf Not dt_Cancelar.Columns.Contains(gkcEBookMaster_ID) Then
            MessageBox.Show(gkcTxtMssg_Mssg31, gkcFrmCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        Else
            Return True
        End If

    End Function

#End Region

End Class
