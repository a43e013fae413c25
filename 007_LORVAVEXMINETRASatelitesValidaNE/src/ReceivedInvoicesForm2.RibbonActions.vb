' Builds the received-invoice search grid and handles the ribbon commands that act on its rows.
' The search loads invoices for a date range and a selected user, then loads the payment rows tied
' to them. It drops invoices referenced as a payment's PUUID and flags invoices that have
' payments. The result is bound to the grid as a master-detail DataSet. The export,
' digitalization, schedule and pay handlers read the focused row or the check-mark selection
' (TempGridCheckMarksSelection) left by that search. Most handlers share the bEnableEvents flag to
' block re-entry while one runs.
Imports DevExpress.Utils
Imports DevExpress.Utils.DragDrop
Imports DevExpress.XtraGrid.Columns
Imports LORVAVEX.PROCNASA.GLOBAL
Imports LORVAVEX.MINETRA.WinForms
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.Common
Imports LORVAVEX.PROCNASA.GLOBAL.SERVICETASK
Imports LORVAVEX.MINETRA.WinForms.Common

Imports LORVAVEX.Excepciones

Imports ImportCore
Imports System.Data.SqlClient
Imports LORVAVEX.ImportFiles
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraBars
Imports LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms
Imports LORVAVEX.MINETRA.Satelites.Facturak
Imports LORVAVEX.MINETRA.Satelites.Facturak.CLS_ComprobanteInfo

Partial Public Class ReceivedInvoicesForm2
    Inherits WinForms.eBookGeneralRibbonForm

#Region "Campos"

#End Region


#Region "Busqueda:"

    ''' <summary>
    ''' Loads the grid in stages: invoice rows for the date range, payment rows matched by UUID,
    ''' extra payment rows built from a second table, then a DataSet joining them. Any exception is
    ''' shown in a message box and the grid keeps its previous source.
    ''' </summary>
    Private Sub busqueda()

        Me.Cursor = Cursors.WaitCursor

        Try
            Dim BAL As Facturak.BusinessLayer.CLS_ComprobanteBAL = Nothing
            Dim CFDTable As DataTable = Nothing

            BAL = New Facturak.BusinessLayer.CLS_ComprobanteBAL
            BAL.ConnectionString = LORVAVEX.PROCNASA.GLOBAL.CONFIG.SystemConnectionString

            ' Empty editors default to a range from 1 Jan 2000 to today, so a search with nothing
            ' chosen still returns every row up to now.
            If YearBarEditItem.EditValue Is Nothing Then
                YearBarEditItem.DateTime = New Date(2000, 1, 1)
            End If
            If MonthBarEditItem.EditValue Is Nothing Then
                MonthBarEditItem.DateTime = Date.Now
            End If

            ' YearBarEditItem acts as the start date and MonthBarEditItem as the end date; a start
            ' after the end stops the search before any query runs.
            If YearBarEditItem.DateTime > MonthBarEditItem.DateTime Then
                MessageBox.Show("Es requerido un rango de fechas valido para realizar la busqueda")
                Exit Sub
            End If

            ' The end date is moved one day forward so invoices dated on the chosen end day are
            ' included; for example, an end of 10 March queries up to 11 March.
            CFDTable = BAL.GetComprobantesTable2("eFact_ReceivedCFD", YearBarEditItem.DateTime.ToShortDateString, MonthBarEditItem.DateTime.AddDays(1).ToShortDateString, UsrTextEdit.GetSelectedDataRow(0))

            Dim CFDTimbradoPagos As New List(Of DataRow)
            Dim strFiltroIn As String = String.Empty

            ' Rows with FolioSeries "PAG" are set aside; every other UUID is quoted and
            ' comma-joined, so UUIDs A and B give 'A','B' for the lookup below.
            If CFDTable IsNot Nothing AndAlso CFDTable.Rows.Count > 0 Then
                For Each Row As DataRow In CFDTable.Rows
                    If Row("FolioSeries").ToString = "PAG" Then
                        CFDTimbradoPagos.Add(Row)
                    Else
                        If strFiltroIn = String.Empty Then
                            strFiltroIn = String.Format("'{0}'", Row("UUID").ToString)
                        Else
                            strFiltroIn += String.Format(",'{0}'", Row("UUID").ToString)
                        End If
                    End If
                Next
            End If

            ' When no non-"PAG" rows exist the list passed here stays empty.
            Dim ComplementosTable As DataTable = (New Facturak.BusinessLayer.Complementos.CLS_RecepcionPagosBAL).GetComprobantesByUUIDs(strFiltroIn, eCFDDirection.eIn)

            If CFDTable IsNot Nothing AndAlso CFDTable.Rows.Count > 0 Then
                Dim dv As New DataView(CFDTable)
                dv.Sort = "FolioSeries,FolioNumber"

            End If

            ' Any invoice whose UUID appears as a payment row's PUUID is deleted, so those rows
            ' drop out of the later Select calls and the grid view.
            For i As Integer = 0 To CFDTable.Rows.Count - 1
                Dim Row As DataRow
                Row = CFDTable.Rows(i)

                For Each RowC As DataRow In ComplementosTable.Rows
                    If Row("UUID").ToString = RowC("PUUID").ToString Then
                        Row.Delete()
                        Exit For
                    End If
                Next
            Next

            Dim ComplementosTable2 As Object

            ComplementosTable2 = ComplementosTable

            ' Marks every remaining invoice that has at least one payment row with the same UUID,
            ' so the grid can show that payments exist.
            For Each _row As DataRow In ComplementosTable.Rows

                Dim _Rows As DataRow() = CFDTable.Select(String.Format("UUID='{0}'", _row("UUID")))

                If _Rows.Length > 0 Then
                    For Each _MatchRow As DataRow In _Rows
                        _MatchRow("Complementos") = True
                    Next
                End If

            Next

            ' An empty result may carry no schema; these columns are added so the UUID Select
            ' calls and the UUID relation below can run against it.
            If ComplementosTable2.Columns.Count() = 0 Then
                ComplementosTable2.Columns.Add("UUID", Type.GetType("System.String"))
                ComplementosTable2.Columns.Add("PUUID", Type.GetType("System.String"))
                ComplementosTable2.Columns.Add("PFecha", Type.GetType("System.String"))
                ComplementosTable2.Columns.Add("PImporte", Type.GetType("System.Decimal"))
                ComplementosTable2.Columns.Add("FolioSeries", Type.GetType("System.String"))
                ComplementosTable2.Columns.Add("FolioNumber", Type.GetType("System.String"))
                ComplementosTable2.Columns.Add("IsCancelled", Type.GetType("System.Boolean"))
                ComplementosTable2.Columns.Add("PBookId", Type.GetType("System.String"))
                ComplementosTable2.Columns.Add("PId", Type.GetType("System.String"))
            End If

            ' Same date bounds as the main query, including the extra day at the end, applied to
            ' invoices with Version 3.3 and MetodoDePago PUE.
            Dim CFDStr As String = "Version = '3.3' and MetodoDePago = 'PUE' and (InvoiceDate>='{0}' and InvoiceDate<'{1}')"

            Dim str1 As String = String.Format(CFDStr, YearBarEditItem.DateTime.ToShortDateString(), MonthBarEditItem.DateTime.AddDays(1).ToShortDateString())

            Dim SArchivosCargados As DataTable = BAL.GetDBTable("eFact_SRecibidas09", "UUID", str1)

            If SArchivosCargados IsNot Nothing AndAlso SArchivosCargados.Rows.Count > 0 Then

                For Each row As DataRow In SArchivosCargados.Rows

                    Dim DRNPago As DataRow()

                    ' Invoices that already have a payment row are left as they are, so no second
                    ' row is added for them.
                    DRNPago = ComplementosTable2.Select(String.Format("UUID = '{0}'", row("UUID")))

                    If DRNPago IsNot Nothing AndAlso DRNPago.Length > 0 Then

                    Else

                        Dim DRPago As DataRow()

                        DRPago = CFDTable.Select(String.Format("UUID = '{0}'", row("UUID")))

                        ' A new payment row is only created when the invoice is also in the grid
                        ' result; its date and amount are copied from the invoice itself, so the
                        ' invoice shows one payment equal to its Total.
                        If DRPago IsNot Nothing AndAlso DRPago.Length > 0 Then

                            Dim RowPago As DataRow

                            RowPago = ComplementosTable2.NewRow

                            RowPago("UUID") = DRPago(0)("UUID")
                            RowPago("PFecha") = DRPago(0)("InvoiceDate")
                            RowPago("PImporte") = DRPago(0)("Total")
                            RowPago("IsCancelled") = False
                            ComplementosTable2.Rows.Add(RowPago)

                        End If

                    End If
                Next

            End If

            Dim dsReporte As Data.DataSet

            If CFDTable IsNot Nothing AndAlso CFDTable.Rows.Count > 0 Then

                ' These table names are the keys used to fetch the master table back from the
                ' DataSet below.
                CFDTable.TableName = "Compr"
                ComplementosTable2.TableName = "Pag"

                dsReporte = New DataSet("Comp")
                dsReporte.Tables.Add(CFDTable)
                dsReporte.Tables.Add(ComplementosTable2)

                ' The relation links invoices to payments by UUID without creating constraints, so
                ' payment rows whose UUID has no invoice in the table do not cause an error.
                Dim Drel = New DataRelation("Pagos", CFDTable.Columns("UUID"), ComplementosTable2.Columns("UUID"), False)
                dsReporte.Relations.Add(Drel)

                If CFDTable IsNot Nothing Then
                    Dim _dv As New DataView(dsReporte.Tables("Compr"))
                    ' The grid binds to a sorted view of the master table, and its relation gives
                    ' each invoice a detail list of its payments.
                    _dv.Sort = "EmisorName,FolioSeries,FolioNumber"

                    Me.GridControl1.DataSource = _dv
                    Me.GridView1.BestFitColumns()

                    ' Keeps the check-mark column and the first data column in view when the grid
                    ' scrolls sideways.
                    TempGridCheckMarksSelection.CheckMarkColumn.Fixed = FixedStyle.Left
                    Me.GridView1.Columns(0).Fixed = FixedStyle.Left
                End If

            Else
                ' With no invoices the grid is cleared rather than left showing an earlier search.
                Me.GridControl1.DataSource = Nothing
            End If

        Catch ex As Exception
            MessageBox.Show("Busqueda:" + ex.Message)

        Finally
            ' The cursor is restored even when the search exits early on an invalid range or
            ' fails.
            Me.Cursor = Cursors.Default
        End Try


    End Sub

#End Region

#Region "Control de Eventos"

    ''' <summary>
    ''' Opens the digitalization viewer for the focused invoice; nothing happens when the grid is
    ''' empty or no row has focus.
    ''' </summary>
    Private Sub DigitalizacionBarButtonItem_ItemClick(sender As Object, e As ItemClickEventArgs) Handles DigitalizacionBarButtonItem.ItemClick

        ' A handler already running has set this flag to False; returning here stops a second
        ' click from starting another run.
        If Not Me.bEnableEvents Then
            Return
        End If

        Me.bEnableEvents = False
        Me.Cursor = Cursors.WaitCursor

        Try

            If GridView1.RowCount > 0 Then
                If GridView1.GetFocusedRow IsNot Nothing Then

                    Dim EmisorRFC As String = (TryCast(GridView1.GetFocusedRow, DataRowView))("EmisorRFC").ToString()
                    Dim FolioNumber As String = (TryCast(GridView1.GetFocusedRow, DataRowView))("FolioNumber").ToString()
                    ' The document type is fixed, since every row in this grid is a received
                    ' invoice.
                    Dim TipoDocumento As String = "FactRecibidas" 'Factura recibida 

                    Dim CVE_BLOQ As String = (TryCast(GridView1.GetFocusedRow, DataRowView))("BookId").ToString()
                    Dim NUM_DOC As String = (TryCast(GridView1.GetFocusedRow, DataRowView))("NUM_DOC").ToString()

                    SetProgramMessage("Espere un momento por favor...")

                    ' The format string only uses slots 2 to 7, so the command line is "VISOR",
                    ' RFC, type, folio, book id and document number joined by spaces; the login
                    ' and password in slots 0 and 1 are not written to it.
                    Dim Args As String() = New String() {gUsuario.Login, gUsuario.Password, "VISOR", EmisorRFC, TipoDocumento,
                                                          FolioNumber, CVE_BLOQ, NUM_DOC}

                    startExe("InterfaseDigitalizacion", String.Format("{2} {3} {4} {5} {6} {7}", Args))
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(String.Format("DigitalizacionBarButtonItem_ItemClick: {0}", ex.Message))
        Finally
            ' The status text, event flag and cursor are reset whether the launch succeeds or
            ' throws.
            SetProgramMessage("")
            Me.bEnableEvents = True
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Exports the XML of the check-marked invoices through the shared InvoiceFunctions field,
    ''' which is replaced with a new instance on each click.
    ''' </summary>
    Private Sub ExportXmlBarButtonItem_ItemClick(sender As Object, e As ItemClickEventArgs) Handles ExportXmlBarButtonItem.ItemClick
        If Not Me.bEnableEvents Then
            Return
        End If

        Me.bEnableEvents = False
        Me.Cursor = Cursors.WaitCursor
        Try

            ' Nothing here requires a selection, so any empty-selection handling is left to the
            ' export call.
            SetProgramMessage("Exportando el xml de las facturas seleccionadas...")

            InvoiceFunctions = New eFacturasWinForms.CLS_Invoices
            InvoiceFunctions.ExportXML(TempGridCheckMarksSelection)

        Catch ex As Exception
            MessageBox.Show(String.Format("ExportarXMLBarLargeButtonItem_ItemClick: {0}", ex.Message))
        Finally
            SetProgramMessage("")
            Me.bEnableEvents = True
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the XML export, but it calls the PDF export with the selection and a second
    ''' argument of 1.
    ''' </summary>
    Private Sub ExportPdfBarButtonItem_ItemClick(sender As Object, e As ItemClickEventArgs) Handles ExportPdfBarButtonItem.ItemClick
        If Not Me.bEnableEvents Then
            Return
        End If

        Me.bEnableEvents = False
        Me.Cursor = Cursors.WaitCursor
        Try
            SetProgramMessage("Intentando exportar el pdf de las facturas seleccionadas...")

            InvoiceFunctions = New eFacturasWinForms.CLS_Invoices
            InvoiceFunctions.ExportPDF(TempGridCheckMarksSelection, 1)

        Catch ex As Exception
            MessageBox.Show(String.Format("BarLargeButtonItemExportarPDF_ItemClick: {0}", ex.Message))
        Finally
            SetProgramMessage("")
            Me.bEnableEvents = True
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Marks the check-marked invoices as scheduled for payment after the user confirms, skipping
    ''' any that are cancelled, paid or already scheduled. Unlike the other handlers, it does not
    ''' check or set bEnableEvents.
    ''' </summary>
    Private Sub IsProgramadoBarButtonItem_ItemClick(sender As Object, e As ItemClickEventArgs) Handles iProgramado.ItemClick

        Dim ComprobanteId As Integer
        Dim bookID As Integer

        Dim Actualizado As Boolean = False

        Try

            Dim BAL As New Facturak.BusinessLayer.CLS_ComprobanteBAL
            Dim Comprobante As CLS_ComprobanteInfo = Nothing

            ' With nothing checked only a message is shown; the Finally block still runs
            ' ClearSelection.
            If TempGridCheckMarksSelection.SelectedCount = 0 Then
                MessageBox.Show("No se ha seleccionado ningun Documento para [Programar Pago].")
            Else

                Dim dResult As DialogResult = MessageBox.Show("¿Desea Programar la(s) [" + TempGridCheckMarksSelection.SelectedCount.ToString + "] factura(s) seleccionada(s) para pago?", "Seleccione una opción", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                If dResult = Windows.Forms.DialogResult.Yes Then

                    ' The progress bar gets one step per selected row, and DoEvents lets it
                    ' repaint while the loop runs on the UI thread.
                    XtraProgressControl1.Visible = True
                    XtraProgressControl1.BringToFront()

                    XtraProgressControl1.Reset()
                    XtraProgressControl1.MaxValue = TempGridCheckMarksSelection.SelectedCount
                    Application.DoEvents()

                    For i As Integer = 0 To TempGridCheckMarksSelection.SelectedCount - 1

                        ' num_doc and BookId identify the stored invoice; a null or non-numeric
                        ' value makes CInt throw, which ends the loop at that row and leaves later
                        ' rows unprocessed.
                        ComprobanteId = CInt((TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView))("num_doc"))
                        bookID = CInt((TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView))("BookId"))
                        Dim folioSeries As String = (TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView))("FolioSeries").ToString()
                        Dim CorreoSend As String = CType(IIf(IsDBNull((TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView))("Email")), "", (TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView))("Email")), String)

                        Comprobante = New CLS_ComprobanteInfo

                        Comprobante.Id = ComprobanteId
                        Comprobante.ComprobanteBookId = bookID

                        ' The invoice is reloaded from the database, so the state checks below use
                        ' stored values rather than the grid's copy.
                        Comprobante = BAL.GetComprobante(Comprobante)

                        ' FolioSeries is overwritten before the messages below are built, so they
                        ' show "Recibidas" as the series for every invoice.
                        Comprobante.FolioSeries = "Recibidas"

                        ' Checks run in order: cancelled, then paid, then already scheduled; only
                        ' an invoice that passes all three is changed.
                        If Comprobante.IsCancelled Then
                            MessageBox.Show("El Comprobante, Serie: " + Comprobante.FolioSeries + " Folio: " + Comprobante.FolioNumber + " está Cancelado.", "Presione el botón para continuar", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            If Comprobante.IsPaid Then
                                MessageBox.Show("El Comprobante, Serie: " + Comprobante.FolioSeries + " Folio: " + Comprobante.FolioNumber + " ya ha sido [Pagado].", "Presione el botón para continuar", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Else
                                If Comprobante.IsProgramado Then
                                    MessageBox.Show("El Comprobante, Serie: " + Comprobante.FolioSeries + " Folio: " + Comprobante.FolioNumber + " ya está [Programado].", "Presione el botón para continuar", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Else
                                    Comprobante.IsProgramado = True

                                    ' A positive result is taken as success; only then is the grid
                                    ' row updated, so the grid matches the database without a new
                                    ' search.
                                    If BAL.PagaComprobante(Comprobante) > 0 Then

                                        TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("IsProgramado") = 1

                                        Actualizado = True
                                    End If
                                End If
                            End If
                        End If

                        ' The bar advances for skipped invoices too, so it always reaches the
                        ' selected count when the loop completes.
                        XtraProgressControl1.PerformStep()
                        Application.DoEvents()

                    Next

                    XtraProgressControl1.Visible = False

                    ' The summary message appears only if at least one invoice was updated;
                    ' skipped ones have already had their own message.
                    If Actualizado Then
                        MessageBox.Show("Comprobantes [Programado] correctamente", "Presione el boton para continuar", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                End If

            End If

        Catch ex As Exception
            MessageBox.Show("IsProgramadoBarButtonItem_ItemClick: " + ex.Message)
        Finally
            ' The bar is hidden and the check marks cleared on every path, including a No answer
            ' and an exception part way through.
            XtraProgressControl1.Visible = False
            TempGridCheckMarksSelection.ClearSelection()
        End Try

    End Sub

    ''' <summary>
    ''' Marks the check-marked invoices as paid after confirmation. It mirrors the scheduling
    ''' handler but does not check IsProgramado, so an invoice that is scheduled but not yet paid
    ''' can still be paid.
    ''' </summary>
    Private Sub IsPaidBarButtonItem_ItemClick(sender As Object, e As ItemClickEventArgs) Handles iPagado.ItemClick

        Dim ComprobanteId As Integer
        Dim bookID As Integer

        Dim Actualizado As Boolean = False

        Try

            Dim BAL As New Facturak.BusinessLayer.CLS_ComprobanteBAL
            Dim Comprobante As CLS_ComprobanteInfo = Nothing

            ' With nothing checked only a message is shown, and the check marks are still cleared
            ' in Finally.
            If TempGridCheckMarksSelection.SelectedCount = 0 Then
                MessageBox.Show("No se ha seleccionado ningun Documento para [Pagar].")
            Else

                Dim dResult As DialogResult = MessageBox.Show("¿Desea Pagar la(s) [" + TempGridCheckMarksSelection.SelectedCount.ToString + "] factura(s) seleccionada(s)?", "Seleccione una opción", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                If dResult = Windows.Forms.DialogResult.Yes Then

                    ' One progress step per selected row, with DoEvents letting the bar repaint
                    ' during the loop.
                    XtraProgressControl1.Visible = True
                    XtraProgressControl1.BringToFront()

                    XtraProgressControl1.Reset()
                    XtraProgressControl1.MaxValue = TempGridCheckMarksSelection.SelectedCount
                    Application.DoEvents()

                    For i As Integer = 0 To TempGridCheckMarksSelection.SelectedCount - 1

                        ' A null or non-numeric num_doc or BookId throws here, which stops the
                        ' batch; rows handled before it keep their grid updates.
                        ComprobanteId = CInt((TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView))("num_doc"))
                        bookID = CInt((TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView))("BookId"))
                        Dim folioSeries As String = (TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView))("FolioSeries").ToString()
                        Dim CorreoSend As String = CType(IIf(IsDBNull((TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView))("Email")), "", (TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView))("Email")), String)

                        Comprobante = New CLS_ComprobanteInfo

                        Comprobante.Id = ComprobanteId
                        Comprobante.ComprobanteBookId = bookID

                        ' Reloading from the database means the cancelled and paid checks see the
                        ' stored state, not the grid's copy.
                        Comprobante = BAL.GetComprobante(Comprobante)

                        ' As in the scheduling handler, the series shown in the messages below is
                        ' always "Recibidas".
                        Comprobante.FolioSeries = "Recibidas"

                        ' Cancelled invoices are rejected first, then invoices already paid; all
                        ' others are set to paid.
                        If Comprobante.IsCancelled Then
                            MessageBox.Show("El Comprobante, Serie: " + Comprobante.FolioSeries + " Folio: " + Comprobante.FolioNumber + " está Cancelado.", "Presione el botón para continuar", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            If Comprobante.IsPaid Then
                                MessageBox.Show("El Comprobante, Serie: " + Comprobante.FolioSeries + " Folio: " + Comprobante.FolioNumber + " ya está [Pagado].", "Presione el botón para continuar", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Else
                                Comprobante.IsPaid = True

                                ' The same save call as scheduling is used; only a positive result
                                ' updates the grid row's IsPaid column and the success flag.
                                If BAL.PagaComprobante(Comprobante) > 0 Then

                                    TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("IsPaid") = 1

                                    Actualizado = True
                                End If
                            End If
                        End If

                        ' The bar steps once per selected row, whether or not that invoice was
                        ' changed.
                        XtraProgressControl1.PerformStep()
                        Application.DoEvents()

                    Next

                    XtraProgressControl1.Visible = False

                    ' No summary appears when every selected invoice was skipped.
                    If Actualizado Then
                        MessageBox.Show("Comprobantes [Pagados] correctamente", "Presione el boton para continuar", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                End If

            End If

        Catch ex As Exception
            MessageBox.Show("IsPaidBarButtonItem_ItemClick: " + ex.Message)
        Finally
            ' Runs on every path, so the check marks are always cleared after a pay attempt, even
            ' if it failed part way.
            XtraProgressControl1.Visible = False
            TempGridCheckMarksSelection.ClearSelection()
        End Try
    End Sub

#End Region

End Class
