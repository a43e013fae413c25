' Loads a set of invoices into a grid, either from the first sheet of an Excel file or from the
' business layer's list of current invoices, and cancels the selected rows in bulk on a background
' thread. The table in mDataSource is both the grid's data source and the object the background
' work writes results into, so rows passed to the thread are the same rows the grid shows.
' Progress and results come back through the GralCallBack event of mCallBack, dispatched on the
' StepCustom string of each response. The inherited bEnableEvents flag keeps the ribbon handlers
' from running while another one is already running. The Load handler must run before any callback
' arrives, since it wires the event and creates fLoading.
Imports LORVAVEX.MINETRA.Satelites.CancelaNET.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.CancelaNET.EntityObjects
Imports LORVAVEX.EVRERA.BusinessLayer
Imports LORVAVEX.EVRERA.Controls
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports LORVAVEX.EVRERA.BackgroundTask
Imports LORVAVEX.MINETRA.WinForms

''' <summary>
''' Formulario de cancelación de comprobantes
''' </summary>
Public NotInheritable Class CancelInvoicesForm
    Inherits eBookGeneralRibbonForm

    ''' <summary>
    ''' Current table bound to the grid; replaced wholesale on each load, and Nothing until the
    ''' first one.
    ''' </summary>
    Private mDataSource As DataTable
    ''' <summary>
    ''' Shared with the background task: the form starts the thread through it, and the task reports
    ''' back through it. ThreadToRun being alive is what makes the cancel button act as a stop
    ''' button.
    ''' </summary>
    Private mCallBack As New CLS_BackgroundCallBack
    ''' <summary>
    ''' Created in the Load handler, so it is Nothing before the form has loaded.
    ''' </summary>
    Private fLoading As CTRL_LoadingSplash

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Formulario_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The status bar shows the form's Name property, not its text.
        FormNameBarStaticItem.Caption = Me.Name
        'Implementar el Callback sobre el evento del progreso
        AddHandler mCallBack.GralCallBack, AddressOf CallBackResponse
        'Crear objeto de progreso
        fLoading = New CTRL_LoadingSplash(Me)
    End Sub

#Region "Implantacion botones"
    ''' <summary>
    ''' Imports rows from an Excel file. It adds the result columns the cancellation writes to,
    ''' binds the table, and then checks the required input columns.
    ''' </summary>
    Private Sub CancelarComprobante(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles ImportExcelButton.ItemClick
        ' Entry is skipped while another handler holds bEnableEvents; the Finally block always
        ' sets the flag back.
        If bEnableEvents Then
            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            ' The wait form is created here but only shown after a file is chosen, so cancelling
            ' the dialog shows nothing.
            Dim fWait As New DevExpress.XtraSplashScreen.SplashScreenManager(Me, GetType(WaitForm1), False, False)
            Try
                'Obtener archivos de Excel
                Dim xOpenFileDialog As New OpenFileDialog()
                xOpenFileDialog.Filter = "(*.xls;*.xlsx)|*.xls;*.xlsx"
                If xOpenFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                    fWait.ShowWaitForm()
                    fWait.SetWaitFormCaption("Espere por favor")
                    fWait.SetWaitFormDescription("Obteniendo datos del documento Excel...")
                    ' Only the first table is used; if the file yields no tables, the grid and
                    ' mDataSource keep their previous contents.
                    Dim xDS As DataSet = CLS_Excel.GetExcelDataSet(xOpenFileDialog.FileName)
                    If xDS IsNot Nothing AndAlso xDS.Tables.Count > 0 Then
                        mDataSource = xDS.Tables(0)
                        ' Result columns are added only when missing, so a spreadsheet that
                        ' already has them keeps its values. Cancelado is typed Boolean, and the
                        ' others use the default String type.
                        If Not mDataSource.Columns.Contains("Cancelado") Then
                            mDataSource.Columns.Add("Cancelado", GetType(Boolean))
                        End If
                        If Not mDataSource.Columns.Contains("Estatus") Then
                            mDataSource.Columns.Add("Estatus")
                        End If
                        If Not mDataSource.Columns.Contains("EsCancelable") Then
                            mDataSource.Columns.Add("EsCancelable")
                        End If
                        If Not mDataSource.Columns.Contains("EstatusCancelacion") Then
                            mDataSource.Columns.Add("EstatusCancelacion")
                        End If
                        ' All five result columns must exist before a cancellation runs, because
                        ' the CancelacionImportada callback assigns to each of them by name.
                        If Not mDataSource.Columns.Contains("Observaciones") Then
                            mDataSource.Columns.Add("Observaciones")
                        End If
                        MainGrid.DataSource = mDataSource
                        If fWait.IsSplashFormVisible Then
                            fWait.CloseWaitForm()
                        End If
                        'Validar que existan las columnas necesarias
                        VerificarBaseDeCaja()
                    End If
                End If
            Catch ex As Exception
                If fWait.IsSplashFormVisible Then
                    fWait.CloseWaitForm()
                End If
                MessageBox.Show(String.Format("Error al obtener datos desde el Excel: {0}", ex.Message), "CancelaNET", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                ' fLoading is hidden on every exit path, including when the dialog was cancelled.
                fLoading.Hide()
                If fWait.IsSplashFormVisible Then
                    fWait.CloseWaitForm()
                End If
                fWait.Dispose()
                Me.Cursor = Cursors.Default
                bEnableEvents = True
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Loads current invoices from the business layer into the grid. Unlike the Excel path, it adds
    ''' no result columns, so the table shows whatever columns GetVigentes returns.
    ''' </summary>
    Private Sub ObtenerComprobantes(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles GetInvoicesButton.ItemClick
        If bEnableEvents Then
            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Dim fWait As New DevExpress.XtraSplashScreen.SplashScreenManager(Me, GetType(WaitForm1), False, False)
            Try
                fWait.ShowWaitForm()
                fWait.SetWaitFormCaption("Espere por favor")
                fWait.SetWaitFormDescription("Obteniendo datos...")
                Dim xBL As New CLS_ComprobantesACancelar_BAL()
                mDataSource = xBL.GetVigentes
                MainGrid.DataSource = mDataSource
                'Validar que existan las columnas necesarias
                VerificarBaseDeCaja()
                If fWait.IsSplashFormVisible Then
                    fWait.CloseWaitForm()
                End If
                MessageBox.Show("Comprobantes obtenidos satisfactoriamente. Para realizar la cancelación, seleccione uno o más comprobantes.", "CancelaNET", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                If fWait.IsSplashFormVisible Then
                    fWait.CloseWaitForm()
                End If
                MessageBox.Show(String.Format("Error al obtener comprobantes vigentes: {0}", ex.Message), "CancelaNET", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                If fWait.IsSplashFormVisible Then
                    fWait.CloseWaitForm()
                End If
                fWait.Dispose()
                Me.Cursor = Cursors.Default
                bEnableEvents = True
            End Try
        End If
    End Sub
#End Region

#Region "Cancelación"
    ''' <summary>
    ''' This handler has two roles. While the background thread is alive it offers to stop it;
    ''' otherwise it validates the data, confirms the selection and starts a new bulk cancellation.
    ''' </summary>
    Private Sub CancelarSeleccion(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles CancelSelectionButton.ItemClick
        If bEnableEvents Then
            bEnableEvents = False
            Try
                ' ThreadToRun is Nothing before the first run, so the first click always takes the
                ' start branch.
                If mCallBack.ThreadToRun IsNot Nothing AndAlso mCallBack.ThreadToRun.IsAlive Then
                    'Ya se está corriendo el thread
                    If Not mCallBack.CancellationPending _
                    AndAlso MessageBox.Show("¿Desea cancelar el proceso?", "CancelaNET", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                        ' IsAlive is checked again because the thread may have finished while the
                        ' Yes/No dialog was open.
                        If mCallBack.ThreadToRun.IsAlive Then

                            ' This only requests cancellation. The user-facing reset of the button
                            ' and controls happens when the task reports CancelacionDetenida or
                            ' another final step.
                            mCallBack.CancelTask()
                            ProgramMessageBarStaticItem.Caption = "Proceso cancelado por el usuario"
                        Else
                            MessageBox.Show("El proceso ya ha finalizado.", "CancelaNET", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            ProgramMessageBarStaticItem.Caption = String.Empty
                        End If
                    End If
                Else
                    ' Exit Sub inside the Try still runs the Finally block, so bEnableEvents is
                    ' restored.
                    If Not VerificarBaseDeCaja() Then Exit Sub
                    Dim xList As New List(Of Integer)
                    ' Group rows returned by the selection are skipped, so only data rows are
                    ' counted. For example, a selection of handles {-1, 0, 3} counts 2 rows if -1
                    ' is a group row.
                    Dim xHits() As Integer = Me.MainView.GetSelectedRows
                    Dim xCount As Integer = 0
                    Dim xHit As Integer = Nothing
                    For xCount = 0 To xHits.Length - 1
                        xHit = xHits(xCount)
                        If Not Me.MainView.IsGroupRow(xHit) Then
                            xList.Add(xHit)
                        End If
                    Next
                    'Mostrar mensaje de confirmación
                    Dim xMsg As String = String.Empty
                    If xList.Count <= 0 Then
                        MessageBox.Show("No se eligió ningún comprobante para cancelar.", "CancelaNET", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    ElseIf xList.Count = 1 Then
                        ' With exactly one row, the prompt names it by its Serie and Folio cells;
                        ' with more, it gives only the count.
                        xMsg = String.Format("¿Está seguro de proceder a la Cancelación del siguiente comprobante?" & vbCrLf & "Serie: {0} - Folio: {1}", Me.MainView.GetRowCellValue(xList.Item(0), "Serie"), Me.MainView.GetRowCellValue(xList.Item(0), "Folio"))
                    Else
                        xMsg = String.Format("¿Está seguro de proceder la cancelación de los {0} comprobantes marcados?", xList.Count)
                    End If
                    If MessageBox.Show(xMsg, "CancelaNET", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                        ' Only the load buttons are disabled. The cancel button stays enabled so
                        ' that the next click can reach the stop branch above.
                        DesactivarControles()
                        Me.ProgressBar.EditValue = 0
                        ' Image index 1 and the caption Detener mark the running state;
                        ' CallBackResponse restores index 0 and Cancelar when a final step
                        ' arrives.
                        Me.CancelSelectionButton.LargeImageIndex = 1
                        Me.CancelSelectionButton.Caption = "Detener"
                        'Obtener la lista de elementos
                        Dim xSelectedRows As New List(Of DataRow)
                        ' The selection is read a second time after confirmation, this time
                        ' collecting the underlying DataRow objects so the task can write results
                        ' straight into the bound table.
                        Dim xGridHits() As Integer = Me.MainView.GetSelectedRows
                        Dim xGridCount As Integer = 0
                        Dim xGridHit As Integer = Nothing
                        For xGridCount = 0 To xGridHits.Length - 1
                            xGridHit = xGridHits(xGridCount)
                            If Not Me.MainView.IsGroupRow(xGridHit) Then
                                Dim xRowView As DataRowView = DirectCast(Me.MainView.GetRow(xGridHit), DataRowView)
                                xSelectedRows.Add(xRowView.Row)
                            End If
                        Next
                        'Lanzar tarea
                        Dim xBL As New CLS_ComprobantesACancelar_BAL()
                        ' The lambda captures the row list and mCallBack; CancelacionMasiva
                        ' reports every step through that same callback object.
                        mCallBack.RunMethod(New Threading.Thread(Sub(xState) xBL.CancelacionMasiva(xSelectedRows, mCallBack)))
                    End If
                End If
            Catch ex As Exception
                MessageBox.Show(String.Format("Error al realizar la cancelación masiva: {0}", ex.Message), "CancelaNET", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                ' The flag is released as soon as the thread has been launched, not when it
                ' finishes, so the button can be pressed again to stop the run.
                bEnableEvents = True
            End Try
        End If
    End Sub
#End Region

#Region "Métodos generales"
    'Desactivar controles para evitar otras interacciones con la aplicación.
    Private Sub DesactivarControles()
        ' Disabling these two buttons keeps mDataSource from being replaced while the background
        ' task is writing into its rows.
        Me.ImportExcelButton.Enabled = False
        Me.GetInvoicesButton.Enabled = False
    End Sub
    'Activar controles
    Private Sub ActivarControles()
        Me.ImportExcelButton.Enabled = True
        Me.GetInvoicesButton.Enabled = True
    End Sub
    'Verificar si existen las columnas necesarias para el proceso.
    Private Function VerificarBaseDeCaja() As Boolean
        ' The checks run in a fixed order and stop at the first failure, so only one missing
        ' column is reported per call. For example, a table lacking both Serie and UUID reports
        ' only Serie.
        If mDataSource Is Nothing Then
            MessageBox.Show("No hay comprobante(s) cargado(s).", "CancelaNET", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        If Not mDataSource.Columns.Contains("NombreEmisor") Then
            MessageBox.Show("La columna NombreEmisor es necesaria.", "CancelaNET", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        If Not mDataSource.Columns.Contains("RFCReceptor") Then
            MessageBox.Show("La columna RFCReceptor es necesaria.", "CancelaNET", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        If Not mDataSource.Columns.Contains("Serie") Then
            MessageBox.Show("La columna Serie es necesaria.", "CancelaNET", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        If Not mDataSource.Columns.Contains("Folio") Then
            MessageBox.Show("La columna Folio es necesaria.", "CancelaNET", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        If Not mDataSource.Columns.Contains("FechaEmision") Then
            MessageBox.Show("La columna FechaEmision es necesaria.", "CancelaNET", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        If Not mDataSource.Columns.Contains("RFCEmisor") Then
            MessageBox.Show("La columna RFCEmisor es necesaria.", "CancelaNET", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        If Not mDataSource.Columns.Contains("Total") Then
            MessageBox.Show("La columna Total es necesaria.", "CancelaNET", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        If Not mDataSource.Columns.Contains("UUID") Then
            MessageBox.Show("La columna UUID es necesaria.", "CancelaNET", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        Return True
    End Function
#End Region

#Region "Callback"
    ''' <summary>
    ''' Recibe el mensaje de ProgressbarBackgroundTask y actualiza la barra de progreso
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CallBackResponse(sender As Object, e As CLS_BackgroundResponse)
        Try
            ' Each response carries a step name, and this Select picks the UI reaction. Step names
            ' that are not listed here are ignored.
            Select Case e.Response.StepCustom
                Case "Iniciar"
                    fLoading.Show("Espere por favor", "Procesando comprobantes...")
                    ' Iniciar and Terminar return before any progress handling, so they never move
                    ' the progress bar.
                    Exit Sub 'No actualizar el progreso por lo disparos
                Case "Terminar"
                    fLoading.Hide()
                    ' bEnableEvents is also set when the task reports that it has ended.
                    Me.bEnableEvents = True
                    Exit Sub 'No actualizar el progreso por lo disparos
                Case "CancelarResultado", "CancelacionCompleta", "CancelacionDetenida"
                    ' All three final steps reset the UI the same way: the bar goes to 100, the
                    ' button returns to Cancelar with image 0, and the load buttons are
                    ' re-enabled. Only the message that follows differs.
                    Me.ProgressBar.EditValue = 100
                    Me.CancelSelectionButton.LargeImageIndex = 0
                    Me.CancelSelectionButton.Caption = "Cancelar"
                    Me.ProgramMessageBarStaticItem.Caption = String.Empty
                    ActivarControles()
                    Select Case e.Response.StepCustom
                        Case "CancelarResultado"
                            MessageBox.Show(String.Format("Error al realizar la cancelación {0}", e.Response.MssgError), "CancelaNET", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Case "CancelacionCompleta"
                            MessageBox.Show("La Cancelación se ha completado.", "CancelaNET", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Case "CancelacionDetenida"
                            MessageBox.Show("La Cancelación se ha detenido.", "CancelaNET", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End Select
                Case "ActualizarProgreso"
                    ' Once a stop has been requested, later progress reports are dropped so the
                    ' bar does not keep advancing.
                    If mCallBack.CancellationPending Then Return
                    If Not String.IsNullOrWhiteSpace(e.Response.MssgGral) Then
                        Me.fLoading.SetCaption(e.Response.MssgGral)
                    End If
                    ' Obj is treated as a zero-based index of the current item, hence the +1. For
                    ' example, Obj = 4 with IntValue = 10 shows "Procesando 5 de 10..." and 5 *
                    ' 100 / 10 = 50 percent.
                    Dim xCurrent As Integer = CInt(e.Response.Obj) + 1
                    Dim xTotal As Integer = e.Response.IntValue
                    ' A total of zero or less leaves the bar and the caption untouched, which
                    ' avoids dividing by zero.
                    If xTotal > 0 Then
                        ' The / operator gives a Double, so the bar can take fractional values: 1
                        ' of 3 gives 33.33.
                        Me.ProgressBar.EditValue = ((xCurrent * 100) / xTotal)
                        Me.ProgramMessageBarStaticItem.Caption = String.Format("Procesando {0} de {1}...", xCurrent, xTotal)
                        Me.fLoading.SetDescription(Me.ProgramMessageBarStaticItem.Caption)
                    End If
                Case "CancelacionImportada"
                    ' Obj is expected to be a dictionary with the keys Row and Item. If either key
                    ' is missing, Item throws, and the outer Catch shows the error.
                    Dim xObj As Dictionary(Of String, Object) = TryCast(e.Response.Obj, Dictionary(Of String, Object))
                    If xObj Is Nothing Then Return
                    Dim xRow As DataRow = TryCast(xObj.Item("Row"), DataRow)
                    Dim xItem As CLS_ComprobantesACancelar_Info = TryCast(xObj.Item("Item"), CLS_ComprobantesACancelar_Info)
                    If xRow Is Nothing OrElse xItem Is Nothing Then Return
                    ' The result is written into the same DataRow that the grid is bound to, so
                    ' the grid row shows the new values.
                    xRow("Cancelado") = xItem.Cancelado
                    xRow("Estatus") = xItem.Estatus
                    xRow("EsCancelable") = xItem.EsCancelable
                    xRow("EstatusCancelacion") = xItem.EstatusCancelacion
                    xRow("Observaciones") = xItem.Observaciones
                Case "UpdateStatus"
                    ' UpdateStatus replaces only the Observaciones cell of the given row with
                    ' StrValue.
                    Dim xRow As DataRow = TryCast(e.Response.Obj, DataRow)
                    If xRow Is Nothing Then Return
                    xRow("Observaciones") = e.Response.StrValue
            End Select
        Catch ex As Exception
            ' Any failure while handling a step, such as a missing column or dictionary key, is
            ' reported in a message box and then handling continues.
            MessageBox.Show(String.Format("Error en el proceso: {0}", ex.Message), "CancelaNET", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
#End Region

End Class
