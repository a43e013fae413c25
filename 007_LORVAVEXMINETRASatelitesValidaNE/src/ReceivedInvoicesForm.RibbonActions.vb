' Ribbon command handlers for the received-invoices grid: cancelling one invoice and pushing the
' cancellation to the Guardata project, importing, previewing, searching, launching the
' digitization viewer, exporting XML and PDF, and scheduling payments. Most handlers read
' "num_doc" and "BookId" from either the check-mark selection or the focused grid row, then reload
' the full voucher through CLS_ComprobanteBAL.GetComprobante before acting. Results are written
' back into the bound DataRowView, so the grid shows the new flag without a full reload. The
' bEnableEvents flag is cleared while a handler runs and restored in its Finally block, so a
' second click is ignored until the first one finishes. The search handler builds the grid's data
' and fills _paymentComplementTable, and the cancel and import handlers click the search item
' afterwards to reload.
Imports DevExpress.XtraEditors
Imports LORVAVEX.MINETRA.Satelites.Facturak
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms
Imports LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms.Forms
Imports LORVAVEX.PROCNASA.GLOBAL
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.Facturak
Imports System.ComponentModel
Imports LORVAVEX.MINETRA.WinForms.Common
Imports LORVAVEX.PROCNASA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation
Imports LORVAVEX.MINETRA.Satelites.Facturak.Business
Imports LORVAVEX.MINETRA.Satelites.Facturak.Entity
Imports LORVAVEX.MINETRA.CoreLogic.Utilities
Imports LORVAVEX.PROCNASA
Imports System.Data.SqlClient

Partial Public Class ReceivedInvoicesForm
    Inherits WinForms.eBookGeneralRibbonForm

#Region "------- VARIABLES --------"

#End Region 'VARIABLES

#Region "CANCELACION FACTURA UNICA"

    ''' <summary>
    ''' Cancels exactly one checked invoice after the user confirms and picks a reason, then, if the
    ''' configuration enables automatic sending, repeats the cancellation in the Guardata database.
    ''' Unlike the other handlers, it does not check bEnableEvents on entry, but its Finally block
    ''' still sets the flag to True.
    ''' </summary>
    Private Sub CancelBarButtonItem_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles CancelBarButtonItem.ItemClick
        ' CFDIID and IdBook together identify the voucher to load, and GetComprobante needs both
        ' of them.
        Dim CFDIID, IdBook As Integer
        Dim Serie As String
        ' Stays False unless CancelaComprobante reports at least one affected row, so the success
        ' message is shown only after a real cancellation.
        Dim CancelacionExitosa As Boolean = False

        Try
            ' The cursor stays at the default here because dialogs and message boxes follow.
            Cursor = Cursors.Default
            Dim comp As CLS_ComprobanteInfo
            Dim ComprobanteBAL As New BusinessLayer.CLS_ComprobanteBAL()

            'valida que solo haya una factura seleccionada
            If TempGridCheckMarksSelection.SelectedCount = 0 Then
                ' An empty selection ends the handler here, but the Finally block still clears the
                ' selection and runs the search again.
                MessageBox.Show("No se ha seleccionado ninguna Factura para Cancelar.", "Aviso")
                Exit Sub
            End If
            ' Only one invoice can be cancelled at a time, so a larger selection is cleared and
            ' nothing is done.
            If TempGridCheckMarksSelection.SelectedCount > 1 Then
                MessageBox.Show(String.Format("Se ha seleccionado más de una Factura a Cancelar,{0}solo se puede Cancelar de una por una.{0}No se realizará ninguna acción.", ControlChars.NewLine), "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                TempGridCheckMarksSelection.ClearSelection()
                Exit Sub
            End If

            ' Row 0 is the only selected row at this point, because the checks above reject zero
            ' or more than one.
            CFDIID = CInt(TryCast(TempGridCheckMarksSelection.GetSelectedRow(0), _
                                   DataRowView)("num_doc"))
            IdBook = CInt(TryCast(TempGridCheckMarksSelection.GetSelectedRow(0), _
                                   DataRowView)("BookId"))
            Serie = TryCast(TempGridCheckMarksSelection.GetSelectedRow(0), _
                                   DataRowView)("FolioSeries").ToString()
            '########################################################
            comp = New CLS_ComprobanteInfo
            comp.Id = CFDIID
            comp.ComprobanteBookId = IdBook
            ' GetComprobante returns a fully populated voucher, and its FolioSeries, FolioNumber,
            ' IsCancelled, RFCs, Total and UUID are used below.
            comp = ComprobanteBAL.GetComprobante(comp)

            If MessageBox.Show(String.Format("¿Desea Cancelar la Factura, Serie: " + comp.FolioSeries + " Folio: " + comp.FolioNumber + " ?",
                                             TempGridCheckMarksSelection.SelectedCount), "Seleccione una opción",
                               MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                ' An invoice that is already cancelled only produces a notice, and
                ' CancelacionExitosa stays False.
                If comp.IsCancelled Then
                    MessageBox.Show("El Comprobante, Serie: " + comp.FolioSeries + " Folio: " + comp.FolioNumber + " ya está Cancelado.", "Aviso",
                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else

                    'Obtener el MotivoCancelacion y si es por sustitucion el UUID
                    Dim MotivoCancelacion As String
                    Dim UUID As String
                    ' Queries the CFDI status with the issuer RFC, receiver RFC, total and UUID,
                    ' then turns its EsCancelable text into the enum. That enum decides whether
                    ' the reason dialog allows only substitution.
                    Dim EsCancelable As CLS_ComprobanteInfo.eEsCancelable = CLS_CancelacionCFDI.GetEnumEsCancelable(CLS_ComprobanteBAL.GetCfdiStatus(CStr(comp.EmisorRFC), comp.ReceptorRfc, Convert.ToDouble(comp.Total), comp.UUID).EsCancelable)
                    Using f As New xFEC830010
                        ' When the status says the invoice can be cancelled only by substitution,
                        ' the dialog is set to that mode, and the replacement UUID it returns is
                        ' passed on below.
                        f.OnlyBySustitution = (EsCancelable = CLS_ComprobanteInfo.eEsCancelable.CancelablePorSustitucion)
                        ' If the user closes the reason dialog without OK, the whole cancellation
                        ' stops, although the Finally block still runs the search.
                        If Not f.ShowDialog() = DialogResult.OK Then
                            MessageBox.Show("Proceso de cancelación de comprobante cancelado por el usuario", "Información",
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        Else
                            MotivoCancelacion = f.MotivoCancelacion
                            UUID = f.UUID
                        End If
                    End Using

                    ' A result above zero means the voucher was cancelled. The grid row is then
                    ' marked with IsCancelled = 1 in place, so it shows as cancelled before the
                    ' search reloads the grid.
                    If ComprobanteBAL.CancelaComprobante(comp, MotivoCancelacion, UUID, False) > 0 Then
                        TryCast(TempGridCheckMarksSelection.GetSelectedRow(0), _
                                        DataRowView)("IsCancelled") = 1
                        CancelacionExitosa = True
                    End If
                End If
                If CancelacionExitosa Then
                    MessageBox.Show("Comprobante Cancelado correctamente", "Presione el boton para continuar", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
            ' The Guardata step runs whether or not the user confirmed above. It depends only on
            ' the CanceloDocumento flag of ComprobanteBAL and on a loaded configuration.
            Dim loBal As New BusinessLayer.CLS_GeneralConfigBAL()
            Dim cfgi As CLS_GeneralConfigInfo = loBal.LoadGeneralConfiguracion
            If CBool(ComprobanteBAL.CanceloDocumento) AndAlso cfgi IsNot Nothing Then
                ' The push needs both a positive project id and automatic sending switched on in
                ' the general configuration.
                If cfgi.IdGuardataProject > 0 AndAlso cfgi.IsAutomaticSending2Guardata Then
                    'Cargamos el proyecto, en primera instancia intentamos del archivo xml
                    Dim LicServiceProxy As New CoreFoundation.Chk_Net.BusinessLayer.CLS_LicenseServiceProxy
                    ' LicenseServiceActive is called before the project lookup, so the proxy is
                    ' ready if the license service has to supply the project.
                    LicServiceProxy.LicenseServiceActive()
                    Dim project As CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo
                    project = New CoreFoundation.Chk_Net.BusinessLayer.CLS_Project().GetProjectFromSys(cfgi.IdGuardataProject)
                    'De no estar accesible el archivo xml, lo cargamos del motor chk-net 
                    If project Is Nothing Then
                        ' The license service is used only when GetProjectFromSys returns Nothing.
                        project = LicServiceProxy.GetProject(cfgi.IdGuardataProject)
                    End If

                    ' The Guardata connection string comes from the project's server, user,
                    ' password and database, and every call in the loop below uses it.
                    Dim strCnGuardata = SqlHelper.BuildSQLConnectionString(project.EbookServer, project.EbookUser, project.EbookPassword, project.EbookDatabase)
                    Dim i2g As New CLS_IoXMLBAL.CLS_Interface2GuardataCore
                    Dim iface As New CLS_Interface2Guardata

                    Dim idx As Integer = 0
                    Dim ExtendCancel As Object = 0
                    Dim hash As Hashtable
                    ' Each checked row is processed. Rows with a blank UUID are skipped and only
                    ' counted in ExtendCancel.
                    For r As Integer = 0 To TempGridCheckMarksSelection.SelectedCount - 1
                        If Not String.IsNullOrEmpty(TryCast(TempGridCheckMarksSelection.GetSelectedRow(r), _
                                               DataRowView)("UUID").ToString.Trim) Then
                            ' Each row has its own Try, so an error on one row is shown in a
                            ' message box and the loop moves on to the next row.
                            Try
                                ' StartCancelacion returns a hashtable of issues. An empty or
                                ' Nothing table means the cancellation went through.
                                hash = iface.StartCancelacion(CStr(TryCast(TempGridCheckMarksSelection.GetSelectedRow(r), _
                                               DataRowView)("UUID")), strCnGuardata, Me.SplashScreenManager1, "Proveedores", idx)

                                'Desde aquí:
                                Dim BAL As New CLS_gMaestraBAL
                                Dim facturak As New CLS_gMaestraInfo
                                ' Looks up the matching gMaestra record in the Guardata database
                                ' by the same UUID. Only a record with a positive ID is updated.
                                facturak = BAL.GetEntityObjectsByUUID(CStr(TryCast(TempGridCheckMarksSelection.GetSelectedRow(r), _
                                               DataRowView)("UUID")), strCnGuardata)
                                If facturak IsNot Nothing AndAlso facturak.ID > 0 Then
                                    ' The record is marked invalid and cancelled and saved before
                                    ' the issues hashtable is checked, so this update happens even
                                    ' when StartCancelacion reported problems.
                                    facturak.IsValid = False
                                    facturak.Cancelado = True
                                    facturak.Informacion = "Cancelado"
                                    BAL.Save(facturak, Nothing, Nothing, strCnGuardata)
                                    ' Writes a log entry named after the series and folio. For
                                    ' example, series "A" and folio "15" give the entry "A15.xml".
                                    CLS_BitacoraBAL.PushBitacora("Canceladas", String.Format("{0}{1}.xml",
                                                                  facturak.Serie,
                                                                  facturak.Folio), "", 0, "Cancelada OK", facturak.Origen, "")
                                End If
                                'Hasta aquí: dejar cancelado el registro en la tabla gMaestra
                                If hash IsNot Nothing AndAlso hash.Keys.Count > 0 Then
                                    ' Throwing inside the loop ends it on the first key, so only
                                    ' one issue message reaches the Catch below.
                                    For Each issue As String In hash.Keys
                                        Throw New Exception(CStr(hash(issue)))
                                    Next
                                Else
                                    ' IsInGuardata = 1 is set only when no issues came back, which
                                    ' marks the row as sent in the grid.
                                    TryCast(TempGridCheckMarksSelection.GetSelectedRow(r), _
                                           DataRowView)("IsInGuardata") = 1
                                End If

                                ' DoEvents lets the form and the splash screen passed to
                                ' StartCancelacion repaint between rows.
                                Application.DoEvents()
                            Catch ex As Exception
                                MessageBox.Show(ex.Message, "Informacion", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End Try
                        Else
                            ExtendCancel += 1
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            ' Any error outside the per-row Try lands here, and the cleanup in Finally still runs.
            MessageBox.Show(ex.Message & "")
        Finally
            ' The Finally block always clears the selection, resets the status message, enables
            ' events again, and clicks the search item so the grid reloads with the new
            ' cancellation flags.
            TempGridCheckMarksSelection.ClearSelection()
            SetProgramMessage("")
            bEnableEvents = True
            Cursor = Cursors.Default
            SearchBarButtonItem.PerformClick()
        End Try

    End Sub

#End Region 'CANCELACION FACTURA UNICA

#Region "IMPORTAR COMPROBANTES"

    ''' <summary>
    ''' Opens the import routine fixed to incoming vouchers and then reloads the grid. It runs only
    ''' when no other guarded handler is busy.
    ''' </summary>
    Private Sub ImportCFDBarButtonItem_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles ImportCFDBarButtonItem.ItemClick
        If bEnableEvents Then
            bEnableEvents = False
            Cursor = Cursors.WaitCursor
            Try

                Using routine As New xFEC610014()
                    ' The direction is set to incoming before the dialog opens, and the combo box
                    ' is made read-only so the user cannot import outgoing vouchers from this
                    ' form.
                    routine.CFDDirection = CLS_ComprobanteInfo.eCFDDirection.eIn
                    With routine
                        .ImportDirectionComboBoxEdit.Properties.ReadOnly = True 'Evitar que cambien la direccion de importacion
                        .ShowDialog()
                        ' The search runs after the dialog closes, whatever the dialog result, so
                        ' newly imported vouchers appear in the grid.
                        SearchBarButtonItem.PerformClick()
                    End With
                End Using
            Catch ex As Exception
                MessageBox.Show(String.Format("ExportExcelBarLargeButtonItem_ItemClick: {0}", ex.Message))
            Finally
                SetProgramMessage("")
                bEnableEvents = True
                Cursor = Cursors.Default

            End Try
        End If
    End Sub

#End Region 'IMPORTAR COMPROBANTES

#Region "VISTA PREVIA DE LA IMPRESION"

    ''' <summary>
    ''' Previews the focused invoice rather than the checked ones. Nothing happens when the grid is
    ''' empty or has no focused row.
    ''' </summary>
    Private Sub PreviewPrintBarButtonItem_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles PreviewPrintBarButtonItem.ItemClick
        If bEnableEvents Then
            bEnableEvents = False
            Cursor = Cursors.WaitCursor
            Try

                If GridView1.RowCount > 0 AndAlso GridView1.GetFocusedRow IsNot Nothing Then
                    Dim CFDIID As Integer = CType((TryCast(GridView1.GetFocusedRow, DataRowView))("num_doc"), Integer)
                    Dim IdBook As Integer = CType((TryCast(GridView1.GetFocusedRow, DataRowView))("BookId"), Integer)
                    Dim serie = "Recibidas"
                    Dim bal As New BusinessLayer.CLS_ComprobanteBAL()
                    Dim comp As New CLS_ComprobanteInfo
                    comp.Id = CFDIID
                    comp.ComprobanteBookId = IdBook
                    comp = bal.GetComprobante(comp)
                    ' The loaded series is replaced with "Recibidas" before the voucher is passed
                    ' to the preview selector, so the preview shows that value and not the
                    ' invoice's own series.
                    comp.FolioSeries = serie
                    CLS_FacturaPreview.ShowPreviewSelector(comp, 0)
                End If
            Catch ex As Exception
                MessageBox.Show(String.Format("PrintPreviewBarLargeButtonItem_ItemClick: {0}", ex.Message))
            Finally

                SetProgramMessage("")
                bEnableEvents = True
                Cursor = Cursors.Default

            End Try
        End If
    End Sub
#End Region 'VISTA PREVIA DE LA IMPRESION

#Region "-BUSQUEDA-"

    ''' <summary>
    ''' Loads the received vouchers for the chosen year and month into a DataView, and gathers
    ''' payment-complement rows into _paymentComplementTable, which is linked to the vouchers by
    ''' UUID.
    ''' </summary>
    Private Sub SearchSimpleButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SearchBarButtonItem.Click
        Try
            Dim CFDBook As New BusinessLayer.CLS_ComprobanteBAL()
            CFDBook.ConnectionString = [GLOBAL].CONFIG.SystemConnectionString

            Dim year As Integer = CInt(YearBarEditItem.EditValue)
            Dim month As Integer = GetMesNumber(CStr(MonthBarEditItem.EditValue))

            ' Rejects years up to 2008 and month numbers of zero or below. For example, 2008 stops
            ' here and 2009 goes on.
            If year <= 2008 Then
                MessageBox.Show("Especifique un año valido dentro del rango [2009-2050]", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            ElseIf month <= 0 Then
                MessageBox.Show("Especifique un mes dentro del rango [enero-diciembre]", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            ' The table returned for the period is the one both the DataView and the DataSet below
            ' are built on.
            Dim dt As DataTable = CFDBook.GetComprobantesTable("eFact_ReceivedCFD", year, month)

            '#######################################################################################
            Dim pagos_a_remover As New List(Of DataRow)

            Dim uuids As String = String.Empty
            ' Payment vouchers (series "PAG") are set aside for removal. Every other row adds its
            ' quoted UUID to a comma-separated list; for example, UUIDs X and Y give 'X','Y'.
            For Each drow As DataRow In dt.Rows
                If drow("FolioSeries").ToString = "PAG" Then
                    pagos_a_remover.Add(drow)
                Else
                    If uuids = String.Empty Then
                        uuids = String.Format("'{0}'", drow("UUID").ToString)
                    Else
                        uuids += String.Format(",'{0}'", drow("UUID").ToString)
                    End If
                End If
            Next
            Dim RecepcionPagosBAL As New Facturak.BusinessLayer.Complementos.CLS_RecepcionPagosBAL()
            ' Gets the payment-complement rows that reference the collected UUIDs of incoming
            ' vouchers.
            Dim dt2 As DataTable = RecepcionPagosBAL.GetComprobantesByUUIDs(uuids, CLS_ComprobanteInfo.eCFDDirection.eIn)

            ' The view is built on dt itself, so the "PAG" rows removed from dt further down also
            ' disappear from what the grid shows.
            Dim v As New DataView(dt)
            v.Sort = "FolioSeries,FolioNumber"
            If ViewSeries <> "" Then
                ' ViewSeries is used directly as the list inside the IN filter, so it must already
                ' hold quoted, comma-separated series values.
                v.RowFilter = String.Format("FolioSeries in ({0})", ViewSeries)
            End If

            Me._paymentComplementTable = dt2


            ' Rows are removed only after the earlier For Each over dt.Rows has finished, because
            ' changing the collection during that loop would raise an exception.
            For Each row As DataRow In pagos_a_remover
                dt.Rows.Remove(row)
            Next

            ' If the lookup returned a table with no columns, the expected schema is added, so the
            ' Select calls, NewRow and the UUID relation below still work.
            If Me._paymentComplementTable.Columns.Count = 0 Then
                Me._paymentComplementTable.Columns.Add("UUID", Type.GetType("System.String"))
                Me._paymentComplementTable.Columns.Add("PUUID", Type.GetType("System.String"))
                Me._paymentComplementTable.Columns.Add("PFecha", Type.GetType("System.String"))
                Me._paymentComplementTable.Columns.Add("PImporte", Type.GetType("System.Decimal"))
                Me._paymentComplementTable.Columns.Add("FolioSeries", Type.GetType("System.String"))
                Me._paymentComplementTable.Columns.Add("FolioNumber", Type.GetType("System.String"))
                Me._paymentComplementTable.Columns.Add("IsCancelled", Type.GetType("System.Boolean"))
                Me._paymentComplementTable.Columns.Add("PBookId", Type.GetType("System.String"))
                Me._paymentComplementTable.Columns.Add("PId", Type.GetType("System.String"))
            End If

            ' Picks version 3.3 invoices with payment method PUE dated in the chosen month, for
            ' example year(InvoiceDate)=2020 and month(InvoiceDate)=5.
            Dim whereclause As String = String.Format("Version = '3.3' and MetodoDePago = 'PUE' and (year(InvoiceDate)={0} and month(InvoiceDate)={1})", year, month)
            Dim dtIDocs As DataTable = CFDBook.GetDBTable("eFact_SRecibidas09", "UUID", whereclause)
            For Each dtRow As DataRow In dtIDocs.Rows
                Dim rows As DataRow() = Me._paymentComplementTable.Select(String.Format("UUID = '{0}'", dtRow("UUID")))
                ' A PUE invoice that has no payment-complement row gets a new row built from the
                ' invoice itself: its date becomes PFecha, its Total becomes PImporte, and
                ' IsCancelled is 0. This applies only if the invoice is still in dt.
                If rows Is Nothing OrElse rows.Length <= 0 Then
                    rows = dt.Select(String.Format("UUID = '{0}'", dtRow("UUID")))
                    If rows IsNot Nothing AndAlso rows.Length > 0 Then
                        Dim nrow As DataRow = Me._paymentComplementTable.NewRow()
                        nrow("UUID") = rows(0)("UUID")
                        nrow("PFecha") = rows(0)("InvoiceDate")
                        nrow("PImporte") = rows(0)("Total")
                        nrow("IsCancelled") = 0
                        Me._paymentComplementTable.Rows.Add(nrow)
                    End If
                End If
            Next

            '#######################################################################################

            Dim ds As New DataSet("Comp")
            dt.TableName = "Compr"
            Me._paymentComplementTable.TableName = "Pag"
            ds.Tables.Add(dt)
            ds.Tables.Add(Me._paymentComplementTable)
            ' Relates vouchers to payment rows by UUID. The last argument, False, creates no
            ' constraints, so payment UUIDs need not be unique and need not match a voucher.
            Dim dRelation = New DataRelation("Pagos", dt.Columns("UUID"), Me._paymentComplementTable.Columns("UUID"), False)
            ds.Relations.Add(dRelation)

            ' Column widths are fitted before the new DataView is bound.
            GridView1.BestFitColumns()
            GridControl1.DataSource = v
            If Not IsNothing(GridControl1.DataSource) Then
                ' The acknowledgment button is enabled only while the grid has a data source.
                EnviaAcuseBarButtonItem.Enabled = True
            Else
                EnviaAcuseBarButtonItem.Enabled = False
            End If

        Catch ex As Exception
            ' Any error during the search is shown without a prefix, and the grid keeps its
            ' previous data source.
            MessageBox.Show(String.Format("{0}", ex.Message))
        End Try
    End Sub
#End Region 'BUSQUEDA

#Region "DIGITALIZACION VALIDANET"

    ''' <summary>
    ''' Launches the external digitization viewer for the focused invoice. It does nothing when the
    ''' grid is empty or has no focused row.
    ''' </summary>
    Private Sub DigitalizacionBarButtonItem_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles DigitalizacionBarButtonItem.ItemClick
        If Not bEnableEvents Then Return

        bEnableEvents = False
        Cursor = Cursors.WaitCursor

        Try
            If GridView1.RowCount <= 0 OrElse GridView1.GetFocusedRow Is Nothing Then
                Exit Sub
            End If

            Dim rfce As String = TryCast(GridView1.GetFocusedRow, DataRowView)("EmisorRFC").ToString
            Dim numdoc As String = TryCast(GridView1.GetFocusedRow, DataRowView)("FolioNumber").ToString
            Dim RFCTable As String = "FactRecibidas"
            Dim Clave As String = TryCast(GridView1.GetFocusedRow, DataRowView)("BookId").ToString
            Dim Account As String = TryCast(GridView1.GetFocusedRow, DataRowView)("NUM_DOC").ToString

            SetProgramMessage("Espere un momento por favor...")


            ' The format string below uses only placeholders {2} to {7}, so the login and password
            ' in the first two slots are not included in the argument string.
            Dim ArgList() As String = {[GLOBAL].gUsuario.Login, [GLOBAL].gUsuario.Password, "VISOR", rfce, RFCTable, numdoc, Clave, Account}

            ' The arguments are joined with single spaces in this order: "VISOR", issuer RFC,
            ' "FactRecibidas", folio number, BookId, NUM_DOC.
            startExe("InterfaseDigitalizacion", String.Format("{2} {3} {4} {5} {6} {7}", ArgList))

        Catch ex As Exception
            MessageBox.Show(String.Format("DigitalizacionBarButtonItem_ItemClick: {0}", ex.Message))
        Finally
            SetProgramMessage("")
            bEnableEvents = True
            Cursor = Cursors.Default
        End Try
    End Sub

#End Region 'DIGITALIZACION VALIDANET

#Region "ExportXmlBarButtonItem_ItemClick"


    ''' <summary>
    ''' Exports the XML of the checked invoices. InvoiceFunctions.ExportXML does the work from the
    ''' check-mark selection.
    ''' </summary>
    Private Sub ExportXmlBarButtonItem_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles ExportXmlBarButtonItem.ItemClick
        If bEnableEvents Then
            bEnableEvents = False
            Cursor = Cursors.WaitCursor
            Try
                SetProgramMessage("Exportando el xml de las facturas seleccionadas...")
                ' The selection object itself is passed, so ExportXML reads the checked rows
                ' directly from it.
                InvoiceFunctions.ExportXML(TempGridCheckMarksSelection)
            Catch ex As Exception
                MessageBox.Show(String.Format("ExportarXMLBarLargeButtonItem_ItemClick: {0}", ex.Message))
            Finally
                SetProgramMessage("")
                bEnableEvents = True
                Cursor = Cursors.Default
            End Try
        End If
    End Sub
#End Region 'ExportXmlBarButtonItem_ItemClick


#Region "ENVIAR POR CONCEPTO BARBUTTON ITEM"

    ''' <summary>
    ''' Exports the PDF of the checked invoices as incoming documents through
    ''' InvoiceFunctions.ExportPDF.
    ''' </summary>
    Private Sub ExportPdfBarButtonItem_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles ExportPdfBarButtonItem.ItemClick
        If bEnableEvents Then
            bEnableEvents = False
            Cursor = Cursors.WaitCursor
            Try
                SetProgramMessage("Intentando exportar el pdf de las facturas seleccionadas...")
                ' The eIn direction tells ExportPDF that these are received invoices.
                InvoiceFunctions.ExportPDF(TempGridCheckMarksSelection, CLS_ComprobanteInfo.eCFDDirection.eIn)
            Catch ex As Exception
                MessageBox.Show(String.Format("BarLargeButtonItemExportarPDF_ItemClick: {0}", ex.Message))
            Finally
                SetProgramMessage("")
                bEnableEvents = True
                Cursor = Cursors.Default
            End Try
        End If
    End Sub
#End Region 'ENVIAR POR CONCEPTO BARBUTTON ITEM

#Region "PROGRAMAR PAGO"

    ''' <summary>
    ''' Marks every checked invoice as scheduled for payment, skipping any that are cancelled,
    ''' already paid or already scheduled, and shows progress as it goes. It does not check
    ''' bEnableEvents and does not run the search afterwards.
    ''' </summary>
    Private Sub IsProgramadoBarButtonItem_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iProgramado.ItemClick
        Dim CFDIID, IdBook As Integer
        Dim Serie, Email As String
        Dim PagoExitosa As Boolean = False

        Try
            Dim ComprobanteBAL As New BusinessLayer.CLS_ComprobanteBAL()

            If TempGridCheckMarksSelection.SelectedCount = 0 Then
                MessageBox.Show("No se ha seleccionado ningun Documento para [Programar Pago].")
                Exit Sub
            End If

            If MessageBox.Show("¿Desea Programar la(s) [" & TempGridCheckMarksSelection.SelectedCount.ToString & "] factura(s) seleccionada(s) para pago?",
                                   "Seleccione una opción", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                ' The progress control's maximum is the number of checked rows, and PerformStep
                ' advances it once for each row, including skipped ones.
                XtraProgressControl1.Visible = True
                XtraProgressControl1.BringToFront()
                XtraProgressControl1.Reset()
                XtraProgressControl1.MaxValue = TempGridCheckMarksSelection.SelectedCount
                Application.DoEvents()

                For r As Integer = 0 To TempGridCheckMarksSelection.SelectedCount - 1

                    ' Each row is read from the check-mark selection by its index in the
                    ' selection, not by its position in the grid.
                    CFDIID = CInt(TryCast(TempGridCheckMarksSelection.GetSelectedRow(r), _
                                           DataRowView)("num_doc"))
                    IdBook = CInt(TryCast(TempGridCheckMarksSelection.GetSelectedRow(r), _
                                           DataRowView)("BookId"))
                    Serie = TryCast(TempGridCheckMarksSelection.GetSelectedRow(r), _
                                           DataRowView)("FolioSeries").ToString()
                    Email = CStr(IIf(IsDBNull(TryCast(TempGridCheckMarksSelection.GetSelectedRow(r), _
                                           DataRowView)("Email")), "",
                                               TryCast(TempGridCheckMarksSelection.GetSelectedRow(r), _
                                           DataRowView)("Email")))

                    Dim comp = New CLS_ComprobanteInfo
                    comp.Id = CFDIID
                    comp.ComprobanteBookId = IdBook
                    comp = ComprobanteBAL.GetComprobante(comp)
                    ' The series is replaced with "Recibidas", so the notices below show
                    ' "Recibidas" as the series instead of the invoice's own series.
                    comp.FolioSeries = "Recibidas"

                    ' The checks run in this order: cancelled first, then paid, then already
                    ' scheduled. Only an invoice that passes all three is changed.
                    If comp.IsCancelled Then
                        MessageBox.Show("El Comprobante, Serie: " + comp.FolioSeries + " Folio: " + comp.FolioNumber + " está Cancelado.",
                                        "Presione el botón para continuar", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ElseIf comp.IsPaid Then
                        MessageBox.Show("El Comprobante, Serie: " + comp.FolioSeries + " Folio: " + comp.FolioNumber + " ya ha sido [Pagado].",
                                        "Presione el botón para continuar", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ElseIf comp.IsProgramado Then
                        MessageBox.Show("El Comprobante, Serie: " + comp.FolioSeries + " Folio: " + comp.FolioNumber + " ya está [Programado].",
                                        "Presione el botón para continuar", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Else
                        ' IsProgramado is set on the loaded voucher before PagaComprobante saves
                        ' it. A result above zero then sets the grid row's flag in place.
                        comp.IsProgramado = True
                        If ComprobanteBAL.PagaComprobante(comp) > 0 Then
                            TryCast(TempGridCheckMarksSelection.GetSelectedRow(r), _
                                            DataRowView)("IsProgramado") = 1
                            ' One successful row is enough to show the final success message, even
                            ' if others were skipped.
                            PagoExitosa = True
                        End If
                    End If '-- !comp.IsProgramado

                    'progressbar 
                    XtraProgressControl1.PerformStep()
                    ' DoEvents lets the progress control repaint between rows.
                    Application.DoEvents()


                Next

                XtraProgressControl1.Visible = False  'progressbar

                ' No summary appears when every row was skipped, because the per-row notices were
                ' already shown.
                If PagoExitosa Then
                    MessageBox.Show("Comprobantes [Programado] correctamente", "Presione el boton para continuar",
                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("IsProgramadoBarButtonItem_ItemClick: " & ex.Message)
        Finally
            ' The Finally block hides the progress control and clears the selection even when an
            ' error stopped the loop.
            XtraProgressControl1.Visible = False  'progressbar
            TempGridCheckMarksSelection.ClearSelection()
        End Try
    End Sub

#End Region 'PROGRAMAR PAGO

End Class
