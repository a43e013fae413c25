' Runs the ribbon actions for a grid of received invoices. Batch actions can mark the checked
' invoices as paid, clear their scheduled status, or check each invoice and its linked payments
' against the SAT status service. Other actions open an import dialog, open the find panel, and
' show a print preview of one invoice's import history. Every batch action reads its rows from
' TempGridCheckMarksSelection, reloads each document through CLS_ComprobanteBAL, and writes
' changes back through that layer. It then either sets the bound DataRowView fields or runs the
' search button again. Each batch shows a progress control, calls Application.DoEvents between
' rows, and clears the check-mark selection in Finally on every exit path.
Imports LORVAVEX.MINETRA.WinForms.Common
Imports LORVAVEX.MINETRA.Satelites.Facturak
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
Imports System.Xml
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.Interfaces
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer
Imports LORVAVEX.MINETRA.WinForms
Imports LORVAVEX.PROCNASA.GLOBAL
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid


Partial Public Class ReceivedInvoicesForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

    ''' <summary>
    ''' Marks each checked invoice as paid after a Yes answer. Each row is reloaded by id and book
    ''' id. Cancelled and already-paid documents only get a message. The others get IsPaid set and
    ''' are saved with PagaComprobante. A positive return sets the grid row's IsPaid to 1. An
    ''' exception stops the loop at the failing row, and rows saved before it stay saved.
    ''' </summary>
    Private Sub IsPaidBarButtonItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) _
        Handles iPagado.ItemClick

        Dim IdFac As Integer
        Dim FacBookId As Integer

        ' Becomes True once any save returns a positive count. For example, with three rows where
        ' two are already paid and one saves, the success message still appears once.
        Dim Procesado As Boolean = False

        Try
            Dim ComprobanteBAL = New Facturak.BusinessLayer.CLS_ComprobanteBAL

            ' This early exit is inside Try, so Finally still hides the progress control and
            ' clears the selection.
            If TempGridCheckMarksSelection.SelectedCount = 0 Then
                MessageBox.Show("No se ha seleccionado ningun Documento para [Pagar].")
                Exit Sub
            End If

            If MessageBox.Show("¿Desea Pagar la(s) [" & (TempGridCheckMarksSelection.SelectedCount).ToString & "] factura(s) seleccionada(s)?", "Seleccione una opción", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                XtraProgressControl1.Visible = True
                XtraProgressControl1.BringToFront()

                XtraProgressControl1.Reset()

                ' MaxValue equals the row count, so each PerformStep advances one row. With 4
                ' checked rows, 4 steps fill the bar.
                XtraProgressControl1.MaxValue = TempGridCheckMarksSelection.SelectedCount

                ' Lets the progress control paint before the loop keeps the UI thread busy.
                Application.DoEvents()

                For sx As Integer = 0 To TempGridCheckMarksSelection.SelectedCount - 1
                    ' CInt converts the boxed column value. A DBNull num_doc throws, and the batch
                    ' ends in the Catch.
                    IdFac = CInt(CType(Me.TempGridCheckMarksSelection.GetSelectedRow(sx), DataRowView)("num_doc"))
                    FacBookId = CInt(CType(Me.TempGridCheckMarksSelection.GetSelectedRow(sx), DataRowView)("BookId"))
                    Dim Folio = CType(Me.TempGridCheckMarksSelection.GetSelectedRow(sx), DataRowView)("FolioSeries").ToString()
                    ' IIf evaluates both arguments before choosing, so the Email cell is read
                    ' twice. A DBNull value becomes an empty string.
                    Dim Email As String = IIf(IsDBNull(CType(Me.TempGridCheckMarksSelection.
                         GetSelectedRow(sx), DataRowView)("Email")) = True, "",
                                        CType(Me.TempGridCheckMarksSelection.GetSelectedRow(sx),
                                       DataRowView)("Email"))

                    '---*******── PAGO FACTURAS---*****
                    Dim vComp As New Facturak.CLS_ComprobanteInfo
                    vComp.Id = IdFac
                    vComp.ComprobanteBookId = FacBookId

                    ' GetComprobante returns the object that replaces vComp. The id and book id
                    ' set just above serve as the lookup key.
                    vComp = ComprobanteBAL.GetComprobante(vComp)

                    ' FolioSeries is set after loading, so the series text in the messages below
                    ' and the object given to PagaComprobante both carry this literal.
                    vComp.FolioSeries = "Recibidas"

                    ' The cancelled check comes first, so a document that is both cancelled and
                    ' paid is reported as cancelled.
                    If vComp.IsCancelled Then
                        MessageBox.Show("El Comprobante, Serie: " & vComp.FolioSeries & " Folio: " & vComp.FolioNumber &
                                        " está Cancelado.", "Presione el botón para continuar", MessageBoxButtons.OK,
                                        MessageBoxIcon.Information)
                    ElseIf vComp.IsPaid Then
                        MessageBox.Show("El Comprobante, Serie: " & vComp.FolioSeries & " Folio: " & vComp.FolioNumber &
                                        " ya está [Pagado].", "Presione el botón para continuar", MessageBoxButtons.OK,
                                        MessageBoxIcon.Information)
                    Else
                        vComp.IsPaid = True

                        ' Only a positive return changes the grid row and counts as processed.
                        ' Setting IsPaid to 1 makes the unbound Image column show 0 through
                        ' GridView1_CustomUnboundColumnData.
                        If ComprobanteBAL.PagaComprobante(vComp) > 0 Then
                            CType(Me.TempGridCheckMarksSelection.GetSelectedRow(sx), DataRowView)("IsPaid") = 1
                            Procesado = True
                        End If
                    End If

                    ' Steps for skipped rows too, so the bar reaches MaxValue once the loop ends.
                    XtraProgressControl1.PerformStep()
                    Application.DoEvents()
                Next

                ' Finally hides the control again, which covers exceptions and the early Exit Sub.
                XtraProgressControl1.Visible = False

                If Procesado Then
                    MessageBox.Show("Comprobantes [Pagados] correctamente", "Presione el boton para continuar",
                                    MessageBoxButtons.OK,
                                    MessageBoxIcon.Information)
                End If
            End If

        Catch ex As Exception
            ' Prefixes the handler name so the source of the error shows in the message.
            MessageBox.Show($"IsPaidBarButtonItem_ItemClick: {ex.Message}")
        Finally
            XtraProgressControl1.Visible = False
            ' Unchecks every row after each outcome, including a No answer at the prompt.
            TempGridCheckMarksSelection.ClearSelection()
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same flow as the paid action but without the cancelled or paid checks. Every
    ''' checked row is loaded, IsProgramado is set to False, and the row is saved through the same
    ''' PagaComprobante call. A positive return sets the grid row's IsProgramado to 0.
    ''' </summary>
    Private Sub IsCancelEstatusPaid_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) _
        Handles iCancelEstatusPaid.ItemClick
        Dim ComprobanteBAL As CLS_ComprobanteBAL
        Dim IdFac As Integer
        Dim FacBookId As Integer

        Dim Procesado As Boolean = False

        Try

            ComprobanteBAL = New Facturak.BusinessLayer.CLS_ComprobanteBAL

            If TempGridCheckMarksSelection.SelectedCount = 0 Then
                MessageBox.Show("No se ha seleccionado ningun Documento.")
                Exit Sub
            End If

            If MessageBox.Show("¿Desea Remover el estatus programado de la(s) [" & (TempGridCheckMarksSelection.SelectedCount).ToString & "] factura(s) seleccionada(s)?", "Seleccione una opción", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                XtraProgressControl1.Visible = True
                XtraProgressControl1.BringToFront()

                XtraProgressControl1.Reset()

                XtraProgressControl1.MaxValue = TempGridCheckMarksSelection.SelectedCount

                Application.DoEvents()

                For sx As Integer = 0 To TempGridCheckMarksSelection.SelectedCount - 1
                    ' Assigns the Object column value to an Integer by implicit conversion, so a
                    ' DBNull value throws at run time.
                    IdFac = CType(Me.TempGridCheckMarksSelection.GetSelectedRow(sx), DataRowView)("num_doc")
                    FacBookId = CType(Me.TempGridCheckMarksSelection.GetSelectedRow(sx), DataRowView)("BookId")
                    Dim Folio = CType(Me.TempGridCheckMarksSelection.GetSelectedRow(sx), DataRowView)("FolioSeries").ToString()
                    Dim Email As String = IIf(IsDBNull(CType(Me.TempGridCheckMarksSelection.
                         GetSelectedRow(sx), DataRowView)("Email")) = True, "",
                                        CType(Me.TempGridCheckMarksSelection.GetSelectedRow(sx),
                                       DataRowView)("Email"))

                    '---*******── PAGO FACTURAS---*****
                    Dim vComp As New Facturak.CLS_ComprobanteInfo
                    vComp.Id = IdFac
                    vComp.ComprobanteBookId = FacBookId

                    vComp = ComprobanteBAL.GetComprobante(vComp)

                    vComp.FolioSeries = "Recibidas"
                    ' Rows that are already unscheduled are saved again and still count as
                    ' processed when the save returns more than 0.
                    vComp.IsProgramado = False

                    ' PagaComprobante receives the whole reloaded object with only FolioSeries and
                    ' IsProgramado changed.
                    If ComprobanteBAL.PagaComprobante(vComp) > 0 Then
                        CType(Me.TempGridCheckMarksSelection.GetSelectedRow(sx), DataRowView)("IsProgramado") = 0
                        Procesado = True
                    End If

                    XtraProgressControl1.PerformStep()
                    Application.DoEvents()
                Next

                XtraProgressControl1.Visible = False

                If Procesado Then
                    MessageBox.Show("Estatus [Actualizado] correctamente", "Presione el boton para continuar", MessageBoxButtons.OK,
                                    MessageBoxIcon.Information)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show($"IsCancelEstatusPaid_ItemClick: {ex.Message}")
        Finally
            XtraProgressControl1.Visible = False
            TempGridCheckMarksSelection.ClearSelection()
        End Try
    End Sub

    Private Sub CbbBarButtonItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) _
        Handles CbbBarButtonItem.ItemClick
        ' The form is created before Try so Finally can dispose it whether or not ShowDialog
        ' throws.
        Dim frm = New LORVAVEX.MINETRA.Satelites.ValidaNET.ReceivedCbbImportForm

        Try

            ' ShowDialog(Me) makes this form the owner and blocks until the import dialog closes.
            Call frm.ShowDialog(Me)

        Catch ex As Exception
            MessageBox.Show($"CbbBarButtonItem_ItemClick: {ex.Message}")
        Finally
            frm.Dispose()
        End Try

    End Sub

    Private Sub SearchBarButtonItem1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) _
        Handles SearchBarButtonItem1.ItemClick
        ' Opens the built-in search panel of GridView1.
        GridView1.ShowFindPanel()
    End Sub

    ''' <summary>
    ''' Accepts exactly one checked invoice. With none it returns silently. With two or more it
    ''' throws, and the Catch shows the text. It loads that UUID's import table into GridControl2
    ''' and opens a print preview of GridView2.
    ''' </summary>
    Private Sub HistorialBarButtonItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) _
        Handles HistorialBarButtonItem.ItemClick
        Try
            If TempGridCheckMarksSelection.SelectedCount = 0 Then
                Return
            ElseIf TempGridCheckMarksSelection.SelectedCount > 1 Then
                Throw New Exception("por el momento solo puedes seleccionar un comprobante.")
            End If

            Dim ds_comp As DataTable = Nothing
            Dim impCfdBal As New CLS_ImportCFDBAL

            For sx As Integer = 0 To Me.TempGridCheckMarksSelection.SelectedCount - 1

                ' The single-row guard above makes the loop run once, so index 0 and sx select the
                ' same row.
                Dim uuid As String = CStr(CType(Me.TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("UUID"))
                Dim tmp_ds_comp = impCfdBal.GetImportCFDtable(uuid)

                If ds_comp Is Nothing Then
                    ' Clone copies the columns without rows, and ImportRow then copies each row
                    ' with its values into this table.
                    ds_comp = tmp_ds_comp.Clone
                End If

                For Each itmp As DataRow In tmp_ds_comp.Rows
                    ds_comp.ImportRow(itmp)
                Next
            Next

            ' Replaces whatever GridControl2 was bound to before.
            Me.GridControl2.DataSource = ds_comp

            Me.GridView2.ShowPrintPreview()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the unbound "Image" column. It returns 0 when IsPaid is true and 1 when IsProgramado
    ''' is true and the invoice is unpaid. Otherwise it leaves e.Value unset. Paid wins over
    ''' scheduled: IsPaid=1 with IsProgramado=1 gives 0. DBNull in either field counts as False.
    ''' </summary>
    Private Sub GridView1_CustomUnboundColumnData(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDataEventArgs) _
        Handles GridView1.CustomUnboundColumnData
        Dim vIsProgramado As Boolean = False

        If e.Column.FieldName = "Image" Then
            If e.IsGetData Then
                Dim View As GridView = CType(sender, GridView)

                ' Only the chosen IIf result is converted to Boolean, so a DBNull IsProgramado
                ' becomes False instead of failing.
                vIsProgramado = IIf(Not IsDBNull(CType(e.Row, DataRowView)("IsProgramado")), CType(e.Row, DataRowView)("IsProgramado"),
                                    False)


                If CType(IIf(Not IsDBNull(CType(e.Row, DataRowView)("IsPaid")), CType(e.Row, DataRowView)("IsPaid"),
                             False), Boolean) = True Then
                    e.Value = 0
                ElseIf vIsProgramado = True Then
                    e.Value = 1
                Else
                    ' Leaves e.Value unset for rows that are neither paid nor scheduled.
                    Exit Sub
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' For each checked row, reloads the invoice by UUID from book "eFact_ReceivedCFD" and reads
    ''' its total and MetodoPago from the stored XML. It then asks EstatusAnteSAT for the SAT
    ''' status. "VIGENTE" clears IsCancelled and isCancelledSAT, and "CANCELADO" sets both. Either
    ''' way the invoice is saved with SetComprobanteVigente, and the same is done for each payment
    ''' linked in the row's "Pagos" view. Any other status counts as not found. A summary shows the
    ''' counters.
    ''' </summary>
    Private Sub btnValidarContraSAT_ItemClick(sender As Object, e As ItemClickEventArgs) _
        Handles btnValidarContraSAT.ItemClick
        ' ComprobantesCanceladosSistema counts invoices already cancelled before the check.
        ' ComprobantesCanceladosSAT counts those SAT reports as cancelled.
        Dim ComprobantesCanceladosSAT As Integer = 0
        Dim ComprobantesCanceladosSistema As Integer = 0
        Dim ComprobantesNoEncontradosSat As Integer = 0

        ' ActualEsCancel holds the cancel flag loaded before the check, and Nva_EsCanccel holds
        ' the flag re-read after saving. Only a difference between them calls ActualizaEnGuardata.
        ' The payment loop reuses both variables, overwriting them for each document.
        Dim ActualEsCancel As Boolean = False
        Dim Nva_EsCanccel As Boolean = False

        '-----------------------------------------
        Dim PagosCanceladosSAT As Integer = 0
        Dim PagosCanceladosSistema As Integer = 0
        Dim PagosNoEncontradosSat As Integer = 0

        '-----------------------------------------

        ProgressPanel1.Visible = True

        Try

            ' Exit Sub here still runs Finally, so a click with nothing checked also resets the
            ' cursor and clicks SearchBarButtonItem.
            If TempGridCheckMarksSelection.SelectedCount = 0 Then
                MessageBox.Show("No se ha seleccionado ninguna Factura para Validar.")
                Exit Sub
            Else
                If TempGridCheckMarksSelection.SelectedCount > 0 Then
                    For iX As Integer = 0 To TempGridCheckMarksSelection.SelectedCount - 1
                        ' Shows the 1-based position, for example "Validando Facturas ... 3 de 5"
                        ' for the third of five rows.
                        ProgressPanel1.Description =
                            String.Format("Validando Facturas ... {0} de {1}", (iX + 1).ToString,
                                          TempGridCheckMarksSelection.SelectedCount.ToString)

                        Application.DoEvents()

                        Dim IdFac = CInt(CType(Me.TempGridCheckMarksSelection.GetSelectedRow(iX), DataRowView)("num_doc"))
                        ' Looks up the book id by name on every row. The id, book id and folio set
                        ' on vComp below are discarded when the UUID lookup replaces vComp.
                        Dim FacBookId As Integer = (New CLS_Book).GetId("eFact_ReceivedCFD")
                        Dim Folio As String =
                                CType(Me.TempGridCheckMarksSelection.GetSelectedRow(iX), DataRowView)("FolioSeries").ToString()
                        Dim UUID = CType(Me.TempGridCheckMarksSelection.GetSelectedRow(iX), DataRowView)("UUID").ToString()

                        Dim baLReceived = New BusinessLayer.CLS_ComprobanteBAL
                        Dim vComp As New Facturak.CLS_ComprobanteInfo
                        vComp.Id = IdFac
                        vComp.ComprobanteBookId = FacBookId
                        vComp.FolioSeries = Folio

                        vComp = baLReceived.GetComprobante(UUID, "eFact_ReceivedCFD")

                        ' A missing document or an Id of 0 skips the row without adding to any
                        ' counter.
                        If Not (vComp Is Nothing) AndAlso (vComp.Id > 0) Then

                            ActualEsCancel = vComp.IsCancelled

                            If vComp.IsCancelled Then
                                ComprobantesCanceladosSistema += 1
                            End If

                            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                            '          NVA FORMA DE VALIDACION DE EL SAT
                            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                            Dim es_cancel As Boolean = True
                            ' Set True for either recognized SAT answer, so it marks that SAT
                            ' returned a usable status. es_cancel then holds True for VIGENTE and
                            ' False for CANCELADO.
                            Dim estadoSatEsCancelada As Boolean = False

                            Dim xmldoc As New System.Xml.XmlDocument
                            Dim dsComprobante As New DataSet()
                            ' XML that fails to parse throws, which ends the whole batch in the
                            ' Catch; later rows go unchecked.
                            xmldoc.LoadXml(vComp.CFDXML)

                            Dim xmlReader As System.Xml.XmlNodeReader = New System.Xml.XmlNodeReader(xmldoc)
                            ' DataSet.ReadXml infers tables from the XML. The first inferred
                            ' table's first row supplies the "total" and "MetodoPago" values read
                            ' below, and a missing column throws.
                            dsComprobante.ReadXml(xmlReader)

                            Dim dt_tabla_factura As New DataTable
                            dt_tabla_factura = dsComprobante.Tables(0)
                            ' Converts the total from its string form with CType, which uses the
                            ' current culture's number format.
                            Dim Monto_Factura As Decimal = CType(dt_tabla_factura.Rows(0)("total").ToString(), Decimal)

                            ' The total is passed as a Double together with both RFCs and the
                            ' UUID.
                            Dim estado_Sat = baLReceived.EstatusAnteSAT(vComp.EmisorRFC, vComp.ReceptorRfc,
                                                                        Convert.ToDouble(Monto_Factura), vComp.UUID)

                            ' Only an exact "PPD" triggers ValidarPagosSat, and it runs before the
                            ' invoice's own SAT status is applied.
                            If dt_tabla_factura.Rows(0)("MetodoPago").ToString() = "PPD" Then
                                ValidarPagosSat(vComp.UUID)
                            End If

                            ' "VIGENTE" leads to the Else branch that clears both cancel flags.
                            ' "CANCELADO" leads to the counted branch that sets them. Any other
                            ' string leaves estadoSatEsCancelada False, and the row is counted as
                            ' not found.
                            If estado_Sat = "VIGENTE" Or estado_Sat = "CANCELADO" Then
                                estadoSatEsCancelada = True
                                If estado_Sat = "VIGENTE" Then es_cancel = True
                                If estado_Sat = "CANCELADO" Then es_cancel = False
                            End If

                            If estadoSatEsCancelada = True Then
                                If es_cancel = False Then
                                    ComprobantesCanceladosSAT += 1

                                    ' The cancellation dates are set only on the transition to
                                    ' cancelled, so existing dates are kept on later checks.
                                    If vComp.isCancelledSAT = False Then
                                        vComp.CancelledOnSAT = Date.Now
                                    End If

                                    If vComp.IsCancelled = False Then
                                        vComp.CancelledOn = Date.Now
                                    End If

                                    vComp.IsCancelled = True
                                    vComp.isCancelledSAT = True

                                Else

                                    vComp.IsCancelled = False
                                    vComp.isCancelledSAT = False
                                End If

                                ' Only a positive save re-reads the invoice and syncs Guardata.
                                ' The re-read gives the stored flag to compare against
                                ' ActualEsCancel.
                                If baLReceived.SetComprobanteVigente(vComp) > 0 Then
                                    ' Actualiza GUARDATA
                                    vComp = baLReceived.GetComprobante(vComp.UUID, "eFact_ReceivedCFD")
                                    Nva_EsCanccel = vComp.IsCancelled
                                    If ActualEsCancel <> Nva_EsCanccel Then
                                        ActualizaEnGuardata(vComp)
                                    End If
                                    ' These form fields are read whether or not
                                    ' ActualizaEnGuardata ran for this document.
                                    If seActualizoEnGuardata Then
                                        vComp.IsCancelledInGuardata = CanceladoEnGuardata
                                    End If
                                    ' Called after every successful save, even when the cancel
                                    ' flag did not change.
                                    baLReceived.SetEstatusDeComprobanteRespectoAGuardata(vComp)
                                End If

                                '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                                '++++++++++++ PAGOS DE LAS FACTURAS PPD +++++++++++++++++++++++++++++++++++
                                '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

                                Dim rows_pagos() As DataRow =
                                    TryCast(Me.TempGridCheckMarksSelection.GetSelectedRow(iX)("Pagos"), DataView).
                                        Table.Select(String.Format("UUID= '{0}'", UUID))

                                ' Payments are loaded by UUID alone through
                                ' CLS_ReceivedComprobanteBAL, but their status is written through
                                ' baLReceived. This block runs only when SAT returned a recognized
                                ' invoice status.
                                Dim Business As New BusinessLayer.CLS_ReceivedComprobanteBAL
                                Dim VComp_pagos As New CLS_ComprobanteInfo

                                ' rows_pagos comes from filtering the whole underlying table of
                                ' the row's "Pagos" view by this invoice's UUID. Each match
                                ' supplies a payment UUID in "PUUID".
                                For ixx = 0 To rows_pagos.Count - 1

                                    Dim es_cancel_pagos As Boolean = True
                                    Dim estadoSatEsCancelada_pagos As Boolean = False

                                    Dim UUIDPago = rows_pagos(ixx)("PUUID").ToString()
                                    VComp_pagos = Business.GetComprobante(UUIDPago)

                                    ' Payments that fail to load are skipped and do not count
                                    ' toward any payment total.
                                    If Not (VComp_pagos Is Nothing) AndAlso (VComp_pagos.Id > 0) Then

                                        ' Reuses ActualEsCancel for this payment's original flag,
                                        ' replacing the invoice value.
                                        ActualEsCancel = VComp_pagos.IsCancelled

                                        If VComp_pagos.IsCancelled = True Then
                                            PagosCanceladosSistema = PagosCanceladosSistema + 1
                                        End If

                                        ' Payments are checked without an amount, so Nothing is
                                        ' passed where invoices pass their total.
                                        Dim estado_SatPagos = baLReceived.EstatusAnteSAT(VComp_pagos.EmisorRFC.ToString, VComp_pagos.ReceptorRfc.ToString, Nothing, VComp_pagos.UUID)
                                        ' The raw SAT answer is kept on the payment object in
                                        ' EstatusSAT.
                                        VComp_pagos.EstatusSAT = estado_SatPagos

                                        If estado_SatPagos = "VIGENTE" Or estado_SatPagos = "CANCELADO" Then
                                            estadoSatEsCancelada_pagos = True
                                            If estado_SatPagos = "VIGENTE" Then es_cancel_pagos = True
                                            If estado_SatPagos = "CANCELADO" Then es_cancel_pagos = False
                                        End If

                                        If estadoSatEsCancelada_pagos = True Then
                                            If es_cancel_pagos = False Then

                                                PagosCanceladosSAT += 1

                                                ' As with invoices, the dates are set only when a
                                                ' payment first becomes cancelled.
                                                If VComp_pagos.isCancelledSAT = False Then
                                                    VComp_pagos.CancelledOnSAT = Date.Now
                                                End If

                                                If VComp_pagos.IsCancelled = False Then
                                                    VComp_pagos.CancelledOn = Date.Now
                                                End If

                                                VComp_pagos.IsCancelled = True
                                                VComp_pagos.isCancelledSAT = True
                                            Else
                                                VComp_pagos.IsCancelled = False
                                                VComp_pagos.isCancelledSAT = False
                                            End If

                                            If baLReceived.SetComprobanteVigente(VComp_pagos) > 0 Then
                                                ' Actualiza GUARDATA
                                                VComp_pagos = baLReceived.GetComprobante(VComp_pagos.UUID, "eFact_ReceivedCFD")
                                                Nva_EsCanccel = VComp_pagos.IsCancelled
                                                If ActualEsCancel <> Nva_EsCanccel Then
                                                    ActualizaEnGuardata(VComp_pagos)
                                                End If
                                                If seActualizoEnGuardata Then
                                                    VComp_pagos.IsCancelledInGuardata = CanceladoEnGuardata
                                                End If
                                                baLReceived.SetEstatusDeComprobanteRespectoAGuardata(VComp_pagos)
                                            End If
                                        Else
                                            ' Only loaded payments with an unrecognized SAT answer
                                            ' reach this counter.
                                            PagosNoEncontradosSat = PagosNoEncontradosSat + 1
                                        End If
                                    End If
                                Next
                            Else
                                ' Counts invoices whose SAT answer was neither "VIGENTE" nor
                                ' "CANCELADO".
                                ComprobantesNoEncontradosSat += 1
                            End If
                        End If
                    Next

                    ProgressPanel1.Visible = False

                    ' The summary appears only when the loop finishes. An exception skips it and
                    ' shows the exception text instead.
                    MessageBox.Show("El proceso de validación ha finalizado, se encontraron: " & vbCrLf &
                                    ComprobantesCanceladosSAT.ToString & " comprobantes cancelados en SAT." & vbCrLf &
                                    ComprobantesCanceladosSistema.ToString & " comprobantes cancelados en el Sistema." & vbCrLf &
                                    ComprobantesNoEncontradosSat.ToString & " comprobantes NO encontrados en el SAT." & vbCrLf &
                                    "Los comprobantes han sido actualizados en base a la información del SAT, de la siguiente manera: " & vbCrLf &
                                    ComprobantesCanceladosSAT.ToString & " comprobantes cancelados en SAT." & vbCrLf &
                                    ComprobantesCanceladosSistema.ToString & " comprobantes cancelados en el Sistema." & vbCrLf &
                                    "Los PAGOS han sido actualizados en base a la información del SAT, de la siguiente manera: " & vbCrLf &
                                    PagosCanceladosSAT.ToString & " pagos cancelados en el SAT" & vbCrLf &
                                    PagosCanceladosSistema.ToString & " pagos cancelados en el Sistema" & vbCrLf &
                                    PagosNoEncontradosSat.ToString & " pagos NO encontrados en el SAT." & vbCrLf,
                                    "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If

        Catch ex As Exception
            ' Shows any failure as an information message; documents processed before it keep
            ' their saved state.
            MessageBox.Show(ex.Message, "Informacion ", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            ProgressPanel1.Visible = False
            TempGridCheckMarksSelection.ClearSelection()

            ' Finally clears the program message, sets bEnableEvents, and restores the default
            ' cursor on every exit.
            MyBase.SetProgramMessage("")
            bEnableEvents = True
            Me.Cursor = Cursors.Default

            ' Runs the search button's handler after every outcome, including the empty-selection
            ' exit.
            SearchBarButtonItem.PerformClick()
        End Try
    End Sub

    ''' <summary>
    ''' Maps Spanish month names, compared case-insensitively, to 1–12 and also accepts "february".
    ''' For example, "Marzo" gives 3 and "March" gives 0. ToLower throws when MesName is Nothing.
    ''' </summary>
    Private Function GetMesNumber(MesName As String) As Integer
        Select Case (MesName).ToLower
            Case "enero"
                Return 1
            Case "febrero"
                Return 2
            Case "february"
                Return 2
            Case "marzo"
                Return 3
            Case "abril"
                Return 4
            Case "mayo"
                Return 5
            Case "junio"
                Return 6
            Case "julio"
                Return 7
            Case "agosto"
                Return 8
            Case "septiembre"
                Return 9
            Case "octubre"
                Return 10
            Case "noviembre"
                Return 11
            Case "diciembre"
                Return 12
            Case Else
                Return 0
        End Select

    End Function

    ''' <summary>
    ''' Adds a new CheckEdit repository item to GridControl1 with a user-defined check style.
    ''' Checked cells in the "isCancelled" column draw the Delete resource image. A missing
    ''' "isCancelled" column throws a NullReferenceException. Appending String.Empty leaves the
    ''' caption unchanged.
    ''' </summary>
    Private Sub CreateImageColumn()
        ' Create the check editor.
        Dim pictureEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit =
                TryCast(Me.GridControl1.RepositoryItems.Add("CheckEdit"), DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit)
        pictureEdit1.PictureChecked = My.Resources.Resources.Delete
        pictureEdit1.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.UserDefined

        ' Assign this repository to the "isCancelled" column  
        GridView1.Columns("isCancelled").ColumnEdit = pictureEdit1

        ' Change the column caption to make it more intuitive  
        GridView1.Columns("isCancelled").Caption = GridView1.Columns("isCancelled").Caption & String.Empty

    End Sub

    ''' <summary>
    ''' Adds a read-only "Docs." column bound to the "HASATTACHMENT" field. A Warning image marks rows
    ''' where the field is true.
    ''' </summary>
    Private Sub CreateAttachedDocumentsColumn()

        'Create the check editor.

        ' Add an additional column to the grid.
        Dim _GridColumnDigital As DevExpress.XtraGrid.Columns.GridColumn =
                New DevExpress.XtraGrid.Columns.GridColumn With {
                    .Name = "GridColumnDigital",
                    .Caption = "Docs.",
                    .FieldName = "HASATTACHMENT"
                }
        ' AllowEdit False keeps cells from opening an editor, and ReadOnly blocks value changes.
        _GridColumnDigital.OptionsColumn.AllowEdit = False
        _GridColumnDigital.OptionsColumn.ReadOnly = True
        Me.GridView1.Columns.Add(_GridColumnDigital)

        ' Columns("HASATTACHMENT") below finds the column just added by its field name. Each call
        ' adds another repository item to GridControl1.
        Dim pictureEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit =
                TryCast(Me.GridControl1.RepositoryItems.Add("CheckEdit"), DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit)
        pictureEdit1.PictureChecked = My.Resources.Resources.Warning
        pictureEdit1.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.UserDefined

        ' Assign this repository to the "HASATTACHMENT" column  
        Me.GridView1.Columns("HASATTACHMENT").ColumnEdit = pictureEdit1

        ' Change the column caption to make it more intuitive  
        Me.GridView1.Columns("HASATTACHMENT").Caption = Me.GridView1.Columns("HASATTACHMENT").Caption & String.Empty

    End Sub

    ''' <summary>
    ''' Starts fName with its folder as the working directory and passes the current login, password
    ''' and sParm as space-separated arguments, trimmed. For example, an empty sParm gives "login
    ''' password". InStrRev is 1-based, so "C:\Apps\tool.exe" gives position 8 and the folder
    ''' "C:\Apps\". Start does not wait for the process, and any failure shows a message naming
    ''' fName.
    ''' </summary>
    Public Sub startExe(fName As String, sParm As String)
        Dim setpro As New Process()
        Dim Folder As String

        Try

            Folder = fName
            Folder = Folder.Substring(0, InStrRev(Folder, "\"))

            Dim StInf As New ProcessStartInfo(fName)
            StInf.WorkingDirectory = Folder
            StInf.Arguments = String.Format("{0} {1} {2}", gUsuario.Login, gUsuario.Password, sParm).Trim

            setpro.StartInfo = StInf
            setpro.Start()
        Catch err As Exception
            MessageBox.Show("No fue posible ejecutar " & fName, "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

End Class
