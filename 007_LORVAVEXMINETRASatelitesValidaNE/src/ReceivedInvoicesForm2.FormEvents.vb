' Handles the runtime events of a ribbon form that lists received invoices. On first activation it
' sets up check-mark selection on GridView1, loads permissions and fills the user filter lookup.
' The bar buttons then export the grid, preview an invoice, show its XML, cancel it, import CFDIs
' or print-preview the focused row. Several handlers use the shared bEnableEvents flag as a
' reentrancy guard, clearing it while they work and restoring it in Finally along with the cursor
' and the status text. The single-invoice actions read num_doc, BookId and FolioSeries from the
' one checked row, load the full record through CLS_ComprobanteBAL.GetComprobante and branch on
' its Version; cancel and import end by clicking the search button so the grid reloads through
' busqueda.
Imports LORVAVEX.MINETRA.WinForms.Common
Imports LORVAVEX.MINETRA.CoreFoundation
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer
Imports LORVAVEX.MINETRA.EFacturas.Win.Generales
Imports LORVAVEX.MINETRA.Satelites.Facturak
Imports LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms
Imports LORVAVEX.MINETRA.Satelites.Facturak.Business
Imports DevExpress.XtraEditors
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.Facturak
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer


Partial Public Class ReceivedInvoicesForm2
    Inherits MINETRA.WinForms.eBookGeneralRibbonForm

    ''' <summary>
    ''' Handed to Interface2Guardata.StartCancelacion when a cancellation is forwarded in
    ''' CancelBarButtonItem_ItemClick.
    ''' </summary>
    Private WithEvents SplashScreenManager1 As DevExpress.XtraSplashScreen.SplashScreenManager


#Region " Eventos en Tiempo de Ejecucion "

    ''' <summary>
    ''' Activated fires every time the form regains focus, so bStart limits the setup to the first
    ''' activation, and bEnableEvents is cleared meanwhile so guarded handlers ignore clicks until
    ''' Finally restores it.
    ''' </summary>
    Private Sub ReceivedInvoicesForm2_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        If bStart Then
            bStart = False
            If bEnableEvents Then
                bEnableEvents = False
                Me.Cursor = Cursors.WaitCursor
                FormNameBarStaticItem.Caption = Me.Name
                Try
                    ' Every button handler that reads SelectedCount or GetSelectedRow depends on
                    ' this object, so they only work once this first activation has run.
                    TempGridCheckMarksSelection = New GridCheckMarksSelection(GridView1)
                    LoadUserPermissions()
                    VerifyExtraModulesAndOptionsConfiguration()

                    GridView1.BestFitColumns()

                    Dim dt As DataTable = LORVAVEX.PROCNASA.Classes.CLS_USUARIO.GetAllUsuario_()
                    Dim dr As DataRow
                    Dim dt_Usr As New DataTable
                    dt_Usr.Columns.Add("LOGIN", GetType(System.String))
                    dt_Usr.Columns.Add("ID", GetType(System.Int32))

                    dr = dt_Usr.NewRow
                    dr(0) = "Todos"
                    dr(1) = 0
                    dt_Usr.Rows.Add(dr)

                    For Each r As DataRow In dt.Rows
                        dr = dt_Usr.NewRow
                        dr(0) = r("LOGIN").ToString()
                        ' The ID is written as a string into an Int32 column, so the DataTable
                        ' converts it on assignment; a non-numeric ID would throw and end up in
                        ' the Catch below.
                        dr(1) = r("ID").ToString()
                        dt_Usr.Rows.Add(dr)
                    Next

                    UsrTextEdit.Properties.DataSource = dt_Usr
                    UsrTextEdit.Properties.DisplayMember = "LOGIN"
                    UsrTextEdit.Properties.ValueMember = "ID"
                    ' The lookup starts on the logged-in user's ID, which must match one of the ID
                    ' values loaded above to show a login.
                    UsrTextEdit.EditValue = PROCNASA.GLOBAL.gUsuario.ID
                    ' YearBarEditItem gets day 1 of the current month, while MonthBarEditItem gets
                    ' the current date and time.
                    YearBarEditItem.DateTime = New Date(Date.Now.Year, Date.Now.Month, 1)
                    MonthBarEditItem.DateTime = Date.Now
                Catch ex As Exception
                    MessageBox.Show(String.Format("xFEC630013_Activated: {0}", ex.Message))
                Finally
                    ' Runs even when setup fails, so the status text, the event guard and the
                    ' cursor are never left in their busy state.
                    SetProgramMessage()
                    bEnableEvents = True
                    Me.Cursor = Cursors.Default
                End Try
            End If
        End If
    End Sub

    Private Sub ReceivedInvoicesForm2_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub ExportBarButtonItem_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles ExportBarButtonItem.ItemClick
        If bEnableEvents Then
            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Try
                SetProgramMessage("Exportando a Excel. Espere un momento por favor...")
                ' Exports what GridControl1 currently shows and opens the resulting Excel file.
                WinForms.Common.Classes.CLS_Excel.ExportAndOpenExcelFile(GridControl1)
            Catch ex As Exception
                MessageBox.Show(String.Format("ExportExcelBarLargeButtonItem_ItemClick: {0}", ex.Message))
            Finally
                SetProgramMessage()
                bEnableEvents = True
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Runs without the bEnableEvents guard. Exactly one checked row is required; with more than
    ''' one, every check is cleared so the user has to pick again.
    ''' </summary>
    Private Sub PreviewBarButtonItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles PreviewBarButtonItem.ItemClick

        Try
            If (TempGridCheckMarksSelection.SelectedCount = 0) Then
                MessageBox.Show("No se ha seleccionado ninguna Factura para Visualizar.")
                Return
            End If

            If TempGridCheckMarksSelection.SelectedCount > 1 Then
                MessageBox.Show(String.Format("Se ha seleccionado más de una Factura para visualizar," &
                                "{0}Debe seleccionar únicamente una factura a visualizar.{0}" &
                                "No se realizará ninguna acción.", ControlChars.NewLine), "Aviso",
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                'Se Liberan los Objetos seleccionados en caso de haberlos
                TempGridCheckMarksSelection.ClearSelection()
                Return
            End If

            ' The two Returns above leave SelectedCount at exactly 1 here, so GetSelectedRow(0) is
            ' the only checked row.
            If TempGridCheckMarksSelection.SelectedCount > 0 Then
                Dim num_doc As Integer = CInt(TryCast(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("num_doc"))
                ' The book id comes from the book named "eFact_ReceivedCFD" rather than from the
                ' row's BookId column, which the XML and cancel handlers use.
                Dim BookID As Integer = (New CLS_Book()).GetId("eFact_ReceivedCFD")
                Dim Serie As String = (TryCast(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("FolioSeries")).ToString()
                Dim Comprobante As CLS_ComprobanteInfo
                Dim m As New Satelites.Facturak.BusinessLayer.CLS_ComprobanteBAL
                Comprobante = New CLS_ComprobanteInfo
                Comprobante.Id = num_doc
                Comprobante.ComprobanteBookId = BookID
                Comprobante.FolioSeries = Serie
                ' GetComprobante returns the loaded record in place of the request object; Nothing
                ' means no match for this Id, book and series.
                Comprobante = m.GetComprobante(Comprobante)
                If Comprobante Is Nothing Then
                    MessageBox.Show("No se encontró la Factura seleccionada.", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf Comprobante.Version <> "CBB" Then
                    Comprobante.FolioSeries = ("Recibidas")
                    ' An empty stored PDFFile name for the record's operation leads to a rendered
                    ' PNG preview; any name found opens the stored PDF instead.
                    Dim fileName As String = (New CLS_FileFieldAttachmentBAL()).GetFileName(Comprobante.OperationBookId, "E", Comprobante.OperationId, "PDFFile").Trim()
                    If fileName = "" Then
                        Satelites.Facturak.eFacturasWinForms.CLS_FacturaPreview.ShowPreviewSelector(Comprobante, PrintableFile.PNG)
                    Else
                        Satelites.Facturak.eFacturasWinForms.CLS_FacturaPreview.ShowPreviewPDF(Comprobante, False)
                    End If
                Else
                    ' Records whose Version is "CBB" go to their own preview.
                    Satelites.Facturak.eFacturasWinForms.CLS_FacturaPreview.ShowPreviewCBB(Comprobante)
                End If
            End If

        Catch ex As Exception
            ' Any failure also clears the checks, so the next action starts from an empty
            ' selection.
            MessageBox.Show(String.Format("{0}", ex.Message))
            TempGridCheckMarksSelection.ClearSelection()
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same single-selection rules as the preview, but builds the request from the
    ''' row's own BookId.
    ''' </summary>
    Private Sub ViewXMLBarButtonItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles ViewXMLBarButtonItem.ItemClick

        Try
            If (TempGridCheckMarksSelection.SelectedCount = 0) Then
                MessageBox.Show("No se ha seleccionado ninguna Factura para Visualizar.")
                Return
            End If

            If TempGridCheckMarksSelection.SelectedCount > 1 Then
                MessageBox.Show(String.Format("Se ha seleccionado más de una Factura para visualizar," &
                                "{0}Debe seleccionar únicamente una factura a visualizar.{0}" &
                                "No se realizará ninguna acción.", ControlChars.NewLine), "Aviso",
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                'Se Liberan los Objetos seleccionados en caso de haberlos
                TempGridCheckMarksSelection.ClearSelection()
                Return
            End If

            If TempGridCheckMarksSelection.SelectedCount > 0 Then
                'Preparar informacion para desplegar XML
                Dim comprobanteId As Integer = CInt(TryCast(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("num_doc"))
                Dim comprobanteBookId As Integer = CInt(TryCast(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("BookId"))
                Dim comprobanteSerie As String = (TryCast(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("FolioSeries")).ToString()
                Dim Comprobante As CLS_ComprobanteInfo
                Dim m As New Satelites.Facturak.BusinessLayer.CLS_ComprobanteBAL
                Comprobante = New CLS_ComprobanteInfo
                Comprobante.Id = comprobanteId
                Comprobante.ComprobanteBookId = comprobanteBookId
                Comprobante.FolioSeries = comprobanteSerie
                Comprobante = m.GetComprobante(Comprobante)

                ' Non-CBB records open in the xFEC750010 modal dialog, which the Using block
                ' disposes after it closes; CBB records only get a notice.
                If Comprobante.Version <> "CBB" Then
                    Using xfec750010frm = New xFEC750010(Comprobante)
                        xfec750010frm.ShowDialog(Me)
                    End Using
                Else
                    MessageBox.Show("El Documento seleccionado pertenece al esquema CBB.", "Presione el botón para continuar", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}", ex.Message))
            TempGridCheckMarksSelection.ClearSelection()
        End Try
    End Sub

    ''' <summary>
    ''' Every path, including the early Returns inside Try, goes through Finally, which clears the
    ''' checks, sets bEnableEvents to True and re-runs the search.
    ''' </summary>
    Private Sub CancelBarButtonItem_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles CancelBarButtonItem.ItemClick
        Dim result As Boolean = False
        Try
            Me.Cursor = Cursors.Default
            Dim m As New Satelites.Facturak.BusinessLayer.CLS_ComprobanteBAL

            If TempGridCheckMarksSelection.SelectedCount = 0 Then
                MessageBox.Show("No se ha seleccionado ninguna Factura para Cancelar.", "Aviso")
                Return
            End If
            If TempGridCheckMarksSelection.SelectedCount > 1 Then
                MessageBox.Show(String.Format("Se ha seleccionado más de una Factura a Cancelar," &
                                "{0}solo se puede Cancelar de una por una.{0}" &
                                "No se realizará ninguna acción.", ControlChars.NewLine), "Aviso",
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                'Se Liberan los Objetos seleccionados en caso de haberlos
                TempGridCheckMarksSelection.ClearSelection()
                Return
            End If

            ' The checks above leave exactly one checked row, so index 0 is that row.
            Dim comprobanteId As Integer = CInt(TryCast(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("num_doc"))
            Dim comprobanteBookId As Integer = CInt(TryCast(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("BookId"))
            Dim comprobanteSerie As String = (TryCast(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("FolioSeries")).ToString()
            Dim Comprobante As CLS_ComprobanteInfo

            Comprobante = New CLS_ComprobanteInfo
            Comprobante.Id = comprobanteId
            Comprobante.ComprobanteBookId = comprobanteBookId
            ' Unlike the preview and XML handlers, FolioSeries is not set on the request, so the
            ' lookup uses only Id and ComprobanteBookId.
            Comprobante = m.GetComprobante(Comprobante)

            ' Answering No skips the cancellation but still reaches the Guardata forwarding step
            ' below.
            If MessageBox.Show(String.Format("¿Desea Cancelar la Factura, Serie: " & Comprobante.FolioSeries & " Folio: " & Comprobante.FolioNumber & " ?", TempGridCheckMarksSelection.SelectedCount), "Seleccione una opción", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                ' An already cancelled record only gets a notice, so result stays False and no
                ' success message appears.
                If Comprobante.IsCancelled = True Then
                    MessageBox.Show("El Comprobante, Serie: " & Comprobante.FolioSeries & " Folio: " & Comprobante.FolioNumber & " ya está Cancelado.", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else

                    Dim Motivo As String
                    Dim FolioUsuario As String
                    Dim EsCancelable As CLS_ComprobanteInfo.eEsCancelable
                    ' Asks for the CFDI status by issuer RFC, receiver RFC, total and UUID and
                    ' maps its EsCancelable value to the enum; CancelablePorSustitucion then
                    ' limits the reason dialog to cancellation by substitution.
                    EsCancelable = CLS_CancelacionCFDI.GetEnumEsCancelable(
                        CLS_ComprobanteBAL.GetCfdiStatus(CStr(Comprobante.EmisorRFC), Comprobante.ReceptorRfc, Convert.ToDouble(Comprobante.Total), Comprobante.UUID).EsCancelable
                        )


                    Using xFec = New Satelites.Facturak.eFacturasWinForms.Forms.xFEC830010
                        xFec.OnlyBySustitution = (EsCancelable = CLS_ComprobanteInfo.eEsCancelable.CancelablePorSustitucion)

                        ' Closing the reason dialog without OK aborts the cancellation; Finally
                        ' still clears the checks and refreshes the grid.
                        If xFec.ShowDialog() <> DialogResult.OK Then
                            MessageBox.Show("Proceso de cancelación de comprobante cancelado por el usuario" _
                                                       , "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Return
                        End If
                        ' The reason and the replacing UUID are read before the Using block
                        ' disposes the dialog.
                        Motivo = xFec.MotivoCancelacion
                        FolioUsuario = xFec.UUID
                    End Using

                    ' A positive return counts as success, and the grid row is marked IsCancelled
                    ' = 1 at once, before the refresh in Finally reloads it.
                    If m.CancelaComprobante(Comprobante, Motivo, FolioUsuario, False) > 0 Then
                        TryCast(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("IsCancelled") = 1
                        result = True
                    End If
                End If
                If result Then
                    MessageBox.Show("Comprobante Cancelado correctamente", "Presione el boton para continuar", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
            ' Forwarding runs only when m.CanceloDocumento is true, a general configuration
            ' exists, its Guardata project id is positive and automatic sending is enabled.
            Dim generalConfigurationInfo As CLS_GeneralConfigInfo = New Satelites.Facturak.BusinessLayer.CLS_GeneralConfigBAL().LoadGeneralConfiguracion()
            If CBool(m.CanceloDocumento) AndAlso generalConfigurationInfo IsNot Nothing AndAlso generalConfigurationInfo.IdGuardataProject > 0 AndAlso generalConfigurationInfo.IsAutomaticSending2Guardata Then
                Dim licenseService = New CLS_LicenseServiceProxy()
                ' The license service is activated before the project is fetched, and the
                ' project's server, user, password and database build the connection string used
                ' for the remote calls below.
                licenseService.LicenseServiceActive()
                Dim prj_guardata = licenseService.GetProject(generalConfigurationInfo.IdGuardataProject)
                Dim v_ebookConnectionString As String = PROCNASA.DataAccess.SqlHelper.BuildSQLConnectionString(
                prj_guardata.EbookServer,
                prj_guardata.EbookUser,
                prj_guardata.EbookPassword,
                prj_guardata.EbookDatabase
                )

                Dim Interface2GuardataCore As New Satelites.Facturak.Business.CLS_IoXMLBAL.CLS_Interface2GuardataCore()
                Dim Interface2Guardata As New CLS_Interface2Guardata()

                Dim contador As Integer = 0
                Dim no_seleccion As Object = 0

                ' Loops over the checked rows; rows with a blank UUID are skipped and counted in
                ' no_seleccion.
                For i As Integer = 0 To TempGridCheckMarksSelection.SelectedCount - 1
                    Dim xml = TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("UUID").ToString()
                    If Not String.IsNullOrEmpty(xml.Trim()) Then
                        Try
                            ' StartCancelacion returns a Hashtable of messages; then the master
                            ' record found by UUID, when it has a positive ID, is saved as invalid
                            ' and cancelled, and a "Canceladas" log entry is pushed under its
                            ' series and folio.
                            Dim col_Ret As Hashtable = Interface2Guardata.StartCancelacion(CStr(TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("UUID")), v_ebookConnectionString, SplashScreenManager1, "Proveedores", contador)
                            Dim _gMaestraBAL As New Satelites.Facturak.Business.CLS_gMaestraBAL
                            Dim Comp As New Satelites.Facturak.Entity.CLS_gMaestraInfo
                            Comp = _gMaestraBAL.GetEntityObjectsByUUID(CStr(TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("UUID")), v_ebookConnectionString)
                            If Not Comp Is Nothing AndAlso Comp.ID > 0 Then
                                Comp.IsValid = False
                                Comp.Cancelado = True
                                Comp.Informacion = "Cancelado"
                                _gMaestraBAL.Save(Comp, Nothing, Nothing, v_ebookConnectionString)
                                Satelites.Facturak.Business.CLS_BitacoraBAL.PushBitacora("Canceladas", $"{Comp.Serie}{Comp.Folio}.xml", "", 0, "Cancelada OK", Comp.Origen, "")
                            End If

                            ' Any entry in col_Ret is rethrown as an exception carrying its
                            ' message, which the inner Catch shows, so IsInGuardata is not set for
                            ' that row.
                            If Not col_Ret Is Nothing AndAlso col_Ret.Keys.Count > 0 Then
                                For Each item As String In col_Ret.Keys
                                    Throw New System.Exception(CStr(col_Ret(item)))
                                Next
                                Continue For
                            End If
                            ' Marks the row as sent, and DoEvents lets the form repaint between
                            ' rows.
                            TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("IsInGuardata") = 1
                            Application.DoEvents()
                        Catch ex As Exception
                            ' A failure on one row is only shown, so the loop goes on with the
                            ' next row.
                            MessageBox.Show(ex.Message, "Informacion", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End Try
                    Else
                        no_seleccion += 1
                    End If
                Next

            End If

        Catch ex As Exception
            ' Errors outside the per-row loop, such as a failed record lookup or license call, end
            ' the whole operation here before Finally runs.
            MessageBox.Show(ex.Message & "")
        Finally
            'Se Liberan los Objetos seleccionados en caso de haberlos
            TempGridCheckMarksSelection.ClearSelection()
            SetProgramMessage()
            bEnableEvents = True
            Me.Cursor = Cursors.Default
            'Actualizar Grid
            SearchBarButtonItem.PerformClick()
        End Try
    End Sub

    ''' <summary>
    ''' Opens the xFEC610014 import dialog fixed to incoming CFDIs, with its direction combo
    ''' read-only; the grid is searched again after the dialog closes, whatever the outcome.
    ''' </summary>
    Private Sub ImportCFDBarButtonItem_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles ImportCFDBarButtonItem.ItemClick
        If bEnableEvents Then
            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor

            Try
                Using ImportCFDI _
                          = New Satelites.Facturak.eFacturasWinForms.xFEC610014
                    ImportCFDI.CFDDirection = CLS_ComprobanteInfo.eCFDDirection.eIn
                    With ImportCFDI
                        .ImportDirectionComboBoxEdit.Properties.ReadOnly = True
                        .ShowDialog()
                        SearchBarButtonItem.PerformClick()
                    End With
                End Using
            Catch ex As Exception
                MessageBox.Show(String.Format("ExportExcelBarLargeButtonItem_ItemClick: {0}", ex.Message))
            Finally
                SetProgramMessage()
                bEnableEvents = True
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Works on the focused grid row instead of the check marks, so it needs no selection.
    ''' </summary>
    Private Sub PreviewPrintBarButtonItem_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles PreviewPrintBarButtonItem.ItemClick
        If bEnableEvents Then
            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Try
                If GridView1.RowCount > 0 AndAlso GridView1.GetFocusedRow() IsNot Nothing Then
                    Dim comprobanteId As Integer = CInt(TryCast(GridView1.GetFocusedRow(), DataRowView)("num_doc"))
                    Dim comprobanteBookId As Integer = CInt(TryCast(GridView1.GetFocusedRow(), DataRowView)("BookId"))
                    Dim comprobanteSerie As String = "Recibidas"

                    Dim _Facturas = New Satelites.Facturak.BusinessLayer.CLS_ComprobanteBAL
                    Dim Comprobante = New CLS_ComprobanteInfo
                    Comprobante.Id = comprobanteId
                    Comprobante.ComprobanteBookId = comprobanteBookId
                    Comprobante = _Facturas.GetComprobante(Comprobante)
                    ' FolioSeries is set after the load, so the lookup itself uses only Id and
                    ' ComprobanteBookId and the preview always receives "Recibidas".
                    Comprobante.FolioSeries = comprobanteSerie

                    Satelites.Facturak.eFacturasWinForms.CLS_FacturaPreview.ShowPreviewSelector(Comprobante, PrintableFile.PNG)
                End If
            Catch ex As Exception
                MessageBox.Show(String.Format("PrintPreviewBarLargeButtonItem_ItemClick: {0}", ex.Message))
            Finally
                SetProgramMessage()
                bEnableEvents = True
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

#End Region

#Region " Metodos "

    ''' <summary>
    ''' Also called through SearchBarButtonItem.PerformClick by the cancel and import handlers; it
    ''' does not check bEnableEvents, so the refresh still runs while they hold the guard.
    ''' </summary>
    Private Sub SearchSimpleButton_Click(sender As Object, e As EventArgs) Handles SearchBarButtonItem.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            busqueda()
        Catch ex As Exception
            MessageBox.Show("SearchSimpleButton_Click:" + ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region
End Class
