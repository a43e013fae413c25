' Grid form for invoices that sets itself up on first activation: it adds image columns, loads
' permissions and the saved grid layout, and fills the payment-status dropdown from a status
' table, wiring each button to a handler by the status name. The check-mark selection created
' during that setup is shared by the preview and XML handlers. Both need exactly one checked row,
' load the full voucher by number, book and folio/series, and pick a viewer by its version. The
' bEnableEvents flag blocks re-entry into the activation and export handlers and is restored in
' Finally blocks. Closing the form saves the grid layout through the object that restored it.
Imports LORVAVEX.MINETRA.WinForms.Common
Imports LORVAVEX.MINETRA.WinForms.Common.Classes
Imports LORVAVEX.MINETRA.Satelites.Facturak
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors

Partial Public Class InvoiceValidationForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

#Region "VARIABLES  GLOBALES"

#End Region
#Region "Capa de Negocio"
    ''' <summary>
    ''' Plain pass-through to _ViewSeries, with no validation or change notification.
    ''' </summary>
    Public Property ViewSeries As String
        Get
            Return _ViewSeries
        End Get
        Set(ByVal value As String)
            _ViewSeries = value
        End Set
    End Property
#End Region
#Region "Metodos"
    ''' <summary>
    ''' Activated fires each time the form regains focus, so bStart is cleared at once to limit the
    ''' setup to the first activation. bEnableEvents keeps other guarded handlers out while it runs.
    ''' </summary>
    Private Sub xFEC630016_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If bStart Then
            bStart = False
            If bEnableEvents Then
                bEnableEvents = False
                Me.Cursor = Cursors.WaitCursor
                FormNameBarStaticItem.Caption = MyBase.Name
                Try
                    ' The preview and XML handlers count and read checked rows from this selection
                    ' object. It is created before the ErrorBook branch, so it exists on both
                    ' paths.
                    TempGridCheckMarksSelection = New GridCheckMarksSelection(Me.GridViewFacRec)


                    ' When ErrorBook is set, column creation, permissions and the layout restore
                    ' are all skipped, and only the column widths are fitted.
                    If Not ErrorBook Then
                        CreateImageColumn()
                        CreateAttachedDocumentsColumn()
                        CreateImageColumnPagado()
                        CreateImageColumnComplemntos()
                        CreateImageColumnCanceladoSAT()
                        CreateImageColumnGuardata()
                        CreateImageColumnCanceladoGuardata()

                        CreateImagePagoCancelado()

                        LoadUserPermissions()
                        VerifyExtraModulesAndOptionsConfiguration()
                        ' InvoiceFunctions must exist before RestoreDevexpressLayout below, and
                        ' FormClosing reuses it to save the layout.
                        InvoiceFunctions = New eFacturasWinForms.CLS_Invoices
                        OcultarCamposOpacionales()

                        ' Columns are best-fitted before the saved layout is restored, so the
                        ' restored layout is applied on top of the fitted widths.
                        Me.GridViewFacRec.BestFitColumns()
                        InvoiceFunctions.RestoreDevexpressLayout(Me, Me.GridViewFacRec)

                        Dim businesslayer As New CLS_GeneralConfigBAL
                        Dim con_general As CoreFoundation.eBOOK.EntityObjects.Facturak.CLS_GeneralConfigInfo

                        con_general = businesslayer.LoadGeneralConfiguracion()

                        ' The attachment column is shown only when the general configuration
                        ' enables IsDigitalizadorValidaNET. Because this runs after the layout
                        ' restore, it overrides whatever visibility the saved layout held.
                        If Not con_general.IsDigitalizadorValidaNET Then
                            GridViewFacRec.Columns("HASATTACHMENT").Visible = False
                        Else
                            GridViewFacRec.Columns("HASATTACHMENT").Visible = True
                        End If

                    Else
                        Me.GridViewFacRec.BestFitColumns()
                    End If
                    ' The status table is loaded whether or not ErrorBook is set. A Nothing table
                    ' raises an exception, which the Catch turns into a message box, and the
                    ' dropdown stays empty.
                    Dim CLS_Estatus As New ClS_EstatusPagadoBAL
                    dtEstados = CLS_Estatus.GetEstadosPagado


                    If Not dtEstados Is Nothing Then
                        For Each rowEstadoPagado As DataRow In dtEstados.Rows
                            ' Each status row becomes one bar button captioned with its Nombre,
                            ' with the row's num_doc as its Id. Three exact, case-sensitive names
                            ' get a fixed glyph and their own handler; any other name goes to
                            ' ButtonTEMP_ItemClick with no glyph. For example, a row named Estatus
                            ' Pagado gets image 5 and IsPaidBarButtonItem_ItemClick.
                            ButtonTEMP = New DevExpress.XtraBars.BarButtonItem(ribbonControl.Manager, rowEstadoPagado("Nombre").ToString)
                            If rowEstadoPagado("Nombre").ToString = "Estatus Programado" Then
                                ButtonTEMP.Glyph = GeneralSmallImageCollection.Images(6)
                                ButtonTEMP.Id = rowEstadoPagado("num_doc")
                                AddHandler ButtonTEMP.ItemClick, AddressOf IsProgramadoBarButtonItem_ItemClick
                            ElseIf rowEstadoPagado("Nombre").ToString = "Estatus Pagado" Then
                                ButtonTEMP.Glyph = GeneralSmallImageCollection.Images(5)
                                ButtonTEMP.Id = rowEstadoPagado("num_doc")
                                AddHandler ButtonTEMP.ItemClick, AddressOf IsPaidBarButtonItem_ItemClick
                            ElseIf rowEstadoPagado("Nombre").ToString = "Remover Estatus" Then
                                ButtonTEMP.Glyph = GeneralSmallImageCollection.Images(7)
                                ButtonTEMP.Id = rowEstadoPagado("num_doc")
                                AddHandler ButtonTEMP.ItemClick, AddressOf IsCancelEstatusPaid_ItemClick
                            Else

                                ButtonTEMP.Id = rowEstadoPagado("num_doc")
                                AddHandler ButtonTEMP.ItemClick, AddressOf ButtonTEMP_ItemClick
                            End If
                            sbiPagado.AddItem(ButtonTEMP)
                        Next
                    Else
                        Throw New Exception("Lista de estatus de pago Vacio, verifique el book de Estatus Pagado")

                    End If
                Catch ex As Exception
                    MessageBox.Show(String.Format("xFEC630010_Activated: {0}", ex.Message))
                Finally
                    ' Finally clears the status message, re-enables events and restores the cursor
                    ' even when setup throws, so later guarded handlers are not locked out.
                    Me.SetProgramMessage("")
                    bEnableEvents = True
                    Me.Cursor = Cursors.Default
                End Try
            End If
        End If
    End Sub

    Private Sub xFEC630016_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The layout is saved only when the grid holds more than one column, so a grid with zero
        ' or one column leaves the stored layout as it was.
        If Me.GridViewFacRec.Columns.Count > 1 Then
            InvoiceFunctions.SaveDevexpressLayout(Me, Me.GridViewFacRec)
        End If
    End Sub

    Private Sub ExportBarButtonItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles ExportBarButtonItem.ItemClick
        ' This is the same guard as activation: a click during another guarded operation is
        ' ignored without any message.
        If bEnableEvents Then
            bEnableEvents = False
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            Try
                Me.SetProgramMessage("Exportando a Excel. Espere un momento por favor...")
                ' The export works from GridControl3, the grid control itself, rather than from a
                ' data query.
                CLS_Excel.ExportAndOpenExcelFile(Me.GridControl3)

            Catch ex As Exception
                MessageBox.Show(String.Format("ExportExcelBarLargeButtonItem_ItemClick: {0}", ex.Message))
            Finally
                Me.SetProgramMessage("")
                bEnableEvents = True
                Me.Cursor = System.Windows.Forms.Cursors.Default
            End Try
        End If
    End Sub

    Private Sub PreviewBarButtonItem_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles PreviewBarButtonItem.ItemClick


        Try
            ' Exactly one checked row is required. Zero shows a message and returns; more than one
            ' clears every check mark and returns. After these checks, the SelectedCount > 0 test
            ' below always passes.
            If Me.TempGridCheckMarksSelection.SelectedCount = 0 Then
                MessageBox.Show("No se ha seleccionado ninguna Factura para Visualizar.")
                Exit Sub
            End If

            If Me.TempGridCheckMarksSelection.SelectedCount > 1 Then
                MessageBox.Show(String.Format("Se ha seleccionado más de una Factura para visualizar,{0}Debe seleccionar únicamente una factura a visualizar.{0}No se realizará ninguna acción.", vbCrLf), "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.TempGridCheckMarksSelection.ClearSelection()
                Exit Sub
            End If

            If Me.TempGridCheckMarksSelection.SelectedCount > 0 Then

                ' NUM_DOC and FOLIOSERIES come from the checked row. The book id is looked up by
                ' the fixed book name eFact_ReceivedCFD rather than read from the row.
                Dim numdoc As Integer = TryCast(Me.TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("NUM_DOC")
                Dim bookId As Integer = New CLS_Book().GetId("eFact_ReceivedCFD")
                Dim sSerieFolio As String = TryCast(Me.TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("FOLIOSERIES").ToString
                Dim com_BAL As New CLS_ComprobanteBAL
                Dim com_Info As New CLS_ComprobanteInfo
                Dim PDF_Description As String
                com_Info.Id = numdoc
                com_Info.ComprobanteBookId = bookId
                com_Info.FolioSeries = sSerieFolio

                ' GetComprobante returns the filled voucher, which replaces the search object. A
                ' Nothing result reaches the exception branch below.
                com_Info = com_BAL.GetComprobante(com_Info)

                ' For non-CBB vouchers, FolioSeries is overwritten with Recibidas before
                ' previewing. The PDF file name stored on the voucher's operation then decides the
                ' viewer: a blank name opens the preview selector, and otherwise the stored PDF is
                ' shown.
                If com_Info IsNot Nothing AndAlso com_Info.Version <> "CBB" Then
                    com_Info.FolioSeries = "Recibidas"
                    PDF_Description = New CLS_FileFieldAttachmentBAL().GetFileName(com_Info.OperationBookId, "E", com_Info.OperationId, "PDFFile")
                    If PDF_Description.Trim = "" Then

                        CLS_FacturaPreview.ShowPreviewSelector(com_Info, 0)
                    Else
                        CLS_FacturaPreview.ShowPreviewPDF(com_Info, False)
                    End If
                ElseIf com_Info IsNot Nothing Then
                    ' A voucher whose Version is CBB gets its own preview.
                    CLS_FacturaPreview.ShowPreviewCBB(com_Info)
                Else
                    Throw New Exception("No se encontró el comprobante seleccionado.")
                End If

            End If
        Catch ex As Exception
            ' Any failure, including a voucher that was not found, is shown to the user and the
            ' check marks are cleared so the row can be reselected.
            MessageBox.Show(String.Format("{0}", ex.Message))
            Me.TempGridCheckMarksSelection.ClearSelection()
        End Try
    End Sub

    Private Sub ViewXMLBarButtonItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles ViewXMLBarButtonItem.ItemClick

        Try

            If TempGridCheckMarksSelection.SelectedCount = 0 Then
                MessageBox.Show("No se ha seleccionado ninguna Factura para Visualizar.")
                Exit Sub
            End If

            ' These are the same one-row rules as the preview: more than one checked row clears
            ' the selection and does nothing else.
            If TempGridCheckMarksSelection.SelectedCount > 1 Then
                MessageBox.Show(String.Format("Se ha seleccionado más de una Factura para visualizar,{0}Debe seleccionar únicamente una factura a visualizar.{0}No se realizará ninguna acción.", vbCrLf), "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                TempGridCheckMarksSelection.ClearSelection()
                Exit Sub
            End If

            If TempGridCheckMarksSelection.SelectedCount > 0 Then

                Dim numdoc As Integer = TryCast(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("num_doc")
                ' Here the book id is read from the row's BookId column, so each voucher is looked
                ' up in the book its row reports.
                Dim bookId As Integer = TryCast(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("BookId")
                Dim sSerieFolio As String = TryCast(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("FolioSeries").ToString

                Dim com_BAL As New CLS_ComprobanteBAL
                Dim com_Info As New CLS_ComprobanteInfo
                com_Info.Id = numdoc
                com_Info.ComprobanteBookId = bookId
                com_Info.FolioSeries = sSerieFolio

                com_Info = com_BAL.GetComprobante(com_Info)

                ' Non-CBB vouchers open the xFEC750010 dialog modally with this form as owner. CBB
                ' vouchers only get an information message.
                If com_Info.Version <> "CBB" Then
                    Dim fxml As New eFacturasWinForms.xFEC750010(com_Info)
                    fxml.ShowDialog(Me)
                Else
                    MessageBox.Show(
                        "El Documento seleccionado pertenece al esquema CBB.",
                        "Presione el botón para continuar",
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Information)
                End If

            End If


        Catch ex As Exception
            MessageBox.Show(String.Format("{0}", ex.Message))
            ' On any error, the check marks are cleared, just as in the preview handler.
            TempGridCheckMarksSelection.ClearSelection()
        End Try
    End Sub
#End Region

End Class
