' Handles the first-activation setup, closing and ribbon button actions of a grid of received
' invoices. On its first activation the form builds the checkbox multi-select helper, adds extra
' columns, loads permissions, sets year and month defaults, and then restores the saved grid
' layout. Closing the form saves that layout back. The preview and XML buttons need exactly one
' checked row; they read num_doc and FolioSeries from it to load the full invoice record through
' CLS_ComprobanteBAL. The shared flags bStart and bEnableEvents keep the setup to a single run and
' block re-entry while an operation is in progress.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Xml
Imports DevExpress.XtraEditors
Imports DevExpress.XtraLayout.Utils
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.Facturak
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms
Imports LORVAVEX.MINETRA.WinForms.Common
Imports LORVAVEX.EVRERA

Partial Public Class ReceivedInvoicesForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

#Region "Controls"

    Private WithEvents SplashScreenManager1 As DevExpress.XtraSplashScreen.SplashScreenManager

#End Region

#Region "Properties"

    Public Property ViewSeries As String

#End Region

#Region "Form Events"

    ''' <summary>
    '''     Form Activated event
    ''' </summary>
    ''' <remarks>Only update this event if the form requires special code when activated</remarks>
    Private Sub xFEC630011_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        ' bStart is cleared before any other step, so later activations return here and the setup
        ' below never runs again.
        If Not bStart Then Return
        bStart = False

        If Not bEnableEvents Then Return
        ' While bEnableEvents is False, the export handler returns at once; the Finally block sets
        ' it back to True.
        bEnableEvents = False

        Me.Cursor = Cursors.WaitCursor
        FormNameBarStaticItem.Caption = Me.Name

        Try
            ' Creates a new instance of the grid multi select checkbox
            TempGridCheckMarksSelection = New MINETRA.WinForms.Common.GridCheckMarksSelection(Me.GridView1)

            CreateImageColumn()
            CreateAttachedDocumentsColumn()

            LoadUserPermissions()

            VerifyExtraModulesAndOptionsConfiguration()

            ' MonthName with False gives the full month name in the current culture, so month 3
            ' shows the full name of March rather than an abbreviation.
            YearBarEditItem.EditValue = Now.Year
            MonthBarEditItem.EditValue = MonthName(Now.Month, False)

            InvoiceFunctions = New eFacturasWinForms.CLS_Invoices
            ' The layout is restored only after the image and attached-documents columns have been
            ' created.
            InvoiceFunctions.RestoreDevexpressLayout(Me, GridView1)

            Me.GridView1.BestFitColumns()

        Catch ex As Exception
            MessageBox.Show(String.Format("xFEC630010_Activated: {0}", ex.Message))
        Finally
            ' The Finally block runs on success and on error, so the status text, event flag and
            ' cursor are always reset.
            SetProgramMessage("")
            bEnableEvents = True
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub xFEC630011_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' InvoiceFunctions is still Nothing if the form closes before activation reached its
        ' creation, and then no layout is saved.
        If InvoiceFunctions IsNot Nothing Then
            InvoiceFunctions.SaveDevexpressLayout(Me, GridView1)
        End If
    End Sub

    Private Sub ExportBarButtonItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles ExportBarButtonItem.ItemClick

        If Not bEnableEvents Then Return
        bEnableEvents = False
        Me.Cursor = Cursors.WaitCursor

        Try
            ' The status text stays visible while the grid is exported and opened in Excel, and
            ' Finally clears it.
            SetProgramMessage("Exportando a Excel. Espere un momento por favor...")
            Classes.CLS_Excel.ExportAndOpenExcelFile(Me.GridControl1)

        Catch ex As Exception
            MessageBox.Show(String.Format("ExportExcelBarLargeButtonItem_ItemClick: {0}", ex.Message))
        Finally
            SetProgramMessage("")
            bEnableEvents = True
            Me.Cursor = Cursors.Default
        End Try

    End Sub


    Private Sub PreviewBarButtonItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles PreviewBarButtonItem.ItemClick
        Try
            ' Zero checked rows stops here; more than one stops below and also clears every
            ' checkmark.
            If Me.TempGridCheckMarksSelection.SelectedCount = 0 Then
                MessageBox.Show("No se ha seleccionado ninguna Factura para Visualizar.")
                Exit Sub
            End If

            If Me.TempGridCheckMarksSelection.SelectedCount > 1 Then
                MessageBox.Show(String.Format("Se ha seleccionado más de una Factura para visualizar,{0}Debe seleccionar únicamente una factura a visualizar.{0}No se realizará ninguna acción.", vbNewLine), "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.TempGridCheckMarksSelection.ClearSelection()
                Exit Sub
            End If

            If Me.TempGridCheckMarksSelection.SelectedCount > 0 Then
                ' The count is exactly one at this point, so index 0 is the only checked row; a
                ' num_doc that cannot be cast to Integer goes to the Catch block.
                Dim ComprobanteId As Integer = CType(TryCast(Me.TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("num_doc"), Integer)
                ' The book id is looked up by the fixed name eFact_ReceivedCFD, whereas the XML
                ' handler reads it from the row's BookId column.
                Dim BookId As Integer = (New LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.CLS_Book).GetId("eFact_ReceivedCFD")
                Dim FolioSeries As String = TryCast(Me.TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("FolioSeries").ToString()

                Dim oComprobanteBAL As New Facturak.BusinessLayer.CLS_ComprobanteBAL

                'Se crea el objeto Comprobante
                Dim oComprobante As Facturak.CLS_ComprobanteInfo = New Facturak.CLS_ComprobanteInfo()
                oComprobante.Id = ComprobanteId
                oComprobante.ComprobanteBookId = BookId
                oComprobante.FolioSeries = FolioSeries
                ' The object seeded with Id, book and FolioSeries is passed in, and the returned
                ' record replaces it.
                oComprobante = oComprobanteBAL.GetComprobante(oComprobante)

                ' A Nothing result also goes to the Else branch and is passed to ShowPreviewCBB.
                If oComprobante IsNot Nothing AndAlso oComprobante.Version <> "CBB" Then
                    ' Si la factura es recibida, no tiene Series, en vez de vacío se pone un valor para continuar con la ejecución
                    oComprobante.FolioSeries = "Recibidas"
                    ' NOTA: Este es el cambio para que las facturas sin PDF solo cuenten la parte de XML.
                    If String.IsNullOrEmpty(oComprobanteBAL.GetUploadPDFFileName(oComprobante.OperationBookId, oComprobante.Id, "PDFFile", [GLOBAL].CONFIG.SystemConnectionString)) Then
                        ' When no uploaded PDF file name exists for this operation book and id,
                        ' the preview selector opens with 0; otherwise the stored PDF is shown
                        ' directly.
                        eFacturasWinForms.CLS_FacturaPreview.ShowPreviewSelector(oComprobante, 0)
                    Else
                        eFacturasWinForms.CLS_FacturaPreview.ShowPreviewPDF(oComprobante, False)
                    End If
                Else
                    eFacturasWinForms.CLS_FacturaPreview.ShowPreviewCBB(oComprobante)
                End If
            End If

        Catch ex As Exception
            ' Any error shows only its message and clears the checkmarks, so the next action
            ' starts with no selection.
            MessageBox.Show(String.Format("{0}", ex.Message))
            Me.TempGridCheckMarksSelection.ClearSelection()
        End Try
    End Sub

    Private Sub ViewXMLBarButtonItem_ItemClick(
    sender As Object,
    e As DevExpress.XtraBars.ItemClickEventArgs
    ) Handles ViewXMLBarButtonItem.ItemClick

        Try
            ' This uses the same exactly-one-row rule as the preview handler.
            If Me.TempGridCheckMarksSelection.SelectedCount = 0 Then
                MessageBox.Show("No se ha seleccionado ninguna Factura para Visualizar.")
                Exit Sub
            End If

            If Me.TempGridCheckMarksSelection.SelectedCount > 1 Then
                MessageBox.Show(
                    String.Format("Se ha seleccionado más de una Factura para visualizar,{0}Debe seleccionar únicamente una factura a visualizar.{0}No se realizará ninguna acción.", vbNewLine),
                    "Aviso",
                    MessageBoxButtons.OK,
                    MessageBoxIcon.Information)
                Me.TempGridCheckMarksSelection.ClearSelection()
                Exit Sub
            End If

            If Me.TempGridCheckMarksSelection.SelectedCount > 0 Then

                Dim ComprobanteId As Integer = CType(TryCast(Me.TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("num_doc"), Integer)
                ' Here the book id comes from the row itself, not from a lookup by name.
                Dim BookId As Integer = CType(TryCast(Me.TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("BookId"), Integer)
                Dim FolioSeries As String = TryCast(Me.TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("FolioSeries").ToString()

                Dim oComprobanteBAL As New Facturak.BusinessLayer.CLS_ComprobanteBAL
                Dim oComprobante As New Facturak.CLS_ComprobanteInfo()
                oComprobante.Id = ComprobanteId
                oComprobante.ComprobanteBookId = BookId
                oComprobante.FolioSeries = FolioSeries
                oComprobante = oComprobanteBAL.GetComprobante(oComprobante)

                ' CBB documents get only an information notice, while any other version opens the
                ' XML form modally with this form as owner.
                If oComprobante.Version <> "CBB" Then
                    Dim oXMLForm As XtraForm = New xFEC750010(oComprobante)
                    oXMLForm.ShowDialog(Me)
                Else
                    MessageBox.Show("El Documento seleccionado pertenece al esquema CBB.", "Presione el botón para continuar", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            End If

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}", ex.Message))
            ' The checkmarks are cleared on any error, as in the preview handler.
            TempGridCheckMarksSelection.ClearSelection()
        End Try

    End Sub

#End Region


End Class
