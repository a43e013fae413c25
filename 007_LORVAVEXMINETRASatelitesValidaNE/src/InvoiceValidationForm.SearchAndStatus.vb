' Ribbon button handlers for the received-invoice grid, each working on the rows checked in
' TempGridCheckMarksSelection and reading their columns through DataRowView. The longer handlers
' share a pattern: they check bEnableEvents, set it to False while they run and restore it in
' Finally, so other handlers that test it do nothing until the work ends. While looping they
' report progress through SplashScreenManager1's wait form, which Finally closes. Several handlers
' clear the checked rows when they finish. Business objects from the Facturak layer load each
' invoice, save it and record its status; the form only gathers the input and shows the results.
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.Facturak
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.Interfaces
Imports LORVAVEX.MINETRA.WinForms
Imports LORVAVEX.MINETRA.WinForms.Common
Imports LORVAVEX.PROCNASA.GLOBAL
Imports CONFIG = LORVAVEX.PROCNASA.GLOBAL.CONFIG
Imports DevExpress.XtraBars.Docking2010
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrintingLinks

Partial Public Class InvoiceValidationForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

    ''' <summary>
    ''' For each checked invoice, clears the programmed and paid flags, saves the change, writes a
    ''' status-history record and blanks the matching grid columns so the grid shows the change
    ''' without reloading.
    ''' </summary>
    Private Sub IsCancelEstatusPaid_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iCancelEstatusPaid.ItemClick
        Dim ComprobanteId As Integer
        Dim ComprobanteBookId As Integer
        Dim ui As Boolean = False
        ' bEnableEvents is set outside the Try, so any exit from inside the Try still reaches the
        ' Finally that sets it back to True.
        If Not bEnableEvents Then Exit Sub
        bEnableEvents = False
        Me.Cursor = Cursors.WaitCursor

        Try

            Dim vBLcP As New BusinessLayer.CLS_ComprobanteBAL

            ' Exit Sub here still runs Finally, which restores the cursor and bEnableEvents.
            If TempGridCheckMarksSelection.SelectedCount = 0 Then
                MessageBox.Show("No se ha seleccionado ningun Documento.")
                Exit Sub
            End If

            ' Answering No skips the loop, but Finally still clears the checked rows.
            If MessageBox.Show("¿Desea Remover el estatus programado de la(s) [" & TempGridCheckMarksSelection.SelectedCount.ToString & "] factura(s) seleccionada(s)?", "Seleccione una opción", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                If Not SplashScreenManager1.IsSplashFormVisible Then SplashScreenManager1.ShowWaitForm()

                SplashScreenManager1.SetWaitFormCaption("Espere un momento...")
                ' The upper bound is evaluated once, so the loop covers the rows that were checked
                ' when it started.
                For iCont As Integer = 0 To TempGridCheckMarksSelection.SelectedCount - 1

                    ComprobanteId = CInt(TryCast(TempGridCheckMarksSelection.GetSelectedRow(iCont), DataRowView)("num_doc"))
                    ComprobanteBookId = CInt(TryCast(TempGridCheckMarksSelection.GetSelectedRow(iCont), DataRowView)("BookId"))
                    Dim FolioSeries As String = TryCast(TempGridCheckMarksSelection.GetSelectedRow(iCont), DataRowView)("FolioSeries").ToString
                    ' IIf evaluates both of its branches, so the row is read twice; a DBNull Email
                    ' becomes an empty string.
                    Dim CorreoCliente As String = IIf(IsDBNull(TryCast(TempGridCheckMarksSelection.GetSelectedRow(iCont), DataRowView)("Email")), "", TryCast(TempGridCheckMarksSelection.GetSelectedRow(iCont), DataRowView)("Email"))

                    Dim oComprobanteInfo As New CLS_ComprobanteInfo
                    oComprobanteInfo.Id = ComprobanteId
                    oComprobanteInfo.ComprobanteBookId = ComprobanteBookId

                    ' GetComprobante returns a new object loaded from the Id and book id, which
                    ' replaces the request object. The properties set after this line therefore
                    ' change the loaded invoice.
                    oComprobanteInfo = vBLcP.GetComprobante(oComprobanteInfo)
                    oComprobanteInfo.FolioSeries = "Recibidas"

                    oComprobanteInfo.IsProgramado = False
                    oComprobanteInfo.EstadoPagado = 0
                    oComprobanteInfo.IsPaid = False

                    ' PagaComprobante returns a row count, which decides below whether the grid
                    ' row is changed.
                    Dim rowsaffected As Integer = vBLcP.PagaComprobante(oComprobanteInfo)
                    Dim oHistorialPagado As New CLS_HistorialEstatusPagadoBAL
                    Dim oHistorialPagadoInfo As New CLS_HistorialEstatusPagadoInfo
                    Dim oEstatusPagadoBAL As New Facturak.BusinessLayer.ClS_EstatusPagadoBAL

                    ' The history record uses the status that GetEstado returns for code 3. It is
                    ' inserted whether or not PagaComprobante reported any affected rows.
                    oHistorialPagadoInfo.Estatus = oEstatusPagadoBAL.GetEstado(3)
                    oHistorialPagadoInfo.ComprobanteBookId = ComprobanteBookId
                    oHistorialPagadoInfo.ComprobanteId = ComprobanteId
                    oHistorialPagadoInfo.UUID = oComprobanteInfo.UUID
                    oHistorialPagado.Insert(oHistorialPagadoInfo)

                    ' Grid cells are edited only when the database update reported at least one
                    ' row, so the grid stays in line with what was saved.
                    If rowsaffected > 0 Then
                        TryCast(TempGridCheckMarksSelection.GetSelectedRow(iCont), DataRowView)("IsProgramado") = 0
                        TryCast(TempGridCheckMarksSelection.GetSelectedRow(iCont), DataRowView)("Nombre") = ""
                        TryCast(TempGridCheckMarksSelection.GetSelectedRow(iCont), DataRowView)("IMAGE") = DBNull.Value
                        ui = False
                    End If

                    ' The caption and the "n of total" description are updated after each invoice,
                    ' for example "Removido 2 de 5".
                    SplashScreenManager1.SetWaitFormCaption(String.Format("Removiendo Estatus {0}", FolioSeries))
                    SplashScreenManager1.SetWaitFormDescription(String.Format("Removido {0} de {1}", iCont + 1, TempGridCheckMarksSelection.SelectedCount))

                Next

            End If

        Catch ex As Exception
            ' Any failure stops the loop. Invoices handled before it keep their changes, and the
            ' message names this handler.
            MessageBox.Show("IsCancelEstatusPaid_ItemClick: " + ex.Message)
        Finally
            ' This runs after success, cancellation, an empty selection or an error. It leaves the
            ' form ready for the next action and removes every check mark.
            If SplashScreenManager1.IsSplashFormVisible Then SplashScreenManager1.CloseWaitForm()
            bEnableEvents = True

            Me.Cursor = Cursors.Default

            TempGridCheckMarksSelection.ClearSelection()
        End Try
    End Sub

    ''' <summary>
    ''' Using disposes the import dialog after it closes. An exception thrown while the dialog is
    ''' open is shown with the handler's name.
    ''' </summary>
    Private Sub CbbBarButtonItem_ItemClick(sender As Object, e As ItemClickEventArgs) Handles CbbBarButtonItem.ItemClick
        Using frmCbbImport As New ReceivedCbbImportForm
        Try
            frmCbbImport.ShowDialog(Me)
        Catch ex As Exception
            MessageBox.Show(String.Format("CbbBarButtonItem_ItemClick: {0}", ex.Message))
        End Try
        End Using
    End Sub

    Private Sub SearchBarButtonItem1_ItemClick(sender As Object, e As ItemClickEventArgs) Handles SearchBarButtonItem1.ItemClick
        ' Opens the DevExpress find panel on the received-invoice view so the user can filter rows
        ' by text.
        GridViewFacRec.ShowFindPanel()
    End Sub

    ''' <summary>
    ''' Builds a table of import records for the checked invoice's UUID and shows it in a print
    ''' preview of GridView2.
    ''' </summary>
    Private Sub HistorialBarButtonItem_ItemClick(sender As Object, e As ItemClickEventArgs) Handles HistorialBarButtonItem.ItemClick
        Try
            ' With nothing checked, the handler returns without a message.
            If TempGridCheckMarksSelection.SelectedCount = 0 Then Return

            If TempGridCheckMarksSelection.SelectedCount > 1 Then
                ' Thrown so that the Catch below shows it as a plain message box, which limits the
                ' preview to one invoice.
                Throw New Exception("por el momento solo puedes seleccionar un comprobante.")
            End If

            Dim retdt As DataTable = Nothing
            Dim bl = New CLS_ImportCFDBAL()
            For q As Integer = 0 To TempGridCheckMarksSelection.SelectedCount - 1

                ' GetSelectedRow(0) is read on each pass. Because of the guard above, there is
                ' only ever one pass.
                Dim uuid = CStr(TryCast(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("UUID"))

                Dim dtTMP As DataTable = bl.GetImportCFDtable(uuid)

                ' The first result gives its schema to the combined table through Clone. ImportRow
                ' then copies its rows, keeping their values and row state.
                If retdt Is Nothing Then retdt = dtTMP.Clone

                For Each row As DataRow In dtTMP.Rows
                    retdt.ImportRow(row)
                Next
            Next


            ' The combined table is bound to GridControl2 before the preview opens, so the preview
            ' prints these rows.
            GridControl2.DataSource = retdt
            GridView2.ShowPrintPreview()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ' BOTON PARA VALIDAR EL ESTATUS DE LAS FACTURAS CONTRA EL SAT, PARA CONSULTAR
    ' SI SU ESTADO DE VIGENTE O CANCELADO EN EL SAT SIN IMPORTAR EN LO QUE ESTE EN 
    ' DOCUVAULT Y SI SE ENCUENTRAN CANCELADAS EN DOCUVAULT SE ACTUALIZA A VIGENTES
    ' Y SI YA SE ENCUENTRAN CANCELADAS EN DOCUVAULT PERO VIGENTES EN EL SAT, DEJAN
    ' EL ESTATUS DE VIGENTE EN DOCUVAULT
    Private Sub btnValidarContraSAT_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnValidarContraSAT.ItemClick

        'Variables para el conteo de Comprobantes Validados en el SAT'
        Dim vComprobantesValidados As Integer = 0
        ' Each counter counts invoices. The system-cancelled count reflects each invoice's state
        ' before the SAT result is applied. Invoices that are not found in the database are not
        ' counted anywhere.
        Dim vComprobantesCanceladosSistema As Integer = 0
        Dim vComprobantesNOEncontradosSat As Integer = 0

        '---Variables para sobre escribir el select'

        Dim IsCancelSat As Boolean = False
        Dim IscancelPrevio As Boolean = False

        ' This check comes before the Try, so leaving here skips the Finally and the Search call.
        If Not bEnableEvents Then Exit Sub

        Try

            ' Exit Sub inside the Try runs Finally, which also calls Search.
            If TempGridCheckMarksSelection.SelectedCount = 0 Then
                MessageBox.Show("No se ha seleccionado ninguna Factura para Validar.")
                Exit Sub
            End If

            If TempGridCheckMarksSelection.SelectedCount > 0 Then
                If Not bEnableEvents Then Exit Sub
                bEnableEvents = False
                Me.Cursor = Cursors.WaitCursor

                If Not SplashScreenManager1.IsSplashFormVisible Then SplashScreenManager1.ShowWaitForm()

                SplashScreenManager1.SetWaitFormCaption("Espere un momento...")

                For iCont As Integer = 0 To TempGridCheckMarksSelection.SelectedCount - 1
                    SplashScreenManager1.SetWaitFormCaption(String.Format("Validando Facturas ... {0} de {1}", (iCont + 1).ToString, TempGridCheckMarksSelection.SelectedCount.ToString))
                    SplashScreenManager1.SetWaitFormDescription("")
                    ' DoEvents lets the wait form repaint between SAT calls. bEnableEvents is
                    ' False during this, so any handler that checks it does nothing if clicked
                    ' meanwhile.
                    Application.DoEvents()

                    Dim ComprobanteId As Integer = CInt(TryCast(TempGridCheckMarksSelection.GetSelectedRow(iCont), DataRowView)("NUM_DOC"))

                    Dim BusinessLayercB As New CLS_Book
                    ' The received-invoice book id is looked up by name on every pass.
                    Dim ComprobanteBookId As Integer = BusinessLayercB.GetId("eFact_ReceivedCFD")

                    Dim FolioSeries As String = TryCast(TempGridCheckMarksSelection.GetSelectedRow(iCont), DataRowView)("FOLIOSERIES").ToString
                    Dim uuid As String = TryCast(TempGridCheckMarksSelection.GetSelectedRow(iCont), DataRowView)("UUID").ToString
                    Dim BlComprobante As New BusinessLayer.CLS_ComprobanteBAL
                    Dim oComprobante As New CLS_ComprobanteInfo
                    oComprobante.Id = ComprobanteId
                    oComprobante.ComprobanteBookId = ComprobanteBookId
                    oComprobante.FolioSeries = FolioSeries

                    ' This lookup uses the UUID and book name only, and its result replaces the
                    ' object built just above. If it returns Nothing or an Id of 0, the invoice is
                    ' skipped and no counter changes.
                    oComprobante = BlComprobante.GetComprobante(uuid, "eFact_ReceivedCFD")

                    If oComprobante IsNot Nothing Then
                        If oComprobante.Id > 0 Then
                            ' SE ACTUALIZA EL ESTATUS DE LA FACTURA, SI ESTA CANCELADA O NO'
                            IscancelPrevio = oComprobante.IsCancelled ' SE DECLARA LA VARIABLE PARA VALIDAR SI SE ACTUALIZO O NO '
                            ' IscancelPrevio keeps the state from before the SAT check, so a
                            ' change can be detected after saving.
                            If oComprobante.IsCancelled = True Then
                                vComprobantesCanceladosSistema += 1
                            End If

                            'SE BUSCA SI EL COMPROBANTE ESTA VIGENTE O CANCELADO EN EL SAT'
                            Dim myVigente As Boolean = True
                            Dim myMarca As Boolean = False

                            Dim myResultado As String
                            Dim myDocXML As New System.Xml.XmlDocument()
                            Dim ds As New DataSet
                            ' The stored CFD XML is loaded into a DataSet, which infers its
                            ' tables. The root element's first row supplies total and MetodoPago.
                            myDocXML.LoadXml(oComprobante.CFDXML)
                            Dim reader As New System.Xml.XmlNodeReader(myDocXML)
                            ds.ReadXml(reader)
                            Dim tableComprobante As New DataTable
                            tableComprobante = ds.Tables(0)
                            ' The total is part of the SAT status query, together with the issuer
                            ' RFC, the receiver RFC and the UUID.
                            Dim totalSAT As Decimal = CDec(tableComprobante.Rows(0).Item("total").ToString)
                            myResultado = BlComprobante.EstatusAnteSAT(oComprobante.EmisorRFC, oComprobante.ReceptorRfc, totalSAT, oComprobante.UUID)

                            ' SE CONSULTA EL ESTATUS DE LOS PAGOS SI LA FACTURA ES PPD ' 
                            If tableComprobante.Rows(0).Item("MetodoPago").ToString = "PPD" Then
                                ValidarPagosSat(oComprobante.UUID)
                            End If

                            ' The comparison is exact and case-sensitive. Any other reply,
                            ' including an empty one, leaves myMarca False and is counted as not
                            ' found in SAT.
                            If myResultado = "VIGENTE" Or myResultado = "CANCELADO" Then

                                myMarca = True
                                Select Case myResultado
                                    Case "VIGENTE"
                                        myVigente = True
                                    Case "CANCELADO"
                                        myVigente = False
                                End Select
                            End If

                            If myMarca = True Then 'se encontro en el sat
                                ' Example: an invoice already cancelled in the system whose SAT
                                ' reply is CANCELADO keeps its CancelledOn date. CancelledOnSAT is
                                ' set only if isCancelledSAT was False, and both flags end up
                                ' True.
                                If myVigente = False Then
                                    vComprobantesValidados += 1
                                    If oComprobante.isCancelledSAT = False Then
                                        oComprobante.CancelledOnSAT = Date.Now
                                    End If
                                    If oComprobante.IsCancelled = False Then
                                        oComprobante.CancelledOn = Date.Now
                                    End If
                                    oComprobante.IsCancelled = True
                                    oComprobante.isCancelledSAT = True
                                Else
                                    ' A VIGENTE reply clears both cancellation flags but leaves
                                    ' any earlier cancellation dates as they were.
                                    oComprobante.IsCancelled = False
                                    oComprobante.isCancelledSAT = False
                                End If
                                ' The follow-up steps run only when this save reports at least one
                                ' affected row.
                                Dim rowsaffected As Integer = BlComprobante.SetComprobanteVigente(oComprobante)

                                If rowsaffected > 0 Then
                                    ' SE VUELVE  CONSULTAR EL ESTATUS DEL COMPROBANTE PARA SABER SI SE HAN 
                                    ' ACTUALIZO EL CAMPO IscancelPrevio Y IscancelPrevio
                                    oComprobante = BlComprobante.GetComprobante(oComprobante.UUID, "eFact_ReceivedCFD")

                                    ' SE VALIDA SI EL ESTATUS DE LA FACTURA ANTES DE QUE SE CORRIERA ESTA FUNCION
                                    ' ES DIFERENTE DEL ESTATUS DESPUESS DE LA ACTUALIZACION PARA HACER DE ESTA FORMA
                                    ' EFICIENTE LA BUSQUEDA DE DATOS EN GUARDATA
                                    IsCancelSat = oComprobante.IsCancelled


                                    ' SI EL ESTATUS ES DIFERENTE EN EL SISTEMA DE DOCUVAULT SE CONSULTA SI EL ESTATUS DE
                                    ' LA FACTURA ESTA ACTUALIZADA AL ENTRARIZADO QUE SE TIENE EN NOMINALINE
                                    If IscancelPrevio <> IsCancelSat Then
                                        ' ActualizaEnGuardata is called only when the cancellation
                                        ' state differs from its value before the SAT check.
                                        ' Unchanged invoices skip this call.
                                        ActualizaEnGuardata(oComprobante)
                                    End If

                                    ' SI SE ACTUALIZO EL ESTATUS EN GUARDATA, SE SOBREESCRIBE EN EL COMPROBANTE'
                                    If seActualizoEnGuardata = True Then
                                        ' The Guardata cancellation flag is overwritten only when
                                        ' seActualizoEnGuardata is True. These are form-level
                                        ' fields that this method reads but does not set.
                                        oComprobante.IsCancelledInGuardata = CanceladoEnGuardata
                                    End If

                                    ' AQUI SE GUARDA EN DOCUVAULT EL ESTATUS DEL COMPROBANTE RESPECTO A GUARDATA
                                    BlComprobante.SetEstatusDeComprobanteRespectoAGuardata(oComprobante)
                                End If

                            Else
                                ' Counted when SAT gives neither VIGENTE nor CANCELADO.
                                vComprobantesNOEncontradosSat += 1
                            End If
                        End If

                    End If
                Next

                ' The summary shows the SAT-cancelled and system-cancelled counts twice, once as
                ' findings and once as updates. Example: three invoices, one already cancelled and
                ' confirmed CANCELADO, one VIGENTE and one unknown, give 1, 1 and 1.
                MessageBox.Show("El proceso de validación ha finalizado, se encontraron: " & vbCrLf &
                                vComprobantesValidados.ToString & " comprobantes cancelados en SAT." & vbCrLf &
                                vComprobantesCanceladosSistema.ToString & " comprobantes cancelados en el Sistema." & vbCrLf &
                                vComprobantesNOEncontradosSat.ToString & " comprobantes NO encontrados en el SAT." & vbCrLf &
                                "Los comprobantes han sido actualizados en base a la información del SAT, de la siguiente manera: " & vbCrLf &
                                vComprobantesValidados.ToString & " comprobantes cancelados en SAT." & vbCrLf &
                                vComprobantesCanceladosSistema.ToString & " comprobantes cancelados en el Sistema." & vbCrLf,
                                "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            MessageBox.Show(String.Format("btnValidarContraSAT_ItemClick: {0}", ex.Message))
        Finally

            If SplashScreenManager1.IsSplashFormVisible Then SplashScreenManager1.CloseWaitForm()
            bEnableEvents = True
            Me.Cursor = Cursors.Default
            ' Search runs in Finally, so it also runs after an error or after an empty selection
            ' inside the Try.
            Search()

        End Try
    End Sub

    ''' <summary>
    ''' For each row of dtEstados whose Nombre equals the clicked item's caption, calls
    ''' CambiarEstatusPagado with that name and the bar item's Id. Duplicate names cause one call
    ''' per match, and no match does nothing.
    ''' </summary>
    Private Sub ButtonTEMP_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)


        For Each row As DataRow In dtEstados.Rows
            If e.Item.Caption = row.Item("Nombre").ToString Then
                CambiarEstatusPagado(row.Item("Nombre").ToString, e.Item.Id)
            End If
        Next

    End Sub

    Private Sub InvoiceValidationForm_Resize(sender As Object, e As EventArgs) Handles Me.Resize
    End Sub

    ''' <summary>
    ''' Attaches one PDF to the single checked invoice. It saves the path on the invoice and on its
    ''' operation, then uploads the file as the operation's PDFFile field.
    ''' </summary>
    Private Sub AdjuntarPDFBarButtonItem_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles AdjuntarPDFBarButtonItem.ItemClick
        Try
            If TempGridCheckMarksSelection.SelectedCount = 0 Then
                MessageBox.Show("No se ha seleccionado ninguna Factura para adjuntar el Archivo PDF.", "Aviso")
                Exit Sub
            End If
            ' When several rows are checked, nothing is attached and the selection is cleared, so
            ' the user must check one invoice again.
            If TempGridCheckMarksSelection.SelectedCount > 1 Then
                MessageBox.Show(String.Format("Se ha seleccionado más de una Factura para adjuntar PDF,{0}solo se puede Adjuntar de una por una.{0}No se realizará ninguna acción.", vbCrLf), "Aviso",
                                      MessageBoxButtons.OK, MessageBoxIcon.Information)
                Call TempGridCheckMarksSelection.ClearSelection()
                Exit Sub
            End If

            ' An invoice with an empty UUID is ignored without any message.
            If Not String.IsNullOrEmpty(TryCast(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("UUID").ToString) Then
                Dim ofd As New OpenFileDialog
                ofd.Filter = "Archivos PDF (.pdf)|*.pdf"
                ofd.Multiselect = False
                ofd.Title = "Seleccione el pdf de la factura"
                ' The dialog result is not read. FileName stays empty on cancel, which the next
                ' check relies on.
                ofd.ShowDialog()

                If Not String.IsNullOrEmpty(ofd.FileName) Then
                    Dim ComprobanteBALSerie As New BusinessLayer.CLS_ComprobanteBAL
                    Dim oSerieInfo As New CLS_SerieInfo
                    Dim oSerieBAL As New CLS_SerieBAL
                    oSerieBAL.ConnectionString = LORVAVEX.PROCNASA.GLOBAL.CONFIG.CONN_STRING_BOOK
                    Dim SerieComprobante As String = "Recibidas"
                    ' The series is looked up by the fixed name "Recibidas". If it is not found or
                    ' its Id is 0, nothing is saved and no message is shown.
                    oSerieInfo = oSerieBAL.GetSeriesBySerie(SerieComprobante, LORVAVEX.PROCNASA.GLOBAL.CONFIG.CONN_STRING_BOOK)
                    If oSerieInfo IsNot Nothing AndAlso oSerieInfo.Id > 0 Then
                        Dim ComprobanteBal As New BusinessLayer.CLS_ComprobanteBAL
                        Dim oComprobante As New CLS_ComprobanteInfo
                        Dim ComprobanteId As Integer = CInt(TryCast(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("num_doc"))
                        Dim ComprobanteBookId As Integer = CInt(TryCast(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("BookId"))
                        Dim FolioSeries As String = TryCast(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("FolioSeries").ToString

                        oComprobante.Id = ComprobanteId
                        oComprobante.ComprobanteBookId = ComprobanteBookId
                        oComprobante = ComprobanteBal.GetComprobante(oComprobante)

                        Dim oOperacionBAL As New Facturak.CLS_OperacionBAL
                        Dim oOperacionInfo As New CLS_OperacionInfo
                        ' The operation is found from the series and the invoice's OperationBookId
                        ' and OperationId.
                        oOperacionInfo = oOperacionBAL.GetOperacionByComprobante(oSerieInfo, oComprobante.OperationBookId, oComprobante.OperationId)

                        Dim adjuntarPdfCrFK As Boolean = True
                        ' If the operation already has a PDF, the user confirms the replacement.
                        ' Answering No skips every save below.
                        If oOperacionInfo IsNot Nothing AndAlso Not String.IsNullOrEmpty(oOperacionInfo.PDFFile) Then
                            If MessageBox.Show("La factura seleccionada ya tiene un archivo pdf. ¿Desea reemplazarlo?", "Pregunta",
                                                MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                                adjuntarPdfCrFK = False
                            End If
                        End If

                        If oOperacionInfo IsNot Nothing AndAlso oOperacionInfo.Id > 0 Then
                            If oComprobante IsNot Nothing AndAlso oComprobante.Id > 0 Then
                                If adjuntarPdfCrFK = True Then
                                    oOperacionInfo.PDFFile = ofd.FileName
                                    oComprobante.PDFFile = ofd.FileName
                                    ' Order of steps: the invoice is saved with the path, then the
                                    ' operation's PDF path, then the file itself is uploaded under
                                    ' the operation's book and Id, tagged with the current user's
                                    ' initials.
                                    ComprobanteBal.Save(oComprobante, "eFact_ReceivedCFD")
                                    oOperacionBAL.SavePDFFile(oOperacionInfo)

                                    ' GUARDAR CR
                                    Dim oFile_Fieldtype As New CLS_FileFieldAttachmentBAL
                                    oFile_Fieldtype.ConnectionString = LORVAVEX.PROCNASA.GLOBAL.CONFIG.CONN_STRING_BOOK
                                    oFile_Fieldtype.UploadFile(oOperacionInfo.BookId, "E", oOperacionInfo.Id, "PDFFile", gUsuario.Iniciales, ofd.FileName)

                                    MessageBox.Show("El archivo " & ofd.FileName & " ha sido adjuntado correctamente a la factura seleccionada.",
                                                    "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    ' The selection is cleared only after a successful attach.
                                    ' After any other outcome the checked row stays checked.
                                    Call TempGridCheckMarksSelection.ClearSelection()
                                End If
                            End If
                        End If
                    End If
                    ' Clears the path held by the dialog once the attach attempt has ended.
                    ofd.FileName = ""
                End If
            End If
        Catch ex As Exception
            ' Any failure is reported in an error box. Steps that finished before the failure are
            ' not undone.
            MessageBox.Show("Error en AdjuntarPDFBarButtonItem_ItemClick: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
End Class
