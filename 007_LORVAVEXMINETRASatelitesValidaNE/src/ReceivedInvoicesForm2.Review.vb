' Runs the ribbon commands of the received-invoices form, each acting on the rows checked through
' TempGridCheckMarksSelection. Most handlers read keys such as num_doc, BookId, FolioSeries and
' UUID from each selected DataRowView. They load the full record through CLS_ComprobanteBAL,
' change it, save it, and sometimes write the new value back into the bound row so the grid shows
' it without a reload. Batch loops show a progress control and call Application.DoEvents between
' rows so it repaints during the synchronous work. Several handlers clear the check-mark selection
' when they finish or fail, so the next command starts with no rows checked.
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports LORVAVEX.MINETRA.WinForms
Imports LORVAVEX.MINETRA.WinForms.Common
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.Facturak
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.Interfaces
Imports LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms
Imports LORVAVEX.PROCNASA.GLOBAL

Partial Public Class ReceivedInvoicesForm2
    Inherits eBookGeneralRibbonForm

    ''' <summary>
    ''' Clears the scheduled flag on every checked invoice after a Yes/No confirmation. Each row is
    ''' reloaded, saved through PagaComprobante with IsProgramado False, and its grid cell set to 0
    ''' when the save reports rows affected. An exception on any row ends the loop, but rows already
    ''' processed stay saved, and Finally still hides the progress control and clears the selection.
    ''' </summary>
    Private Sub IsCancelEstatusPaid_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iCancelEstatusPaid.ItemClick
        Dim vComprobanteNO As Integer, vComprobanteBookId As Integer
        Dim vInfoEnviado As String
        Dim vEsValido As Boolean = False
        Try
            Dim vComprobanteBL As New CLS_ComprobanteBAL

            ' The early Exit Sub still passes through Finally, so the progress control is hidden
            ' and the selection cleared even here.
            If TempGridCheckMarksSelection.SelectedCount = 0 Then
                MessageBox.Show("No se ha seleccionado ningun Documento.") : Exit Sub
            End If

            If MessageBox.Show("¿Desea Remover el estatus programado de la(s) [" & TempGridCheckMarksSelection.SelectedCount.ToString & "] factura(s) seleccionada(s)?", "Seleccione una opción", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                XtraProgressControl1.Visible = True
                XtraProgressControl1.BringToFront()
                XtraProgressControl1.Reset()
                ' MaxValue equals the row count so each PerformStep is one row; with 4 rows
                ' checked, the bar is full after the fourth step.
                XtraProgressControl1.MaxValue = TempGridCheckMarksSelection.SelectedCount
                Application.DoEvents()
                For i As Integer = 0 To TempGridCheckMarksSelection.SelectedCount - 1
                    vComprobanteNO = TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView).Item("num_doc")
                    vComprobanteBookId = TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView).Item("BookId")
                    vInfoEnviado = TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView).Item("FolioSeries").ToString
                    IIf(IsDBNull(TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView).Item("Email")), "", TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView).Item("Email"))
                    Dim vComprobanteInfo = New CLS_ComprobanteInfo
                    vComprobanteInfo.Id = vComprobanteNO
                    vComprobanteInfo.ComprobanteBookId = vComprobanteBookId
                    ' GetComprobante returns the stored record and replaces the object built from
                    ' the key fields, so the changes below apply to the loaded data.
                    vComprobanteInfo = vComprobanteBL.GetComprobante(vComprobanteInfo)

                    ' The save always receives the series name "Recibidas", whatever FolioSeries
                    ' the grid row held.
                    vComprobanteInfo.FolioSeries = "Recibidas"
                    vComprobanteInfo.IsProgramado = False
                    ' Only a positive result counts as success. The grid cell is changed only
                    ' then, so the grid shows just the rows that were really saved.
                    If vComprobanteBL.PagaComprobante(vComprobanteInfo) > 0 Then
                        TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("IsProgramado") = 0
                        vEsValido = True
                    End If

                    XtraProgressControl1.PerformStep()
                    ' DoEvents lets the progress bar repaint and the UI respond between rows,
                    ' since the loop runs on the UI thread.
                    Application.DoEvents()
                Next
                XtraProgressControl1.Visible = False

                ' The success message appears if at least one row saved; if none did, the loop
                ' ends with no message at all.
                If vEsValido Then
                    MessageBox.Show("Estatus [Actualizado] correctamente", "Presione el boton para continuar", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("IsCancelEstatusPaid_ItemClick: " & ex.Message)
        Finally
            XtraProgressControl1.Visible = False
            ' Runs after success, after the user answers No, and after an error, so the checked
            ' rows are always cleared when this command ends.
            TempGridCheckMarksSelection.ClearSelection()
        End Try
    End Sub

    ''' <summary>
    ''' Opens the import form modally and disposes it in Finally. A form shown with ShowDialog is
    ''' not disposed when it closes, so this releases it whether the dialog returns normally or
    ''' throws.
    ''' </summary>
    Private Sub CbbBarButtonItem_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles CbbBarButtonItem.ItemClick
        Dim vFormHelper As New ReceivedCbbImportForm
        Try
            vFormHelper.ShowDialog(Me)
        Catch ex As Exception
            MessageBox.Show($"CbbBarButtonItem_ItemClick: {ex.Message}")
        Finally
            vFormHelper.Dispose()
        End Try
    End Sub

    Private Sub SearchBarButtonItem1_ItemClick(sender As Object, e As ItemClickEventArgs) Handles SearchBarButtonItem1.ItemClick
        GridView1.ShowFindPanel()
    End Sub

    ''' <summary>
    ''' Shows a print preview of the import history of one checked invoice. It looks up the rows for
    ''' the invoice's UUID, copies them into a table, binds that table to GridControl2 and previews
    ''' GridView2. With no row checked it exits silently; with more than one it raises an exception
    ''' so the limit reaches the user through the same Catch message box as other errors.
    ''' </summary>
    Private Sub HistorialBarButtonItem_ItemClick(sender As Object, e As ItemClickEventArgs) Handles HistorialBarButtonItem.ItemClick
        Try
            If TempGridCheckMarksSelection.SelectedCount = 0 Then
                Exit Sub
            End If

            If TempGridCheckMarksSelection.SelectedCount > 1 Then
                Throw New Exception("por el momento solo puedes seleccionar un comprobante.")
            End If

            Dim vTabla As DataTable = Nothing
            Dim vTablaResult As DataTable
            Dim ImportCfdBL As New CLS_ImportCFDBAL
            Dim vUUIDValue As String

            For i As Integer = 0 To TempGridCheckMarksSelection.SelectedCount - 1
                'Obtiene la fila por seleccionar
                vUUIDValue = TryCast(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView).Item("UUID")

                vTablaResult = ImportCfdBL.GetImportCFDtable(vUUIDValue)

                If vTabla Is Nothing Then
                    ' Clone copies only the schema, so the first result defines the columns;
                    ' ImportRow below then copies each row with its values and state into that
                    ' table.
                    vTabla = vTablaResult.Clone
                End If
                For Each NewRow As DataRow In vTablaResult.Rows
                    vTabla.ImportRow(NewRow)
                Next
            Next

            ' The data must be bound to GridControl2 before ShowPrintPreview, or the preview would
            ' print whatever GridView2 showed before.
            GridControl2.DataSource = vTabla
            GridView2.ShowPrintPreview()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub GridView1_CustomUnboundColumnData(sender As Object, e As CustomColumnDataEventArgs) Handles GridView1.CustomUnboundColumnData
    End Sub

    ''' <summary>
    ''' Checks each checked invoice's status with EstatusAnteSAT and stores the result. The record
    ''' is loaded by UUID from eFact_ReceivedCFD, its total is read from the stored XML, and the
    ''' status is mapped to cancellation flags. The record is then saved with SetComprobanteVigente,
    ''' reloaded, and its state pushed through ActualizaEnGuardata when the stored cancellation
    ''' changed. Three counters feed the closing summary; any exception ends the whole batch at that
    ''' row.
    ''' </summary>
    Private Sub btnValidarContraSAT_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnValidarContraSAT.ItemClick
        Dim vComprobantesCancelSAT As Integer = 0
        Dim vComprobantesCancelSistema As Integer = 0
        Dim vComprobantesNOEncontradosSAT As Integer = 0
        Dim valor As Boolean = False
        Dim GuardadoCancelSistema As Boolean = False
        ' The panel is shown before the Try so that every exit path, including the empty-selection
        ' exit, hides it in Finally.
        ProgressPanel1.Visible = True
        Try
            If TempGridCheckMarksSelection.SelectedCount = 0 Then
                MessageBox.Show("No se ha seleccionado ninguna Factura para Validar.") : Exit Sub
            End If

            Dim BookId As Integer

            If TempGridCheckMarksSelection.SelectedCount > 0 Then
                For i As Integer = 0 To TempGridCheckMarksSelection.SelectedCount - 1
                    ' Example text for the second of five rows: "Validando Facturas ... 2 de 5".
                    ' DoEvents below lets it repaint.
                    ProgressPanel1.Description = $"Validando Facturas ... {(i + 1).ToString} de {TempGridCheckMarksSelection.SelectedCount.ToString}"

                    Application.DoEvents()

                    Dim vComprobanteNO As Integer = TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView).Item("num_doc")

                    Dim vComprobanteBookId As Integer
                    ' The book id is looked up by name on every row. The record itself is then
                    ' fetched by UUID and book name, and the returned object replaces the one
                    ' filled in here.
                    BookId = New CLS_Book().GetId("eFact_ReceivedCFD")
                    vComprobanteBookId = BookId

                    Dim vInfoEnviado As String = TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView).Item("FolioSeries").ToString
                    Dim vUUIDEnviado As String = TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView).Item("UUID").ToString

                    Dim vComprobanteBL As New CLS_ComprobanteBAL

                    Dim vComprobanteInfo As New CLS_ComprobanteInfo
                    vComprobanteInfo.Id = vComprobanteNO
                    vComprobanteInfo.ComprobanteBookId = vComprobanteBookId
                    vComprobanteInfo.FolioSeries = vInfoEnviado

                    vComprobanteInfo = vComprobanteBL.GetComprobante(vUUIDEnviado, "eFact_ReceivedCFD")

                    ' A UUID with no stored record, or a record with Id 0, is skipped without
                    ' adding to any of the three counters.
                    If Not vComprobanteInfo Is Nothing Then
                        If vComprobanteInfo.Id > 0 Then

                            ' valor keeps the cancellation state from before this check; it is
                            ' compared later with the saved state to decide whether
                            ' ActualizaEnGuardata runs.
                            valor = vComprobanteInfo.IsCancelled

                            If vComprobanteInfo.IsCancelled Then
                                ' This counter covers invoices that were already cancelled in the
                                ' system before this run, whatever the service returns.
                                vComprobantesCancelSistema += 1
                            End If

                            Dim bValido As Boolean
                            bValido = True

                            Dim bSelect As Integer
                            bSelect = 1

                            'Consumo del Servicio de SAT para conocer el Estatus del Comprobante
                            Dim total = vComprobanteInfo.CFDXML.ToLower().Replace(vbNewLine, " ").Replace(vbCr, " ").Replace(vbLf, " ")
                            ' The amount is read from the stored XML text. It is lowercased so
                            ' "Total" also matches, and the leading space keeps "subtotal"
                            ' from matching. The value runs up to the next quote. Example: ...
                            ' total="1160.00" ... gives "1160.00" and then 1160.00. The XML
                            ' must contain ' total="' followed by a closing quote,
                            ' or Substring or CDec throws and the outer Catch ends the whole
                            ' batch.
                            Dim valortotal = total.Substring(total.IndexOf(" total=""") + 8)
                            Dim ValorTotalDec = CDec(valortotal.Substring(0, valortotal.IndexOf("""")))
                            ' The status request uses issuer RFC, receiver RFC, the total from the
                            ' XML and the UUID; the returned text is stored in EstatusSAT before
                            ' it is interpreted.
                            Dim vEstatusSAT As String = vComprobanteBL.EstatusAnteSAT(vComprobanteInfo.EmisorRFC.ToString, vComprobanteInfo.ReceptorRfc.ToString, ValorTotalDec, vComprobanteInfo.UUID)

                            vComprobanteInfo.EstatusSAT = vEstatusSAT
                            ' Any status other than VIGENTE or CANCELADO clears bSelect,
                            ' so the invoice is not saved and is counted as not found.
                            If vEstatusSAT = "VIGENTE" Or vEstatusSAT = "CANCELADO" Then
                                ' "VIGENTE" leaves bValido True and "CANCELADO" sets it False. For
                                ' example, a "CANCELADO" reply goes down the cancelled branch
                                ' below and adds one to vComprobantesCancelSAT.
                                If vEstatusSAT = "VIGENTE" Then
                                    bValido = True
                                End If
                                If vEstatusSAT = "CANCELADO" Then
                                    bValido = False
                                End If
                            Else
                                bSelect = 0
                            End If

                            If bSelect <> 0 Then
                                ' Cancellation dates are stamped only when the matching flag is
                                ' still False, so re-validating an invoice already marked
                                ' cancelled keeps its first CancelledOnSAT and CancelledOn.
                                If bValido = False Then
                                    vComprobantesCancelSAT += 1
                                    If vComprobanteInfo.isCancelledSAT = False Then
                                        vComprobanteInfo.CancelledOnSAT = DateTime.Now
                                    End If

                                    If vComprobanteInfo.IsCancelled = False Then
                                        vComprobanteInfo.CancelledOn = DateTime.Now
                                    End If

                                    vComprobanteInfo.IsCancelled = True
                                    vComprobanteInfo.isCancelledSAT = True
                                Else
                                    ' A "VIGENTE" reply clears both flags, so a record previously
                                    ' marked cancelled becomes active again; the stored dates are
                                    ' not touched.
                                    vComprobanteInfo.IsCancelled = False
                                    vComprobanteInfo.isCancelledSAT = False
                                End If

                                ' After a positive save the record is reloaded by UUID, so the
                                ' comparison below uses the stored IsCancelled rather than the
                                ' value set in memory.
                                If vComprobanteBL.SetComprobanteVigente(vComprobanteInfo) > 0 Then
                                    vComprobanteInfo = vComprobanteBL.GetComprobante(vComprobanteInfo.UUID, "eFact_ReceivedCFD")

                                    GuardadoCancelSistema = vComprobanteInfo.IsCancelled
                                    ' ActualizaEnGuardata runs only when the state changed in this
                                    ' run. Example: valor False and reloaded IsCancelled True
                                    ' calls it; True and True does not.
                                    If valor <> GuardadoCancelSistema Then
                                        ActualizaEnGuardata(vComprobanteInfo)
                                    End If
                                    ' seActualizoEnGuardata and CanceladoEnGuardata are form
                                    ' members set outside this method; when the first is True, the
                                    ' second is copied into the record before its status is saved.
                                    If seActualizoEnGuardata Then
                                        vComprobanteInfo.IsCancelledInGuardata = CanceladoEnGuardata
                                    End If

                                    vComprobanteBL.SetEstatusDeComprobanteRespectoAGuardata(vComprobanteInfo)
                                End If

                            Else
                                ' Any reply other than the two known statuses lands here: the
                                ' record is not saved and is counted as not found.
                                vComprobantesNOEncontradosSAT = vComprobantesNOEncontradosSAT + 1
                            End If

                        End If
                    End If

                Next

                ' The summary is reached only when the loop finishes; after an exception the user
                ' sees only the error text and no counts.
                ProgressPanel1.Visible = False

                MessageBox.Show("El proceso de validación ha finalizado, se encontraron: " + vbNewLine + vComprobantesCancelSAT.ToString + " comprobantes cancelados en SAT." + vbCrLf + vComprobantesCancelSistema.ToString + " comprobantes cancelados en el Sistema." + vbCrLf + vComprobantesNOEncontradosSAT.ToString + " comprobantes NO encontrados en el SAT." + vbCrLf + "Los comprobantes han sido actualizados en base a la información del SAT, de la siguiente manera: " + vbNewLine + vComprobantesCancelSAT.ToString + " comprobantes cancelados en SAT." + vbCrLf + vComprobantesCancelSistema.ToString + " comprobantes cancelados en el Sistema." + vbCrLf, "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            ' An exception on any row ends the batch there. Rows already saved keep their new
            ' status, and the later rows are not checked.
            MessageBox.Show(ex.Message, "Informacion ", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            ProgressPanel1.Visible = False
            ' Cleanup runs on every path: the selection and program message are cleared, events
            ' re-enabled, and the cursor restored. SearchBarButtonItem is then clicked in code so
            ' its handler runs, even after the empty-selection exit.
            TempGridCheckMarksSelection.ClearSelection()

            SetProgramMessage("")
            bEnableEvents = True
            Cursor = Cursors.Default
            SearchBarButtonItem.PerformClick()
        End Try
    End Sub

    Private Sub ReceivedInvoicesForm2_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Centers the progress panel on the form's outer size. Example: form width 800 and panel
        ' width 250 give Left = 400 - 125 = 275.
        ProgressPanel1.Left = CInt(Math.Truncate(Me.Size.Width / 2) - Math.Truncate(ProgressPanel1.Size.Width / 2))
        ProgressPanel1.Top = CInt(Math.Truncate(Me.Size.Height / 2) - Math.Truncate(ProgressPanel1.Size.Height / 2))
    End Sub

    ''' <summary>
    ''' Attaches a chosen PDF to exactly one checked invoice. The path is stored on both the invoice
    ''' and its operation record, and the file is uploaded as the operation's PDFFile attachment.
    ''' Several conditions end the command with no message: an empty UUID, a cancelled file dialog,
    ''' a missing "Recibidas" series, a missing record, or No to the replace prompt.
    ''' </summary>
    Private Sub AdjuntarPDFBarButtonItem_ItemClick(sender As Object, e As ItemClickEventArgs) Handles AdjuntarPDFBarButtonItem.ItemClick
        Try
            If TempGridCheckMarksSelection.SelectedCount = 0 Then
                MessageBox.Show("No se ha seleccionado ninguna Factura para adjuntar el Archivo PDF.", "Aviso")
                Exit Sub
            ElseIf TempGridCheckMarksSelection.SelectedCount > 1 Then
                MessageBox.Show($"Se ha seleccionado más de una Factura para adjuntar PDF,{vbCrLf}solo se puede Adjuntar de una por una.{vbCrLf}No se realizará ninguna acción.",
                                "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                TempGridCheckMarksSelection.ClearSelection()
                Exit Sub
            ElseIf String.IsNullOrEmpty(TryCast(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView).Item("UUID").ToString) Then
                Exit Sub
            End If

            Dim NombreArchivo As New OpenFileDialog
            With NombreArchivo
                .Filter = "Archivos PDF (.pdf)|*.pdf"
                .Multiselect = False
                .Title = "Seleccione el pdf de la factura"
                ' The dialog's result is not read; on Cancel, FileName stays empty, and the
                ' IsNullOrEmpty test below is what stops the command.
                .ShowDialog()
                If Not String.IsNullOrEmpty(NombreArchivo.FileName) Then
                    Dim vComprobanteBL As New CLS_ComprobanteBAL
                    Dim vInfoEnviado As String
                    Dim vSerieInfo As New CLS_SerieInfo
                    Dim SerieBAL As New CLS_SerieBAL
                    SerieBAL.ConnectionString = CONFIG.CONN_STRING_BOOK

                    Dim vSerie As String = "Recibidas"
                    ' The series must exist with Id > 0; otherwise nothing is saved and no message
                    ' is shown.
                    vSerieInfo = SerieBAL.GetSeriesBySerie(vSerie, CONFIG.CONN_STRING_BOOK)

                    If vSerieInfo IsNot Nothing AndAlso vSerieInfo.Id > 0 Then

                        Dim vComprobanteBL1 As New CLS_ComprobanteBAL
                        Dim vComprobanteInfo1 As New CLS_ComprobanteInfo

                        Dim vComprobanteNO As Integer = TryCast(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView).Item("num_doc")
                        Dim vComprobanteBookId As Integer = TryCast(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView).Item("BookId")

                        vInfoEnviado = TryCast(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView).Item("FolioSeries").ToString

                        vComprobanteInfo1.Id = vComprobanteNO
                        vComprobanteInfo1.ComprobanteBookId = vComprobanteBookId
                        vComprobanteInfo1 = vComprobanteBL1.GetComprobante(vComprobanteInfo1)

                        Dim vOperacionBL As New CLS_OperacionBAL
                        Dim vOperacionInfo As New CLS_OperacionInfo
                        ' The If avoids calling GetOperacionByComprobante when the invoice record
                        ' was not found, leaving vOperacionInfo as Nothing.
                        vOperacionInfo = If(vComprobanteInfo1 Is Nothing, Nothing, vOperacionBL.GetOperacionByComprobante(vSerieInfo, vComprobanteInfo1.OperationBookId, vComprobanteInfo1.OperationId))
                        Dim bContinuaRegistro As Boolean = True

                        ' The replace prompt appears only when the operation already has a
                        ' PDFFile; answering No sets the flag that stops every save below.
                        If vOperacionInfo IsNot Nothing AndAlso Not String.IsNullOrEmpty(vOperacionInfo.PDFFile) Then

                            If MessageBox.Show("La factura seleccionada ya tiene un archivo pdf. ¿Desea reemplazarlo?", "Pregunta", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                                bContinuaRegistro = False
                            End If
                        End If

                        ' Both the operation and the invoice must exist with Id > 0 before
                        ' anything is written.
                        If Not vOperacionInfo Is Nothing Then
                            If vOperacionInfo.Id > 0 Then
                                If Not vComprobanteInfo1 Is Nothing Then
                                    If vComprobanteInfo1.Id > 0 Then
                                        If bContinuaRegistro Then

                                            vOperacionInfo.PDFFile = NombreArchivo.FileName
                                            vComprobanteInfo1.PDFFile = NombreArchivo.FileName
                                            'AQUI GUARDA EL ARCHIVO EN LA ENTRADA
                                            vComprobanteBL1.Save(vComprobanteInfo1, "eFact_ReceivedCFD")
                                            vOperacionBL.SavePDFFile(vOperacionInfo)

                                            Dim vFileFieldAttachmentBAL As New CLS_FileFieldAttachmentBAL() With {.ConnectionString = CONFIG.CONN_STRING_BOOK}
                                            ' The upload is keyed by the operation's book id, "E",
                                            ' the operation Id, the field "PDFFile" and the
                                            ' current user's initials, so it is tied to the
                                            ' operation rather than the invoice.
                                            vFileFieldAttachmentBAL.UploadFile(vOperacionInfo.BookId, "E", vOperacionInfo.Id, "PDFFile", gUsuario.Iniciales, NombreArchivo.FileName)

                                            MessageBox.Show($"El archivo {NombreArchivo.FileName} ha sido adjuntado correctamente a la factura seleccionada.", "Información",
                                                            MessageBoxButtons.OK, MessageBoxIcon.Information)

                                            TempGridCheckMarksSelection.ClearSelection()
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                    NombreArchivo.FileName = ""
                End If
            End With

        Catch ex As Exception
            MessageBox.Show("Error en AdjuntarPDFBarButtonItem_ItemClick: " & ex.Message, "Error",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Toggles the internal-validation flag of each checked row, in the database and in the grid
    ''' cell; the selection is left as it is.
    ''' </summary>
    Private Sub btnValidacionInterna_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnValidacionInterna.ItemClick
        ' Each row has its own Try block, so one failed row does not stop the others; its
        ' error is shown.
        If TempGridCheckMarksSelection.SelectedCount > 0 Then
            For i As Integer = 0 To TempGridCheckMarksSelection.SelectedCount - 1
                Try
                    Dim vcomprobanteBAL As New CLS_ComprobanteBAL
                    ' This BAL gets CONFIG.SystemConnectionString set explicitly before the update
                    ' runs.
                    vcomprobanteBAL.ConnectionString = CONFIG.SystemConnectionString
                    Dim cNumDoc = TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView).Item("num_doc")
                    vcomprobanteBAL.UpdateValInterna("eFact_ReceivedCFD", CInt(cNumDoc))
                    ' The grid cell is flipped locally after the database call: a value of 1
                    ' becomes 0, and any other value becomes 1. If UpdateValInterna throws, this
                    ' line is skipped and the cell keeps its old value.
                    TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView).Item("ValInterna") = IIf(TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView).Item("ValInterna") = 1, 0, 1)

                Catch ex As Exception
                    MessageBox.Show("btnValidacionInterna_ItemClick: " & ex.Message)

                End Try
            Next
        Else
            MessageBox.Show("No se selecciono ningun registro a actualizar")
        End If
    End Sub

    ''' <summary>
    ''' Requires exactly one checked row; zero or several rows show the same message and end the
    ''' command.
    ''' </summary>
    Private Sub btnComentarios_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnComentarios.ItemClick
        If Not TempGridCheckMarksSelection.SelectedCount = 1 Then
            MessageBox.Show("Se debe seleccionar un registro a actualizar")
            Exit Sub
        Else
            Try
                Dim vvComentario As String = ""
                ' The prompt opens empty. On OK the grid's Observaciones cell is replaced with
                ' the entered text; on Cancel nothing changes. Errors are shown in a message.
                If CLS_Prompt.Show("Comentario", "Comentario", vvComentario) = DialogResult.OK Then
                    Dim vcomprobanteBAL As New CLS_ComprobanteBAL
                    vcomprobanteBAL.ConnectionString = CONFIG.SystemConnectionString
                    ' CType rather than TryCast: a row that is not a DataRowView raises an
                    ' exception here, which the Catch below reports.
                    Dim cNumDoc = CType(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView).Item("num_doc")
                    ' The database is updated before the grid cell, so if UpdateComentario throws,
                    ' the grid keeps the old Observaciones text.
                    vcomprobanteBAL.UpdateComentario("eFact_ReceivedCFD", CInt(cNumDoc), vvComentario)
                    CType(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView).Item("Observaciones") = vvComentario
                End If
            Catch ex As Exception
                MessageBox.Show("btnComentarios_ItemClick: " & ex.Message)

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Opens the PDF preview of exactly one checked invoice. The record is loaded by num_doc and
    ''' the eFact_ReceivedCFD book id, and the preview opens only when a PDFFile_ACUSE attachment
    ''' name is stored for its operation. With no such file the command ends without any message.
    ''' </summary>
    Private Sub btnPreviewEntrada_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnPreviewEntrada.ItemClick
        Try
            ' Si no hay facturas seleccionadas, termina
            If TempGridCheckMarksSelection.SelectedCount = 0 Then
                MessageBox.Show("No se ha seleccionado ninguna Factura para Visualizar.") : Exit Sub
            ElseIf TempGridCheckMarksSelection.SelectedCount > 1 Then
                MessageBox.Show($"Se ha seleccionado más de una Factura para visualizar,{vbCrLf}Debe seleccionar únicamente una factura a visualizar.{vbCrLf}No se realizará ninguna acción.",
                       "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                TempGridCheckMarksSelection.ClearSelection()
                Exit Sub
            Else
                ' Obtiene llave primaria de Cfd
                If TempGridCheckMarksSelection.SelectedCount > 0 Then

                    Dim vComprobanteNO As Integer = TryCast(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView).Item("num_doc")
                    Dim vComprobanteBookId As Integer
                    ' The book id comes from the book name, not from the row's BookId column as in
                    ' the scheduled-status and attach handlers.
                    Dim BookId As Integer = New CLS_Book().GetId("eFact_ReceivedCFD")

                    vComprobanteBookId = BookId

                    Dim vInfoEnviado As String = TryCast(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView).Item("FolioSeries").ToString

                    Dim vComprobanteBL As New CLS_ComprobanteBAL
                    Dim vComprobanteInfo As New CLS_ComprobanteInfo
                    vComprobanteInfo.Id = vComprobanteNO
                    vComprobanteInfo.ComprobanteBookId = vComprobanteBookId
                    vComprobanteInfo.FolioSeries = vInfoEnviado

                    ' Obtiene el Cfd
                    vComprobanteInfo = vComprobanteBL.GetComprobante(vComprobanteInfo)

                    ' Previene casos donde quiera mostrar un comprobante nulo
                    If vComprobanteInfo Is Nothing Then Exit Sub
                    ' The series name is set after loading, so the preview receives "Recibidas"
                    ' whatever FolioSeries the row held.
                    vComprobanteInfo.FolioSeries = "Recibidas"

                    Dim fileBAL As New CLS_FileFieldAttachmentBAL
                    ' Busca el archivo en la base de datos
                    Dim vFileName As String = fileBAL.GetFileName(vComprobanteInfo.OperationBookId, "E", vComprobanteInfo.OperationId, "PDFFile_ACUSE").Trim

                    If Not vFileName = "" Then
                        ' Lo muestra
                        eFacturasWinForms.CLS_FacturaPreview.ShowPreviewPDF2(vComprobanteInfo, False)
                    End If
                End If
            End If
        Catch ex As Exception
            Dim ErrMsg As String = $"{ex.Message}"
            MessageBox.Show(ErrMsg)
            ' After an error the selection is cleared, so the user must check the row again to
            ' retry.
            TempGridCheckMarksSelection.ClearSelection()
        End Try
    End Sub

End Class
