' Handles the ribbon actions of the received-invoices form, which mostly act on the rows checked
' in TempGridCheckMarksSelection. One action emails each checked invoice's supplier a validation
' result, with an optional PDF. Another reads SAP document data from an Excel sheet, and another
' stores a typed reference on a single row. A fourth action sends the checked invoices' XML to a
' Guardata project database in three steps that must run in order: write the XML files locally,
' import them, then flag the rows. The remaining members style and configure grid columns, map
' month names and launch an external program.
Imports System.IO
Imports System.Text
Imports System.ComponentModel
Imports DevExpress.XtraEditors
Imports System.Xml
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraBars.Ribbon
Imports LORVAVEX.PROCNASA.BusinessLayer
Imports LORVAVEX.PROCNASA.DataAccess
Imports LORVAVEX.PROCNASA.GLOBAL
Imports LORVAVEX.MINETRA.Satelites.Facturak
Partial Public Class ReceivedInvoicesForm2
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm


    ''' <summary>
    ''' For each checked row with a UUID, loads the import records for that UUID and fills the
    ''' "ResultSupplierEmail" template. It tries to attach a PDF acknowledgement and sends to the
    ''' row's Email addresses. Successes and failures are counted for a summary at the end.
    ''' </summary>
    Private Sub btnEnvioAcuse_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnEnvioAcuse.ItemClick
        Try
            Dim BAL As New Facturak.BusinessLayer.Interfaces.CLS_ImportCFDBAL
            Dim successSendEmail As Integer = 0
            Dim errorSendEmail As Integer = 0
            Dim uudi As String = ""

            ' With nothing checked the handler stops here, before any lookup or email.
            If TempGridCheckMarksSelection.SelectedCount = 0 Then
                MessageBox.Show("No se ha seleccionado ninguna Factura.", "Aviso")
                Exit Sub
            End If

            For i = 0 To TempGridCheckMarksSelection.SelectedCount - 1
                ' Rows whose UUID is DBNull are skipped and counted neither as sent nor as failed.
                If IsDBNull(DirectCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("UUID")) = False Then
                    uudi = TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("UUID").ToString
                    Dim resultTable As DataTable = Facturak.BusinessLayer.Interfaces.CLS_ImportCFDBAL.GetImportCFDXMLTableByUUID(uudi)
                    ' A UUID with no stored import record is the only case counted in
                    ' errorSendEmail.
                    If resultTable.Rows.Count < 1 Then
                        errorSendEmail += 1
                        Continue For
                    End If
                    ' Keeps only imported rows for this UUID; these feed the HTML result table. If
                    ' none match, Select returns an empty array and the email is still built.
                    Dim resultRows() As DataRow = resultTable.Select($"UUID = '{uudi}' AND Imported = 1", "", DataViewRowState.CurrentRows)

                    Dim companiaInfo As CoreFoundation.eBook.EntityObjects.DefaultBooks.CLS_CompaniaInfo = (New CoreFoundation.eBook.BusinessLayer.DefaultBooks.CLS_CompaniaBAL).GetCompaniaInfo
                    Dim emailSender As CoreFoundation.Estuder.EntityObjects.CLS_EstuderConfigurationInfo = (New CoreFoundation.Estuder.BusinessLayer.CLS_ClientConfiguration).GetConfig
                    Dim supplierBAL As New CoreFoundation.eBook.BusinessLayer.DefaultBooks.CLS_SupplierBAL
                    Dim EmisorRFC As String = TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("EmisorRFC").ToString
                    Dim EmisorName As String = TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("EmisorName").ToString
                    Dim FolioSerie As String = TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("FolioSeries").ToString
                    Dim NumFolio = TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("FolioNumber").ToString
                    ' Fetched inside the loop. The Replace calls below overwrite its Body and
                    ' Subject, so each row's substitutions start from what this call returns.
                    Dim emailTemplateInfo As CoreFoundation.eBook.EntityObjects.InternalBooks.CLS_EmailTemplateInfo = New CoreFoundation.eBook.BusinessLayer.InternalBooks.CLS_EmailTemplate().GetEmailTemplate("ResultSupplierEmail")

                    ' Rows with an empty EmisorRFC are skipped without being counted.
                    If Not String.IsNullOrEmpty(EmisorRFC) Then
                        Dim sReceiverEmail As String = TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("Email").ToString
                        ' Without a template of positive Id or a row email, the row is skipped
                        ' silently and not counted.
                        If Not emailTemplateInfo Is Nothing AndAlso emailTemplateInfo.Id > 0 AndAlso Not String.IsNullOrEmpty(sReceiverEmail) Then
                            Dim emails() As String = Split(sReceiverEmail, ";")
                            Dim to_EmailList As New Generic.List(Of String)
                            If (Not emails Is Nothing) AndAlso emails.Length > 0 Then
                                For Each email As String In emails
                                    to_EmailList.Add(email)
                                Next
                                Dim endUserSupplierBAL As New CoreFoundation.eBook.BusinessLayer.DefaultBooks.EndUserSupplier
                                Dim contactUserInfo As New CoreFoundation.eBook.EntityObjects.DefaultBooks.CLS_ContactUserInfo
                                ' A DBNull or empty EmisorClave leaves contactUserInfo as Nothing,
                                ' so the user name and password placeholders below become empty
                                ' strings.
                                If Not String.IsNullOrEmpty(If(IsDBNull(TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("EmisorClave")), "", TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("EmisorClave"))) Then
                                    contactUserInfo = endUserSupplierBAL.GetContactInfoByClaveSupplier(TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("EmisorClave").ToString.Trim)
                                Else
                                    contactUserInfo = Nothing
                                End If


                                ' CreateHTMLResultBody turns the filtered import rows into the
                                ' {@ResultTable} markup. The company's RazonSocial fills
                                ' {@CompanyName}.
                                emailTemplateInfo.Body = emailTemplateInfo.Body.Replace("{@ResultTable}", BAL.CreateHTMLResultBody(resultRows)).Replace("{@CompanyName}", companiaInfo.RazonSocial)
                                emailTemplateInfo.Body = emailTemplateInfo.Body.Replace("{@EmisorRFC}", EmisorRFC)
                                emailTemplateInfo.Body = emailTemplateInfo.Body.Replace("{@EmisorRazonSocial}", EmisorName)
                                emailTemplateInfo.Body = emailTemplateInfo.Body.Replace("{@FolioNumber}", NumFolio)
                                emailTemplateInfo.Body = emailTemplateInfo.Body.Replace("{@FolioSerie}", FolioSerie)
                                ' Only the folio number and series placeholders are substituted in
                                ' the subject.
                                emailTemplateInfo.Subject = emailTemplateInfo.Subject.Replace("{@FolioNumber}", NumFolio)
                                emailTemplateInfo.Subject = emailTemplateInfo.Subject.Replace("{@FolioSerie}", FolioSerie)

                                ' Both branches replace the credential tokens, so the raw
                                ' placeholders never remain in the body.
                                If Not IsNothing(contactUserInfo) Then
                                    emailTemplateInfo.Body = emailTemplateInfo.Body.Replace("{@UserName}", contactUserInfo.UserName)
                                    emailTemplateInfo.Body = emailTemplateInfo.Body.Replace("{@Password}", contactUserInfo.Password)
                                Else
                                    emailTemplateInfo.Body = emailTemplateInfo.Body.Replace("{@UserName}", "")
                                    emailTemplateInfo.Body = emailTemplateInfo.Body.Replace("{@Password}", "")
                                End If

                                Dim attachedFiles As New Generic.List(Of String)
                                ' Any failure while building the PDF is swallowed. attachedFiles
                                ' then stays empty and the email is sent without an attachment.
                                Try
                                    Dim reportBAL As New CoreFoundation.eBook.BusinessLayer.CLS_ReportBAL
                                    ' The report is looked up by name, and its @RFCEMISOR and
                                    ' @UUID parameters come from the current row.
                                    Dim reportInfo As CoreFoundation.eBook.EntityObjects.CLS_ReportInfo = reportBAL.GetReport("GetImportResultCFD")
                                    Dim reportParameters As New Hashtable
                                    reportParameters.Add("@RFCEMISOR", EmisorRFC)
                                    reportParameters.Add("@UUID", uudi)
                                    ' Reports and exported PDFs live in an Rpt folder under the
                                    ' current working directory, created on first use.
                                    Dim sPath As String = $"{Environment.CurrentDirectory}\Rpt"
                                    If Not Directory.Exists(sPath) Then
                                        Directory.CreateDirectory(sPath)
                                    End If
                                    Dim rptFilePath As String = reportBAL.GetRPTFilePath(sPath, reportInfo.Id)
                                    ' Naming the file after the UUID gives each row its own PDF,
                                    ' e.g. AcuseValidacion_<UUID>.PDF.
                                    Dim sDocFile As String = $"AcuseValidacion_{uudi}.PDF"
                                    Dim pdfFile As String = $"{sPath}\{sDocFile}"
                                    ' The Using block disposes the report document as soon as the
                                    ' export to disk finishes.
                                    Using rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument = WinForms.eBook.CLS_Report.LoadRPT(rptFilePath, reportParameters, CONFIG.SystemConnectionString)
                                        rpt.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, pdfFile)
                                    End Using
                                    attachedFiles.Add(pdfFile)
                                Catch ex As Exception

                                End Try

                                With emailSender
                                    ' SmtpLogin is used both as the login and as the from address.
                                    ' The display name is the company's NombreComercial followed
                                    ' by a fixed suffix.
                                    If (attachedFiles.Count > 0) Then
                                        CLS_Email.SendEmailMessage(.SmtpServer, .SmtpPort, .SmtpLogin, .SmtpPass, .SmtpLogin,
                                                                 $"{companiaInfo.NombreComercial} - Recepcion de Facturas.", to_EmailList, emailTemplateInfo.Subject,
                                                                 emailTemplateInfo.Body, False, True, attachedFiles, .SmtpSSL)
                                    Else
                                        CLS_Email.SendEmailMessage(.SmtpServer, .SmtpPort, .SmtpLogin, .SmtpPass, .SmtpLogin,
                                                                 $"{companiaInfo.NombreComercial} - Recepcion de Facturas.", to_EmailList, emailTemplateInfo.Subject,
                                                                 emailTemplateInfo.Body, False, True, Nothing, .SmtpSSL)
                                    End If

                                End With

                                ' The exported PDFs are deleted after sending, and any delete
                                ' error is ignored.
                                Try
                                    For Each sFile In attachedFiles
                                        File.Delete(sFile)
                                    Next
                                Catch ex As Exception

                                End Try

                                ' Counted only after SendEmailMessage returns. If it throws, the
                                ' outer Catch ends the whole loop and shows the error without the
                                ' summary below.
                                successSendEmail += 1
                            End If
                        End If
                    End If
                End If
            Next

            ' uudi keeps the last non-null UUID seen. If every checked row had a null UUID, no
            ' summary is shown at all.
            If Not String.IsNullOrEmpty(uudi) Then
                Dim smsg = successSendEmail
                Dim emsg As String = ""
                If errorSendEmail > 0 Then
                    ' For example, 3 sent and 1 missing record give "3 correos fueron enviados
                    ' satisfactoriamente." plus a second line "1 correos no fueron enviados.".
                    emsg = $"{vbLf}{errorSendEmail} correos no fueron enviados."
                End If
                If (smsg > 0) Then
                    MessageBox.Show($"{smsg} correos fueron enviados satisfactoriamente.{emsg}",
                                    "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ' When nothing was sent, the error count is not reported.
                    MessageBox.Show($"No se pudo enviar ningun correo.")
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads a user-chosen Excel file and, for each row of its first table, updates DocSAP, MonSAP
    ''' and ImporteSAP of the eFact_ReceivedCFD record with that row's UUID.
    ''' </summary>
    Private Sub btnRelSap_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnRelSap.ItemClick
        Try
            Dim oDS As DataSet
            Me.OpenFileDialog1.Multiselect = False
            Me.OpenFileDialog1.Filter = "Excel |*xls;*.xlsx"
            ' FileName is cleared first, so cancelling the dialog leaves it empty and the handler
            ' does nothing.
            Me.OpenFileDialog1.FileName = ""
            Me.OpenFileDialog1.ShowDialog()
            If (Not String.IsNullOrEmpty(Me.OpenFileDialog1.FileName)) Then
                ' The reader is picked by whether the path contains ".xlsx"; every other file goes
                ' to GetExcelData.
                If (Me.OpenFileDialog1.FileName.Contains(".xlsx")) Then
                    oDS = CLS_Excel.GetExcelDataXLSX(Me.OpenFileDialog1.FileName)
                Else
                    oDS = CLS_Excel.GetExcelData(Me.OpenFileDialog1.FileName)
                End If
                ' All four column names must exist in the first table; other sheets are ignored.
                If Not oDS Is Nothing AndAlso Not oDS.Tables Is Nothing AndAlso oDS.Tables.Count > 0 AndAlso oDS.Tables(0).Columns.Contains("UUID") AndAlso oDS.Tables(0).Columns.Contains("DocSAP") AndAlso oDS.Tables(0).Columns.Contains("MonSAP") AndAlso oDS.Tables(0).Columns.Contains("ImporteSAP") Then
                    Dim comprobanteBAL As New BusinessLayer.CLS_ComprobanteBAL
                    comprobanteBAL.ConnectionString = CONFIG.SystemConnectionString
                    For Each row As DataRow In oDS.Tables(0).Rows
                        ' Cell values are passed as strings, so DBNull cells become empty strings.
                        ' An exception on one row ends the loop through the outer Catch, and rows
                        ' already updated stay updated.
                        comprobanteBAL.UpdateSAP("eFact_ReceivedCFD", row("UUID").ToString, row("DocSAP").ToString, row("MonSAP").ToString, row("ImporteSAP").ToString)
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
    ''' Gives rows whose IsCancelled value is true a Salmon-to-SeaShell background. Negative row
    ''' handles are skipped, since they do not stand for data rows.
    ''' </summary>
    Private Sub PagosGridView_RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowStyleEventArgs) Handles PagosGridView.RowStyle
        Dim View As DevExpress.XtraGrid.Views.Grid.GridView = CType(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        If (e.RowHandle >= 0) Then
            Dim Estado As Boolean = CBool(View.GetRowCellValue(e.RowHandle, View.Columns("IsCancelled")))
            If Estado Then
                e.Appearance.BackColor = System.Drawing.Color.Salmon
                e.Appearance.BackColor2 = System.Drawing.Color.SeaShell
            End If
        End If
    End Sub

    Private Sub btnReferencia_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnReferencia.ItemClick
        ' Exactly one checked row is required, because the reference is written to a single
        ' record.
        If TempGridCheckMarksSelection.SelectedCount <> 1 Then
            MessageBox.Show("Se debe seleccionar un registro a actualizar")
            Exit Sub
        End If
        Try
            Dim Referencia As String = ""
            ' The value in Referencia after the prompt closes with OK is what gets saved.
            Dim result As DialogResult = Facturak.eFacturasWinForms.CLS_Prompt.Show("Referencia", "Referencia", Referencia)
            If result = Windows.Forms.DialogResult.OK Then
                Dim comprobanteBAL As New BusinessLayer.CLS_ComprobanteBAL
                comprobanteBAL.ConnectionString = CONFIG.SystemConnectionString
                Dim num_doc = TryCast(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("num_doc")
                ' The record is keyed by the row's num_doc. The grid row is then updated too, so
                ' the new value shows without reloading.
                comprobanteBAL.UpdateReferencia("eFact_ReceivedCFD", num_doc, Referencia)
                TryCast(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("Referencia") = Referencia
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Maps a month name to 1–12, ignoring case. For example, "Marzo" becomes "marzo" and returns
    ''' 3. "february" also returns 2, any other text returns 0, and a Nothing argument throws at
    ''' ToLower.
    ''' </summary>
    Private Function GetMesNumber(ByVal MesName As String) As Integer
        Select Case MesName.ToLower
            Case "enero"
                Return 1
            Case "febrero", "february"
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
    ''' Registers a check editor on GridControl1 that shows the Delete image when checked, and uses
    ''' it for the isCancelled column.
    ''' </summary>
    Private Sub CreateImageColumn()
        Dim oChkBox As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
        oChkBox = TryCast(Me.GridControl1.RepositoryItems.Add("CheckEdit"), DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit)
        oChkBox.PictureChecked = My.Resources.Delete
        oChkBox.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.UserDefined

        With Me.GridView1.Columns("isCancelled")
            .ColumnEdit = oChkBox
            .Caption = .Caption & ""
        End With
    End Sub

    ''' <summary>
    ''' Adds a read-only, non-editable "Docs." column for the Adjuntos field, shown with a check
    ''' editor that displays the Warning image when checked.
    ''' </summary>
    Private Sub CreateAttachedDocumentsColumn()
        ' Creates image column (unbound column).
        Dim imgColumn As New DevExpress.XtraGrid.Columns.GridColumn()
        imgColumn.Name = "GridColumnDigital"
        imgColumn.Caption = "Docs."
        imgColumn.FieldName = "Adjuntos"
        imgColumn.OptionsColumn.AllowEdit = False
        imgColumn.OptionsColumn.ReadOnly = True

        Me.GridView1.Columns.Add(imgColumn)

        ' Creates an Image check edit item and assigns it to the required column.
        Dim oChkBox As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
        oChkBox = TryCast(Me.GridControl1.RepositoryItems.Add("CheckEdit"), DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit)
        oChkBox.PictureChecked = My.Resources.Warning
        oChkBox.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.UserDefined

        ' The column added above is looked up again by "Adjuntos" to attach the editor.
        With Me.GridView1.Columns("Adjuntos")
            .ColumnEdit = oChkBox
            .Caption = .Caption & ""
        End With
    End Sub

    ''' <summary>
    ''' Starts fName with its own folder as the working directory. The arguments are the logged-in
    ''' user's login and password followed by sParm.
    ''' </summary>
    Public Sub startExe(ByVal fName As String, ByVal sParm As String)
        Dim oProc As New Process
        Dim sppath As String
        Dim pstart As ProcessStartInfo
        Try
            sppath = fName
            ' Keeps the path up to and including the last "\". For "C:\App\tool.exe", InStrRev
            ' gives 7, so the working directory is "C:\App\". A name without "\" gives an empty
            ' directory.
            sppath = sppath.Substring(0, InStrRev(sppath, "\"))
            pstart = New ProcessStartInfo(fName)
            pstart.WorkingDirectory = sppath
            ' Trim drops the trailing space when sParm is empty.
            pstart.Arguments = $"{gUsuario.Login} {gUsuario.Password} {sParm}".Trim
            oProc.StartInfo = pstart
            oProc.Start()
        Catch exce As Exception
            ' Any start failure is reported only by this message naming the file.
            MessageBox.Show("No fue posible ejecutar " & fName, "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub


    ''' <summary>
    ''' Sends the checked invoices to the Guardata project identified by IdGuardataProject, after
    ''' confirmation, then flags them as sent. The Finally block clears the selection on every exit,
    ''' including the early Exit Sub.
    ''' </summary>
    Private Sub GuardataBarButtonItem_ItemClick(sender As Object, e As ItemClickEventArgs) Handles Sent2GuardataBarButtonItem.ItemClick
        Try
            If IsGuardataActivate = True Then Exit Sub

            ' Nothing happens without a checked row and a positive project id, but the selection
            ' is still cleared in Finally.
            If TempGridCheckMarksSelection IsNot Nothing AndAlso TempGridCheckMarksSelection.SelectedCount > 0 AndAlso IdGuardataProject > 0 Then
                Dim ProxyLS As New CoreFoundation.Chk_Net.BusinessLayer.CLS_LicenseServiceProxy
                ProxyLS.LicenseServiceActive()
                Dim GuardataProject = ProxyLS.GetProject(IdGuardataProject)
                If GuardataProject IsNot Nothing AndAlso GuardataProject.Id > 0 Then
                    ' The Guardata connection string is built from the project's server, user,
                    ' password and database, and kept in the form's ConnectionString.
                    ConnectionString = SqlHelper.BuildSQLConnectionString(GuardataProject.EbookServer, GuardataProject.EbookUser, GuardataProject.EbookPassword, GuardataProject.EbookDatabase)

                    'Confirmacion
                    If MessageBox.Show($"¿Desea enviar al proyecto de guardata la(s) [{TempGridCheckMarksSelection.SelectedCount}] factura(s) seleccionada(s)?", "Seleccione una opción", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        ' The count is captured first because ChangeRowStatusInGuardata clears the
                        ' selection, which would leave SelectedCount at zero for the message.
                        Dim Count = TempGridCheckMarksSelection.SelectedCount
                        SplashScreenManager1.ShowWaitForm()
                        ' ErrorMessage starts as a new StringBuilder on each send.
                        ErrorMessage = New StringBuilder
                        ' The order matters: write the XML files, import them, then flag the rows.
                        ' Each step rethrows its failure with its own name, so later steps do not
                        ' run and rows are flagged only after the import reports no error.
                        Dim FilePaths = DownloadFilesLocal(TempGridCheckMarksSelection)
                        ImportToGuardata(FilePaths, ConnectionString)
                        ChangeRowStatusInGuardata(TempGridCheckMarksSelection)
                        'Mensaje
                        MessageBox.Show($"{Count} documentos enviados correctamente.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    ' Reaches the Catch below and is shown with the Information icon like every
                    ' other error here.
                    Throw New Exception("No encontré la configuracion del proyecto de guardata.")
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            ' Clears the selection and closes the wait form whether the send succeeded, failed or
            ' was declined.
            TempGridCheckMarksSelection.ClearSelection()
            If SplashScreenManager1.IsSplashFormVisible Then
                SplashScreenManager1.CloseWaitForm()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Loads each checked invoice by num_doc, BookId and FolioSeries and writes its CFDXML to
    ''' ImportationTemp\&lt;UUID&gt;.xml. It returns the file paths in selection order.
    ''' </summary>
    Private Function DownloadFilesLocal(ByVal gridSelection As WinForms.Common.GridCheckMarksSelection) As List(Of String)
        Try
            Dim sPath As String = IO.Path.Combine(Environment.CurrentDirectory, "ImportationTemp")
            If Not IO.Directory.Exists(sPath) Then
                IO.Directory.CreateDirectory(sPath)
            End If
            Dim filesXML As New List(Of String)
            For e = 0 To gridSelection.SelectedCount - 1
                ' num_doc and BookId are converted implicitly to Integer, so a non-numeric or
                ' DBNull value throws and aborts the whole download.
                Dim id As Integer = TryCast(gridSelection.GetSelectedRow(e), DataRowView)("num_doc")
                Dim BookId As Integer = TryCast(gridSelection.GetSelectedRow(e), DataRowView)("BookId")
                Dim FolioSeries As String = TryCast(gridSelection.GetSelectedRow(e), DataRowView)("FolioSeries").ToString
                Dim Comprobante As New CLS_ComprobanteInfo
                Comprobante.Id = id
                Comprobante.ComprobanteBookId = BookId
                Comprobante.FolioSeries = FolioSeries
                Comprobante = (New BusinessLayer.CLS_ComprobanteBAL).GetComprobante(Comprobante)
                ' Invoices whose Version is "CBB" produce no file and are left out of the returned
                ' list.
                If Comprobante.Version = "CBB" Then Continue For
                Dim Xml As New System.Xml.XmlDocument
                ' The XML is trimmed before parsing, and malformed XML aborts the loop with a
                ' "DownloadFilesLocal:" prefixed message.
                Xml.LoadXml(Comprobante.CFDXML.Trim)
                Dim sFilePath = $"{sPath}\{Comprobante.UUID}.xml"
                ' An existing file with the same UUID is not overwritten, but its path is still
                ' returned for import.
                If Not IO.File.Exists(sFilePath) Then
                    Xml.Save(sFilePath)
                End If
                filesXML.Add(sFilePath)
            Next
            Return filesXML
        Catch ex As Exception
            Throw New Exception($"DownloadFilesLocal: {ex.Message}")
        End Try
    End Function

    ''' <summary>
    ''' Runs the Guardata importation over the given files. It turns a non-empty error text from
    ''' Start into an exception, wrapped with the "ImportToGuardata:" prefix.
    ''' </summary>
    Private Sub ImportToGuardata(ByVal filePaths As List(Of String), ByVal guardataConnectionString As String)
        Try
            Dim importationBAL As New Business.Guardata.CLS_ImportationBAL(guardataConnectionString)
            ' Progress events update the wait form caption while Start runs.
            AddHandler importationBAL.OnProgressChange, AddressOf ImportationProgressChanged
            Dim error_msg As String = importationBAL.Start(filePaths)
            If Not String.IsNullOrEmpty(error_msg) Then
                Throw New Exception(error_msg)
            End If
        Catch ex As Exception
            Throw New Exception($"ImportToGuardata: {ex.Message}")
        End Try
    End Sub

    ''' <summary>
    ''' For each checked row, sets IsInGuardata to 1 in the grid and saves IsInGuardata = True on
    ''' the eFact_ReceivedCFD record found by UUID, then clears the selection.
    ''' </summary>
    Private Sub ChangeRowStatusInGuardata(ByVal gridSelection As WinForms.Common.GridCheckMarksSelection)
        Try
            For e = 0 To gridSelection.SelectedCount - 1
                ' The grid flag is set before the lookup, so it is set even when no record is
                ' found and nothing is saved.
                TryCast(gridSelection.GetSelectedRow(e), DataRowView)("IsInGuardata") = 1
                Dim BAL As New BusinessLayer.CLS_ComprobanteBAL
                Dim Info As CLS_ComprobanteInfo = BAL.GetComprobante(CStr(TryCast(gridSelection.GetSelectedRow(e), DataRowView)("UUID")), "eFact_ReceivedCFD")
                If Info IsNot Nothing Then
                    Info.IsInGuardata = True
                    BAL.Save(Info, "eFact_ReceivedCFD")
                End If
            Next
            ' Lets pending UI messages run so the grid repaints the changed rows before the
            ' selection is cleared.
            Application.DoEvents()
            gridSelection.ClearSelection()
        Catch ex As Exception
            Throw New Exception($"ChangeRowsStatusInGuardata: {ex.Message}")
        End Try
    End Sub

    ''' <summary>
    ''' Shows each progress message's Title as the wait form caption.
    ''' </summary>
    Private Sub ImportationProgressChanged(Message As ImportCore.Import.ImportMessagesDto)
        SplashScreenManager1.SetWaitFormCaption(Message.Title)
    End Sub

End Class
