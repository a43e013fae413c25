' Loads cancellation requests for a caller-supplied list of invoice UUIDs into a grid, lets the
' user stamp a reason and extra values onto every row, and hands the table to the cancellation
' business layer for processing. The database fetch and the send both run on threads started
' through one shared callback object. Each step reports back as a response whose StepCustom string
' a single handler dispatches on, switching the wait cursor, the loading splash and the
' bEnableEvents flag on or off. CancellationTable is shared by the fetch, the bulk edit, the send
' and the per-row status updates, and UuidList is iterated as soon as the form loads.
Imports DevExpress.XtraBars
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.DefaultBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.DefaultBooks
Imports LORVAVEX.MINETRA.Satelites.CancelaNET.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.CancelaNET.EntityObjects
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.Facturak.EntityObjects
Imports LORVAVEX.PROCNASA.BackgroundTask
Imports LORVAVEX.PROCNASA.Controls

Public NotInheritable Class CancellationRequestForm
    ''' <summary>
    ''' Shared by every background job on this form; each job reports through FireEvent on it, and
    ''' the one GralCallBack handler is attached during load.
    ''' </summary>
    Private __autoRunCancelacion As CLS_BackgroundCallBack
    Private __loadingSplash As CTRL_LoadingSplash
    ''' <summary>
    ''' Filled only by GridGetDataResponse, which binds this list to the grid instead of
    ''' CancellationTable.
    ''' </summary>
    Private __lstFacturacasCancelacion As List(Of CLS_FacturasCancelacion_Info)
    Private __cancelacionBal As CLS_Cancelacion_BAL

    Private __autoSend As Boolean

    ''' <summary>
    ''' Passed unchanged to ReponderSolicitudesCancelacion when the cancel item is clicked; the form
    ''' itself never reads it otherwise.
    ''' </summary>
    Public Property AutoSend As Boolean
        Get
            Return __autoSend
        End Get
        Set(ByVal value As Boolean)
            __autoSend = value
        End Set
    End Property

    Private __cancellationTable As DataTable
    ''' <summary>
    ''' Schema comes from ConfiguracionTablaComprobantes plus the two columns added in load; the
    ''' same instance becomes the grid's DataSource, so edits to its rows show after a
    ''' RefreshDataSource.
    ''' </summary>
    Public Property CancellationTable As DataTable
        Get
            Return __cancellationTable
        End Get
        Set(ByVal value As DataTable)
            __cancellationTable = value
        End Set
    End Property

    Private __uuidList As List(Of String)

    Public Property UuidList As List(Of String)
        Get
            Return __uuidList
        End Get
        Set(ByVal value As List(Of String))
            __uuidList = value
        End Set
    End Property

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Runs only when bEnableEvents is set. The Finally block restores the flag and cursor once
    ''' RunMethod returns, so any busy state during the fetch comes from the gral.Procesando
    ''' response rather than from this method.
    ''' </summary>
    Private Sub AdministradorCancelaciones_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Try
            If bEnableEvents Then
                bEnableEvents = False
                Cursor = Cursors.WaitCursor
                FormNameBarStaticItem.Caption = Name

                __loadingSplash = New CTRL_LoadingSplash(Me, CTRL_LoadingSplash.eLoadingType.Default, DevExpress.Utils.HorzAlignment.Default)
                __autoRunCancelacion = New CLS_BackgroundCallBack
                AddHandler __autoRunCancelacion.GralCallBack, AddressOf ReciveBackgroundResponseAutoRunCancelacionGetResponse

                __cancelacionBal = New CLS_Cancelacion_BAL
                CancellationTable = __cancelacionBal.ConfiguracionTablaComprobantes()
                ' Added after the schema is built so every row created later has them: SalidaSAT
                ' is written by the search button, MensajeErrorProcess by per-invoice progress
                ' responses.
                CancellationTable.Columns.AddRange({New DataColumn("SalidaSAT"), New DataColumn("MensajeErrorProcess")})

                ' The fetch reads UuidList immediately, so the list has to be assigned before the
                ' form loads or the For Each fails and the error step is reported.
                __autoRunCancelacion.RunMethod(New Threading.Thread(Sub() AutoRunCancelacionGetResponse()))
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("Error al cargar pantalla de administrador de cancelaciones ({0}).", ex.Message), CONST_WARNING_MESSAGE, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            bEnableEvents = True
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Despite the handler name this applies a bulk edit rather than a search; a blank reason
    ''' throws before any row is touched, and the message box shows that text.
    ''' </summary>
    Private Sub __btnBuscar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SearchButton.Click
        Try
            If String.IsNullOrWhiteSpace(NoteBox.Text) Then
                Throw New Exception("El motivo es obligatorio.")
            End If
            ' Writes the same values into every row of the table, not only selected or visible
            ' ones. A blank second field keeps each row's issuer e-mail looked up during load.
            For Each rowItem As DataRow In CancellationTable.Rows
                rowItem("SalidaSAT") = ReferenceEdit.Text
                If Not String.IsNullOrWhiteSpace(ReasonEdit.Text) Then rowItem("Email Emisor") = ReasonEdit.Text
                rowItem("Motivo De Cancelación") = NoteBox.Text
            Next

            ' Inputs are cleared only after all rows were written, so a failed validation leaves
            ' what the user typed in place.
            NoteBox.Text = String.Empty
            ReferenceEdit.Text = String.Empty
            ReasonEdit.Text = String.Empty

            InvoiceGridView.BestFitColumns()
        Catch ex As Exception
            MessageBox.Show(String.Format(ex.Message), CONST_WARNING_MESSAGE, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub ExitItem_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) Handles ExitItem.ItemClick
        Me.Close()
    End Sub

    Private Sub CancelItem_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) Handles CancelItem.ItemClick
        Try
            Dim cs = ReferenceEdit.Text
            Dim xm = NoteBox.Text

            ' Clicks are ignored while a background step holds bEnableEvents false, which prevents
            ' a second send from starting during a fetch or send.
            If bEnableEvents Then
                __autoRunCancelacion.RunMethod(New Threading.Thread(
                                               Sub()
                                                   ' Per-invoice progress arrives as acumuladorIteraciones,
                                                   ' matched to a row by UUID.
                                                   __cancelacionBal.ReponderSolicitudesCancelacion(__autoRunCancelacion, CancellationTable, AutoSend)
                                               End Sub))
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("Error al procesar la búsqueda de datos ({0}).", ex.Message), CONST_WARNING_MESSAGE, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' For each UUID, loads the request, fills in the issuer e-mail and appends a row. E-mails are
    ''' cached per run by issuer RFC, but only when a supplier with a non-blank e-mail is found; for
    ''' example, three UUIDs from one RFC with an e-mail cost one supplier lookup and two cache
    ''' hits, while an RFC with no e-mail is looked up again for each of its UUIDs.
    ''' </summary>
    Private Sub AutoRunCancelacionGetResponse()
        Try
            __autoRunCancelacion.FireEvent(New CLS_BackgroundResponseInfo() With {.StepCustom = "gral.Procesando", .MssgGral = "Espere un momento....", .MssgDet = "Obteniendo solicitudes de cancelación..."})

            With New CLS_FacturasCancelacion_BAL
                Dim prov = New CLS_SupplierBAL
                Dim dictEmailfacturasEmisroRFC = New Dictionary(Of String, String)
                Dim dtsfacturasEmisroRFC As CLS_FacturasCancelacion_Info

                For Each item As String In UuidList
                    dtsfacturasEmisroRFC = New CLS_FacturasCancelacion_Info
                    dtsfacturasEmisroRFC = .GetCancelacionInfo(item)

                    If dictEmailfacturasEmisroRFC.ContainsKey(dtsfacturasEmisroRFC.RFCEmisor) Then
                        dtsfacturasEmisroRFC.EmailEmisor = dictEmailfacturasEmisroRFC(dtsfacturasEmisroRFC.RFCEmisor)
                    Else
                        Dim supplier = prov.GetEntityObjectByRfc(dtsfacturasEmisroRFC.RFCEmisor)
                        If supplier IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(supplier.Email) Then
                            dictEmailfacturasEmisroRFC.Add(dtsfacturasEmisroRFC.RFCEmisor, supplier.Email)
                            dtsfacturasEmisroRFC.EmailEmisor = dictEmailfacturasEmisroRFC(dtsfacturasEmisroRFC.RFCEmisor)
                        End If
                    End If

                    ' Column names must match the schema exactly; assigning to a missing column
                    ' throws, which ends the loop and is reported as grd.CargaInicialGridError.
                    Dim dtrDatosCancelacion = CancellationTable.NewRow
                    dtrDatosCancelacion("Id") = dtsfacturasEmisroRFC.Id
                    dtrDatosCancelacion("RFC Emisor") = dtsfacturasEmisroRFC.RFCEmisor
                    dtrDatosCancelacion("RFC Receptor") = dtsfacturasEmisroRFC.RFCReceptor
                    dtrDatosCancelacion("UUID") = dtsfacturasEmisroRFC.UUID
                    dtrDatosCancelacion("Fecha Solicitudud") = dtsfacturasEmisroRFC.FechaSolicitud
                    dtrDatosCancelacion("Razón Social Emisor") = dtsfacturasEmisroRFC.EmisorRazonSocial
                    dtrDatosCancelacion("Razón Social Receptor") = dtsfacturasEmisroRFC.ReceptorRazonSocial
                    dtrDatosCancelacion("Fecha de Emisión") = dtsfacturasEmisroRFC.FechaEmision
                    dtrDatosCancelacion("Total") = dtsfacturasEmisroRFC.Total
                    dtrDatosCancelacion("Estatus Cancelación Global") = dtsfacturasEmisroRFC.EstatusCancelacion
                    dtrDatosCancelacion("Email Emisor") = dtsfacturasEmisroRFC.EmailEmisor
                    dtrDatosCancelacion("Motivo De Cancelación") = dtsfacturasEmisroRFC.MotivoCancelacion
                    CancellationTable.Rows.Add(dtrDatosCancelacion)
                Next
            End With

            ' The table is bound only after all rows exist, then Ok ends the busy state; Ok
            ' carries no MssgGral here, so no message box appears.
            __autoRunCancelacion.FireEvent(New CLS_BackgroundResponseInfo() With {.StepCustom = "grd.CargaInicialGrid", .Obj = CancellationTable})
            __autoRunCancelacion.FireEvent(New CLS_BackgroundResponseInfo() With {.StepCustom = "Ok"})
        Catch ex As Exception
            __autoRunCancelacion.FireEvent(New CLS_BackgroundResponseInfo() With {.StepCustom = "grd.CargaInicialGridError", .MssgError = String.Format("Error en los datos de prefactura (AutoRunCancelacionGetResponse {0}).", ex.Message)})
        End Try
    End Sub

    Private Sub GridGetDataResponse()
        Try
            __autoRunCancelacion.FireEvent(New CLS_BackgroundResponseInfo() With {.StepCustom = "gral.Procesando", .MssgGral = "Espere un momento....", .MssgDet = "Obteniendo solicitudes de cancelación..."})
            Dim bal = New CLS_Cancelacion_BAL
            __lstFacturacasCancelacion = bal.GetSolicitudes(UuidList)
            ' Binds a list rather than the table, so the UUID lookups in the grdRow.NewValues
            ' branch, which search CancellationTable, would not find these rows.
            __autoRunCancelacion.FireEvent(New CLS_BackgroundResponseInfo() With {.StepCustom = "grd.CargaInicialGrid", .Obj = __lstFacturacasCancelacion})
            __autoRunCancelacion.FireEvent(New CLS_BackgroundResponseInfo() With {.StepCustom = "Ok"})
        Catch ex As Exception
            __autoRunCancelacion.FireEvent(New CLS_BackgroundResponseInfo() With {.StepCustom = "grd.CargaInicialGridError", .MssgError = String.Format("Error en los datos de prefactura (AutoRunCancelacionGetResponse {0}).", ex.Message)})
        End Try
    End Sub

    ''' <summary>
    ''' Single dispatcher for every background step; an unknown StepCustom falls through the Select
    ''' and is ignored.
    ''' </summary>
    Private Sub ReciveBackgroundResponseAutoRunCancelacionGetResponse(ByVal sender As Object, ByVal e As CLS_BackgroundResponse)
        Try
            Dim responseName = e.Response.StepCustom
            Select Case responseName
                ' Error steps end the busy state the same way Ok does, and show MssgError only
                ' when it is not blank.
                Case "grd.CargaInicialGridError", "iniciarSinchronizacionEvent"
                    Cursor = Cursors.Default
                    bEnableEvents = True
                    If __loadingSplash.Visible Then : __loadingSplash.Hide() : End If
                    If Not String.IsNullOrWhiteSpace(e.Response.MssgError) Then
                        MessageBox.Show(e.Response.MssgError, CONST_WARNING_MESSAGE, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                ' Starting a step disables events and the cancel item until a closing step such as
                ' Ok or an error arrives.
                Case "gral.Procesando", "ReponderSolicitudesCancelacion"
                    bEnableEvents = False
                    Cursor = Cursors.WaitCursor
                    __loadingSplash.Show(e.Response.MssgGral, e.Response.MssgDet)
                Case "grd.RefreshOnly"
                    InvoiceGrid.RefreshDataSource()
                Case "grd.CargaInicialGrid"
                    InvoiceGrid.DataSource = e.Response.Obj
                    InvoiceGrid.RefreshDataSource()
                    InvoiceGridView.ExpandAllGroups()
                    InvoiceGridView.BestFitColumns()
                Case "grdRow.NewValues", "acumuladorIteraciones"
                    ' Builds a filter such as UUID='X' from MssgDet; only the first matching row
                    ' is updated, and no match is silently skipped.
                    Dim rows As DataRow() = CancellationTable.Select(String.Format("{0}='{1}'", "UUID", e.Response.MssgDet))
                    If rows IsNot Nothing AndAlso rows.Length > 0 Then
                        rows(0)("MensajeErrorProcess") = e.Response.MssgGral
                        ' Relies on an Estatus column from the configured schema; StrValue carries
                        ' the status and MssgGral the process message for that invoice.
                        rows(0)("Estatus") = e.Response.StrValue
                        InvoiceGrid.RefreshDataSource()
                    End If
                Case "Ok", "iniciarSinchronizacionCompleted"
                    Cursor = Cursors.Default
                    bEnableEvents = True
                    If __loadingSplash.Visible Then : __loadingSplash.Hide() : End If
                    InvoiceGrid.RefreshDataSource()
                    ' Only the send is expected to put a summary in MssgGral; an empty value
                    ' closes the splash without a dialog.
                    If Not String.IsNullOrWhiteSpace(e.Response.MssgGral) Then
                        MessageBox.Show(e.Response.MssgGral, CONST_WARNING_MESSAGE, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Case "Close"
                    ' Lets a background job close the form through the same response channel.
                    Me.Close()
            End Select
        Catch ex As Exception
            MessageBox.Show(String.Format("Error en el proceso de respuesta ({0}).", ex.Message), CONST_WARNING_MESSAGE, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
End Class
