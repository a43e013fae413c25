Imports System.IO
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.DefaultBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.DefaultBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.Facturak
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.Complementos
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.Interfaces
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports LORVAVEX.EVRERA.BusinessLayer
Imports LORVAVEX.EVRERA.GLOBAL
Imports LORVAVEX.MINETRA.WinForms
Imports LORVAVEX.MINETRA.WinForms.Common

Partial Public Class InvoiceValidationForm
    Inherits eBookGeneralRibbonForm

    ''' <summary>
    ''' Sends each supplier in the checked rows an email with the result of validating its invoice.
    ''' CorreosNoEnviados grows only when a UUID has no import record. Rows with a null UUID, an
    ''' empty RFC, no usable template or no email address are left out of both counts. The summary
    ''' at the end depends on UUID, which keeps the last non-null UUID seen. So if every checked row
    ''' has a null UUID, no summary is shown.
    ''' </summary>
    Private Sub EnviaAcuseBarButtonItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles EnviaAcuseBarButtonItem.ItemClick
        Try
            Dim clsImportBAL As New CLS_ImportCFDBAL
            Dim CorreosEnviados As Integer = 0
            Dim CorreosNoEnviados As Integer = 0
            Dim UUID As String = ""
            If TempGridCheckMarksSelection.SelectedCount = 0 Then
                MessageBox.Show("No se ha seleccionado ninguna Factura.", "Aviso")
                Exit Sub
            End If

            For i As Integer = 0 To TempGridCheckMarksSelection.SelectedCount - 1
                If Not IsDBNull(CType(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("UUID")) Then
                    UUID = CType(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("UUID").ToString()
                    ' This is called on the class, not on clsImportBAL. An empty result counts the
                    ' row as not sent and skips all mail work for it.
                    Dim dtResp As DataTable = CLS_ImportCFDBAL.GetImportCFDXMLTableByUUID(UUID)

                    If dtResp.Rows.Count < 1 Then
                        CorreosNoEnviados += 1
                    Else
                        ' Only records for this UUID with Imported = 1 are kept.
                        ' CreateHTMLResultBody turns them into the HTML that replaces
                        ' {@ResultTable} in the body.
                        Dim Rows As DataRow() = dtResp.Select($"UUID = '{UUID}' AND Imported = 1", "", DataViewRowState.CurrentRows)

                        Dim clsCompañia As New CLS_CompaniaBAL
                        Dim CompaniInfo As CLS_CompaniaInfo = clsCompañia.GetCompaniaInfo()
                        Dim CLS_ClientConfiguration As New CLS_ClientConfiguration
                        Dim CLS_ClientConfigurationInfo As CLS_EstuderConfigurationInfo = CLS_ClientConfiguration.GetConfig()
                        Dim CLS_SupplierBAL As New CLS_SupplierBAL

                        Dim emisorRFC As String = CType(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("EmisorRFC").ToString()
                        Dim emisorName As String = CType(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("EmisorName").ToString()
                        Dim folioSeries As String = CType(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("FolioSeries").ToString()
                        Dim folioNumber As String = CType(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("FolioNumber").ToString()


                        ' The template is fetched inside the loop, once per selected row, before
                        ' any Replace call below edits its Body and Subject. Mail goes out only
                        ' when it exists and has an Id above zero.
                        Dim emailTemplate As CLS_EmailTemplateInfo = New CLS_EmailTemplate().GetEmailTemplate("ResultSupplierEmail")

                        If Not String.IsNullOrEmpty(emisorRFC) Then
                            Dim EmisorEmails As String = CType(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("Email").ToString()

                            If Not emailTemplate Is Nothing AndAlso emailTemplate.Id > 0 AndAlso Not String.IsNullOrEmpty(EmisorEmails) Then

                                ' Addresses are split on semicolons, so "a@x;b@y" gives two
                                ' receivers. For a non-empty string Split returns at least one
                                ' element, so the length check that follows always passes here.
                                Dim emails() As String = Split(EmisorEmails, ";")
                                Dim Receivers As List(Of String) = New List(Of String)
                                If emails IsNot Nothing AndAlso emails.Length > 0 Then
                                    For Each em As String In emails
                                        Receivers.Add(em)
                                    Next

                                    Dim _Suppplier As EndUserSupplier = New EndUserSupplier()
                                    Dim supplierAccount As CLS_ContactUserInfo = New CLS_ContactUserInfo()
                                    ' A DBNull EmisorClave counts as empty. Without a key no
                                    ' contact lookup is made, and supplierAccount stays Nothing.
                                    If Not String.IsNullOrEmpty(If(IsDBNull(CType(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("EmisorClave")), "", CType(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("EmisorClave"))) Then
                                        supplierAccount = _Suppplier.GetContactInfoByClaveSupplier(CType(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("EmisorClave").ToString().Trim())
                                    Else
                                        supplierAccount = Nothing
                                    End If

                                    ' Placeholders are replaced one after another in the body: the
                                    ' result table and company name first, then RFC, business
                                    ' name, folio number and series. The subject gets only the
                                    ' folio number and series.
                                    emailTemplate.Body = emailTemplate.Body.Replace("{@ResultTable}", clsImportBAL.CreateHTMLResultBody(Rows)).Replace("{@CompanyName}", CompaniInfo.RazonSocial)
                                    emailTemplate.Body = emailTemplate.Body.Replace("{@EmisorRFC}", emisorRFC)
                                    emailTemplate.Body = emailTemplate.Body.Replace("{@EmisorRazonSocial}", emisorName)
                                    emailTemplate.Body = emailTemplate.Body.Replace("{@FolioNumber}", folioNumber)
                                    emailTemplate.Body = emailTemplate.Body.Replace("{@FolioSerie}", folioSeries)

                                    emailTemplate.Subject = emailTemplate.Subject.Replace("{@FolioNumber}", folioNumber)
                                    emailTemplate.Subject = emailTemplate.Subject.Replace("{@FolioSerie}", folioSeries)

                                    ' With no contact account, {@UserName} and {@Password} are
                                    ' replaced with empty text, so the raw placeholders never
                                    ' reach the email.
                                    If Not IsNothing(supplierAccount) Then
                                        emailTemplate.Body = emailTemplate.Body.Replace("{@UserName}", supplierAccount.UserName)
                                        emailTemplate.Body = emailTemplate.Body.Replace("{@Password}", supplierAccount.Password)
                                    Else
                                        emailTemplate.Body = emailTemplate.Body.Replace("{@UserName}", "")
                                        emailTemplate.Body = emailTemplate.Body.Replace("{@Password}", "")
                                    End If
                                    Dim fileAttachmentList As New List(Of String)
                                    ' Any failure while loading or exporting the report is
                                    ' ignored. The attachment list then stays empty, and the email
                                    ' is sent without a PDF.
                                    Try
                                        Dim _ReportBAL As New CLS_ReportBAL
                                        Dim ReportInfo As CLS_ReportInfo
                                        ReportInfo = _ReportBAL.GetReport("GetImportResultCFD")
                                        Dim Parameters As Hashtable = New Hashtable()
                                        Parameters.Add("@RFCEMISOR", emisorRFC)
                                        Parameters.Add("@UUID", UUID)
                                        ' Reports are exported into an Rpt folder under the
                                        ' process's current directory, created on first use. The
                                        ' PDF is named AcuseValidacion_ followed by the UUID, so a
                                        ' UUID of ABC gives Rpt\AcuseValidacion_ABC.PDF.
                                        Dim SourceDirectory As String = $"{System.Environment.CurrentDirectory}\Rpt"
                                        If Not Directory.Exists(SourceDirectory) Then Directory.CreateDirectory(SourceDirectory)
                                        Dim RptPath As String = _ReportBAL.GetRPTFilePath(SourceDirectory, ReportInfo.Id)
                                        Dim ReportName As String = $"AcuseValidacion_{UUID}.PDF"
                                        Dim ReportDestination As String = $"{SourceDirectory}\{ReportName}"

                                        ' The Using block disposes the report document once the
                                        ' PDF has been written, before the file path is added to
                                        ' the list.
                                        Using RepDoc As ReportDocument = eBook.CLS_Report.LoadRPT(RptPath, Parameters, CONFIG.SystemConnectionString)
                                            RepDoc.ExportToDisk(ExportFormatType.PortableDocFormat,
                                                                       ReportDestination)
                                        End Using
                                        fileAttachmentList.Add(ReportDestination)
                                    Catch ex As Exception

                                    End Try
                                    Dim clsEstuderConfigurationInfo As CLS_EstuderConfigurationInfo = CLS_ClientConfigurationInfo
                                    ' Both branches make the same send call with the same values,
                                    ' except that the attachment list is passed only when it holds
                                    ' the exported PDF. Otherwise Nothing is passed. The SMTP
                                    ' login is used both as the sender address and as the
                                    ' credential.
                                    If (fileAttachmentList.Count > 0) Then

                                        CLS_Email.SendEmailMessage(clsEstuderConfigurationInfo.SmtpServer, clsEstuderConfigurationInfo.SmtpPort, clsEstuderConfigurationInfo.SmtpLogin, clsEstuderConfigurationInfo.SmtpPass, clsEstuderConfigurationInfo.SmtpLogin, $"{CompaniInfo.NombreComercial} - Recepcion de Facturas.", Receivers, emailTemplate.Subject, emailTemplate.Body, False, True, fileAttachmentList, clsEstuderConfigurationInfo.SmtpSSL)
                                    Else
                                        CLS_Email.SendEmailMessage(clsEstuderConfigurationInfo.SmtpServer, clsEstuderConfigurationInfo.SmtpPort, clsEstuderConfigurationInfo.SmtpLogin, clsEstuderConfigurationInfo.SmtpPass, clsEstuderConfigurationInfo.SmtpLogin, $"{CompaniInfo.NombreComercial} - Recepcion de Facturas.", Receivers, emailTemplate.Subject, emailTemplate.Body, False, True, Nothing, clsEstuderConfigurationInfo.SmtpSSL)
                                    End If
                                    clsEstuderConfigurationInfo = Nothing

                                    ' The exported PDFs are removed after sending. A failed delete
                                    ' is ignored and does not stop the loop.
                                    Try
                                        For Each fileName As String In fileAttachmentList
                                            IO.File.Delete(fileName)
                                        Next
                                    Catch ex As Exception

                                    End Try

                                    ' A row counts as sent once SendEmailMessage returns. If it
                                    ' throws instead, the outer Catch ends the whole loop, and no
                                    ' summary is shown.
                                    CorreosEnviados += 1
                                End If
                            End If
                        End If
                    End If
                End If
            Next
            If Not String.IsNullOrEmpty(UUID) Then
                Dim Rows As Integer = CorreosEnviados
                Dim correoAviso As String = ""
                ' Example: 3 sent and 1 without an import record gives "3 correos fueron enviados
                ' satisfactoriamente." followed by a second line, "1 correos no fueron enviados."
                If (CorreosNoEnviados > 0) Then
                    correoAviso = $"{vbLf}{CorreosNoEnviados} correos no fueron enviados."
                End If
                If (Rows > 0) Then
                    MessageBox.Show($"{Rows} correos fueron enviados satisfactoriamente.{correoAviso}", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("No se pudo enviar ningun correo.")
                End If

            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the form's first grid binding, permissions and search control, depending on the
    ''' search method stored for the form code XFEC630016.
    ''' </summary>
    Private Sub xFEC630016_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim dt As DataTable = Nothing

        Try
            Dim clsComprobanteBAL As New CLS_ComprobanteBAL()
            clsComprobanteBAL.ConnectionString = CONFIG.SystemConnectionString

            Dim Configurar_Formulario_BAL As New CLS_Configurar_Formulario_BAL

            ' MetodoBusqueda is 0 for year-and-month search and 1 for date-range-and-user search.
            ' Search reads the same field later.
            MetodoBusqueda = Configurar_Formulario_BAL.MetodoBusquedaActual("XFEC630016")

            ' The table returned here becomes both _paymentsTable and the "Pag" table of the
            ' dataset, before any search has run.
            Dim CorrespondeTable As DataTable = (New CLS_RecepcionPagosBAL()).GetComprobantesByUUIDs("''''''")
            _paymentsTable = CorrespondeTable

            ' The initial load uses year 0 and month 0, or empty dates and user. Any other
            ' MetodoBusqueda leaves dt as Nothing, so the TableName line throws and the Catch sets
            ' ErrorBook.
            If MetodoBusqueda = 0 Then
                dt = clsComprobanteBAL.GetComprobantesTable3("eFact_ReceivedCFD", 0, 0)
            End If

            If MetodoBusqueda = 1 Then
                dt = clsComprobanteBAL.GetComprobantesTable3("eFact_ReceivedCFD", "", "", "")
            End If


            CrearColumnasPagos(CorrespondeTable)

            dt.TableName = "Compr"
            CorrespondeTable.TableName = "Pag"

            Dim DSNC As Object = New DataSet("Comp")
            DSNC.Tables.Add(dt)
            DSNC.Tables.Add(CorrespondeTable)
            ' Invoices and payments are joined by UUID, as in Search. Passing False creates no
            ' constraints, so duplicate invoice UUIDs and unmatched payment UUIDs are accepted.
            Dim Rel As Object = New DataRelation("Pagos", dt.Columns("UUID"), CorrespondeTable.Columns("UUID"), False)
            DSNC.Relations.Add(Rel)


            ' Load binds the table itself. Search later replaces this with a DataView sorted by
            ' folio series and number.
            GridControl3.DataSource = DSNC.Tables("Compr")

            ' These setup steps run after the grid has its data source. Permisos_MenuForm applies
            ' the ribbon item visibility loaded for this form code.
            Permisos_MenuForm()
            BloquearColumnasGrid()
            RenombrarColumnas()
            OcultarCamposOpacionales()
            AsignarFormatosColumnas()
            CalcularTotales()


            ' Only the search control that matches MetodoBusqueda is created. Search reads only
            ' that control, so the other one is never needed. Its Acept event starts Search.
            If MetodoBusqueda = 0 Then
                Buq_AnioxMes = New SearchMothXYear
                Buq_AnioxMes.Location = New Point(10, 10)
                PanelControl1.Controls.Add(Buq_AnioxMes)
                AddHandler Buq_AnioxMes.Acept, Sub() Search()
            End If

            If MetodoBusqueda = 1 Then
                Buq_User_Fechas = New SearchUserXDate
                Buq_User_Fechas.Location = New Point(10, 10)
                PanelControl1.Controls.Add(Buq_User_Fechas)
                AddHandler Buq_User_Fechas.Acept, Sub() Search()
            End If

        Catch ex As Exception
            MessageBox.Show($"xFEC630016_Load: {ex.Message}")
            ' ErrorBook is set only when loading fails.
            ErrorBook = True
        End Try


    End Sub

    ''' <summary>
    ''' Flips the internal-validation mark of each checked row. The database is updated through
    ''' UpdateValInterna, then the grid cell is changed from 1 to 0, or from any other value to 1. A
    ''' failure on one row is ignored, and the loop goes on with the next row.
    ''' </summary>
    Private Sub btnValidacionInterna_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnValidacionInterna.ItemClick
        If TempGridCheckMarksSelection.SelectedCount > 0 Then
            For i As Integer = 0 To TempGridCheckMarksSelection.SelectedCount - 1
                Try
                    Dim comprobanteTable As New CLS_ComprobanteBAL()
                    comprobanteTable.ConnectionString = CONFIG.SystemConnectionString
                    Dim importRecord As Object = CType(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("num_doc")
                    comprobanteTable.UpdateValInterna("eFact_ReceivedCFD", CInt(importRecord))
                    CType(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("ValInterna") = IIf(CType(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("ValInterna") = 1, 0, 1)
                Catch ex As Exception
                End Try
            Next
        Else
            MessageBox.Show("No se selecciono ningun registro a actualizar")
        End If
    End Sub

    ''' <summary>
    ''' Needs exactly one checked row. CLS_Prompt fills value by reference. Only on OK is the
    ''' comment saved to the database and then copied into the Observaciones cell, so Cancel changes
    ''' nothing.
    ''' </summary>
    Private Sub btnComentarios_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnComentarios.ItemClick
        If TempGridCheckMarksSelection.SelectedCount = 1 Then
            Try
                Dim value As String = ""
                If eFacturasWinForms.CLS_Prompt.Show("Comentario", "Comentario", value) = DialogResult.OK Then
                    Dim comprobanteTable As New CLS_ComprobanteBAL()
                    comprobanteTable.ConnectionString = CONFIG.SystemConnectionString
                    Dim importRecord As Object = CType(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("num_doc")
                    comprobanteTable.UpdateComentario("eFact_ReceivedCFD", CInt(importRecord), value)
                    CType(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("Observaciones") = value
                End If
            Catch ex As Exception
            End Try
        Else
            MessageBox.Show("Se debe seleccionar un registro a actualizar")
        End If
    End Sub

    ''' <summary>
    ''' Works like the comment button, but it writes to Referencia through UpdateReferencia. Errors
    ''' are ignored without a message.
    ''' </summary>
    Private Sub btnReferencia_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnReferencia.ItemClick
        If TempGridCheckMarksSelection.SelectedCount = 1 Then
            Try
                Dim value As String = ""
                If eFacturasWinForms.CLS_Prompt.Show("Referencia", "Referencia", value) = DialogResult.OK Then
                    Dim comprobanteTable As New CLS_ComprobanteBAL()
                    comprobanteTable.ConnectionString = CONFIG.SystemConnectionString
                    Dim importRecord As Object = CType(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("num_doc")
                    comprobanteTable.UpdateReferencia("eFact_ReceivedCFD", CInt(importRecord), value)
                    CType(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("Referencia") = value
                End If
            Catch ex As Exception
            End Try
        Else
            MessageBox.Show("Se debe seleccionar un registro a actualizar")
        End If

    End Sub

    ''' <summary>
    ''' Opens the acknowledgement PDF preview for exactly one checked invoice. Checking more than
    ''' one clears the whole selection and does nothing else.
    ''' </summary>
    Private Sub btnPreviewEntrada_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnPreviewEntrada.ItemClick
        Try
            If TempGridCheckMarksSelection.SelectedCount = 0 Then
                MessageBox.Show("No se ha seleccionado ninguna Factura para Visualizar.")
                Exit Sub
            End If

            If TempGridCheckMarksSelection.SelectedCount > 1 Then
                MessageBox.Show("Se ha seleccionado más de una Factura para visualizar," & vbNewLine &
                                "Debe seleccionar únicamente una factura a visualizar." & vbNewLine &
                                "No se realizará ninguna acción.", "Aviso",
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                TempGridCheckMarksSelection.ClearSelection()
                Exit Sub
            End If

            If TempGridCheckMarksSelection.SelectedCount > 0 Then
                Dim importRecord As Integer = CType(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("num_doc")
                ' The book Id is looked up by the book name eFact_ReceivedCFD. The grid row's
                ' BookId is not used here, and the lookup result is used to load the invoice.
                Dim ComprobanteBookId As Integer = New CLS_Book().GetId("eFact_ReceivedCFD")

                Dim FolioSeries As String
                FolioSeries = CType(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("FolioSeries").ToString()

                Dim comprobanteBAL As New CLS_ComprobanteBAL
                Dim comprobante As New CLS_ComprobanteInfo
                comprobante.Id = importRecord
                comprobante.ComprobanteBookId = ComprobanteBookId
                comprobante.FolioSeries = FolioSeries
                comprobante = comprobanteBAL.GetComprobante(comprobante)

                If Not comprobante Is Nothing Then
                    ' FolioSeries is overwritten with "Recibidas" after the invoice is loaded and
                    ' before it goes to the preview.
                    comprobante.FolioSeries = "Recibidas"
                    Dim PDFACUSEPath As String = New CLS_FileFieldAttachmentBAL().GetFileName(comprobante.OperationBookId, "E", comprobante.OperationId, "PDFFile_ACUSE")
                    ' The preview opens only when an acknowledgement file name is stored for the
                    ' invoice's operation. Otherwise the click ends without a message.
                    If PDFACUSEPath.Trim <> "" Then
                        eFacturasWinForms.CLS_FacturaPreview.ShowPreviewPDF2(comprobante, False)
                    End If
                End If

            End If
        Catch ec As Exception
            MessageBox.Show($"{ec.Message}")
            TempGridCheckMarksSelection.ClearSelection()
        End Try
    End Sub

    ''' <summary>
    ''' Reads a spreadsheet and writes its SAP document, currency and amount values into received
    ''' invoices, matched by UUID.
    ''' </summary>
    Private Sub btnRelSap_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnRelSap.ItemClick
        Try
            Dim excelDataSet As DataSet
            OpenFileDialog1.Multiselect = False
            OpenFileDialog1.Filter = "Excel |*xls;*.xlsx"
            ' FileName is cleared first, so cancelling the dialog leaves it empty, and nothing is
            ' read.
            OpenFileDialog1.FileName = ""
            OpenFileDialog1.ShowDialog()

            If Not String.IsNullOrEmpty(OpenFileDialog1.FileName) Then
                ' The reader is chosen from the file name: any name containing ".xlsx" uses the
                ' XLSX reader, and every other name uses GetExcelData.
                If OpenFileDialog1.FileName.Contains(".xlsx") Then
                    excelDataSet = LORVAVEX.EVRERA.BusinessLayer.CLS_Excel.GetExcelDataXLSX(OpenFileDialog1.FileName)
                Else
                    excelDataSet = LORVAVEX.EVRERA.BusinessLayer.CLS_Excel.GetExcelData(OpenFileDialog1.FileName)
                End If

                ' Only the first sheet is used, and it must have all four columns. Extra columns
                ' are ignored.
                If Not excelDataSet Is Nothing AndAlso
                   Not excelDataSet.Tables Is Nothing AndAlso
                   excelDataSet.Tables.Count > 0 AndAlso
                   excelDataSet.Tables(0).Columns.Contains("UUID") AndAlso
                   excelDataSet.Tables(0).Columns.Contains("DocSAP") AndAlso
                   excelDataSet.Tables(0).Columns.Contains("MonSAP") AndAlso
                   excelDataSet.Tables(0).Columns.Contains("ImporteSAP") Then

                    Dim clsCFDBAL As New CLS_ComprobanteBAL()
                    clsCFDBAL.ConnectionString = CONFIG.SystemConnectionString

                    For Each row As DataRow In excelDataSet.Tables(0).Rows
                        ' Each sheet row leads to one UpdateSAP call, in sheet order. The success
                        ' message is shown once the loop ends without an exception.
                        clsCFDBAL.UpdateSAP("eFact_ReceivedCFD", row("UUID").ToString(), row("DocSAP").ToString(), row("MonSAP").ToString(), row("ImporteSAP").ToString())
                    Next

                    MessageBox.Show("Proceso de Actualización terminado correctamente", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("El archivo debe contener las columnas UUID, DocSAP, MonSAP, ImporteSAP")
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Exports the checked rows to an Excel file, using the grid's visible columns in their visible
    ''' order.
    ''' </summary>
    Private Sub BarButtonItemExporExcelSelec_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemExporExcelSelec.ItemClick
        Try
            If TempGridCheckMarksSelection.SelectedCount > 0 Then
                Dim save As New SaveFileDialog
                Dim Dir As String = String.Empty
                save.Filter = "Excel (*.xls)|*.xls"
                ' The directory is used only to tell whether a file was chosen. The full chosen
                ' path is what gets saved and then opened.
                If save.ShowDialog = Windows.Forms.DialogResult.OK Then Dir = IO.Path.GetDirectoryName(save.FileName)
                If Not String.IsNullOrEmpty(Dir) Then
                    dtExportar = New DataTable
                    For Each column As DevExpress.XtraGrid.Columns.GridColumn In GridViewFacRec.VisibleColumns
                        ' The check-mark column is left out. The IMAGE column is exported as a
                        ' string column named PAGADO.
                        If column.FieldName <> "CheckMarkSelection" Then
                            If column.FieldName = "IMAGE" Then
                                dtExportar.Columns.Add("PAGADO", Type.GetType("System.String"))
                            Else
                                dtExportar.Columns.Add(column.FieldName, column.ColumnType)
                            End If
                        End If
                    Next

                    ' Rows are written in the order the selection returns them, one export row for
                    ' each checked invoice.
                    For i As Integer = 0 To TempGridCheckMarksSelection.SelectedCount - 1
                        Dim oDataRow As DataRow
                        oDataRow = dtExportar.NewRow()
                        For Each column As DevExpress.XtraGrid.Columns.GridColumn In GridViewFacRec.VisibleColumns
                            If column.FieldName <> "CheckMarkSelection" Then
                                If column.FieldName = "IMAGE" Then
                                    ' DataColumn lookup ignores case, so "Pagado" finds the PAGADO
                                    ' column added above.
                                    oDataRow("Pagado") = CType(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)(column.FieldName)
                                Else
                                    oDataRow(column.FieldName) = CType(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)(column.FieldName)
                                End If
                            End If
                        Next
                        dtExportar.Rows.Add(oDataRow)
                    Next
                    LORVAVEX.EVRERA.BusinessLayer.CLS_Excel.Save2ExcelFile(dtExportar, save.FileName)
                    LORVAVEX.EVRERA.BusinessLayer.CLS_Excel.OpenExcelFile(save.FileName)
                End If
            Else
                MessageBox.Show("No se han seleccionado Facturas a Exportar", "Exportar", MessageBoxButtons.OK)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message(), "Error", MessageBoxButtons.OK)
        End Try
    End Sub
End Class
