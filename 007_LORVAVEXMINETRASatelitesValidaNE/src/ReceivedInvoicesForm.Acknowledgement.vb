' Sends a validation acknowledgement email to the issuer of each invoice checked in the
' received-invoices grid. For every selected row with a UUID, it looks up the imported XML record
' and fills the "ResultSupplierEmail" template with invoice, company and supplier-contact data. It
' also exports a Crystal Reports PDF of the import result to a local Rpt folder and mails it
' through the configured SMTP server, then deletes the PDF. Sent and skipped rows are tallied and
' reported in one summary message at the end; any exception outside the two inner Try blocks stops
' the remaining rows and shows an error.
Imports System.IO
Imports System.Net.Mail
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors.Controls
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.Interfaces
Imports LORVAVEX.MINETRA.WinForms
Imports LORVAVEX.MINETRA.WinForms.Common
Imports LORVAVEX.MINETRA.CoreFoundation.Ripcord
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.DefaultBooks
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.DefaultBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.GLOBAL
Imports LORVAVEX.PROCNASA.InternalBooks
Imports LORVAVEX.PROCNASA.GLOBAL.CONFIG
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports ValidaNETCore
Partial Public Class ReceivedInvoicesForm
    Inherits eBookGeneralRibbonForm


    Private Sub EnviaAcuseBarButtonItem_ItemClick(sender As Object, e As ItemClickEventArgs) Handles EnviaAcuseBarButtonItem.ItemClick
        Try

            Dim ImportCtrl As New CLS_ImportCFDBAL
            Dim ContadorCorreos = 0
            Dim ContadorSinCorreo = 0
            Dim TFD_UUID As String = ""
            ' Nothing is processed unless at least one grid row is checked; the user is told and
            ' the handler returns.
            If TempGridCheckMarksSelection.SelectedCount = 0 Then
                MessageBox.Show("No se ha seleccionado ninguna Factura.", "Aviso")
                Exit Sub
            End If

            For i As Integer = 0 To TempGridCheckMarksSelection.SelectedCount - 1
                ' Rows whose UUID is DBNull are skipped without touching either counter. TFD_UUID
                ' keeps the last non-null UUID seen, which later decides whether a summary is
                ' shown.
                If Not IsDBNull(CType(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView).Item("UUID")) Then
                    TFD_UUID = TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView).Item("UUID").ToString

                    Dim dtImported As System.Data.DataTable = CLS_ImportCFDBAL.GetImportCFDXMLTableByUUID(TFD_UUID)
                    ' Only a missing import record counts as "not sent". Rows later skipped for an
                    ' empty RFC, a missing template or an empty email add to neither counter.
                    If dtImported.Rows.Count < 1 Then
                        ContadorSinCorreo += 1
                        Continue For
                    Else
                        ' Keeps only rows flagged Imported = 1. The array may be empty, and it is
                        ' still passed on to build the result table.
                        Dim drImported() = dtImported.Select($"UUID = '{TFD_UUID}' AND Imported = 1", "", DataViewRowState.CurrentRows)
                        ' Company info, SMTP configuration and the email template are reloaded for
                        ' each invoice. Because of this, the placeholder replacements below act on
                        ' a fresh template body every time rather than on one already filled for a
                        ' previous supplier.
                        Dim CompanyInfo As CLS_CompaniaInfo = (New CLS_CompaniaBAL).GetCompaniaInfo()
                        Dim EstuderConfig As CLS_EstuderConfigurationInfo = (New CLS_ClientConfiguration).GetConfig()
                        Dim SupplierBAL = New CLS_SupplierBAL()
                        Dim EmisorRFC As String = TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView).Item("EmisorRFC").ToString
                        Dim EmisorName As String = TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView).Item("EmisorName").ToString
                        Dim SerieFolio As String = TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView).Item("FolioSeries").ToString
                        Dim NumberFolio As String = TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView).Item("FolioNumber").ToString
                        Dim EmailTemplate As CLS_EmailTemplateInfo = (New CLS_EmailTemplate).GetEmailTemplate("ResultSupplierEmail")

                        If Not String.IsNullOrEmpty(EmisorRFC) Then
                            Dim EmisorEmail As String = TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView).Item("Email").ToString
                            If EmailTemplate IsNot Nothing AndAlso
                           EmailTemplate.Id > 0 AndAlso
                           Not String.IsNullOrEmpty(EmisorEmail) Then
                                Dim arrEmail As String() = Split(EmisorEmail, ";")
                                Dim EmailList As New List(Of String)
                                If arrEmail IsNot Nothing AndAlso arrEmail.Length > 0 Then
                                    For Each item In arrEmail
                                        EmailList.Add(item)
                                    Next
                                    Dim EndUserSupplier As New EndUserSupplier
                                    Dim ContactInfo As New CLS_ContactUserInfo

                                    ' A DBNull or empty EmisorClave leaves ContactInfo as Nothing,
                                    ' so the user name and password placeholders are blanked
                                    ' further down.
                                    If Not String.IsNullOrEmpty(If(IsDBNull(TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView).Item("EmisorClave")),
                                                                   "", TryCast(TempGridCheckMarksSelection.GetSelectedRow(i),
                                                                               DataRowView).Item("EmisorClave"))) Then
                                        ' The trimmed EmisorClave must convert to an Integer. A
                                        ' non-numeric key throws here, which the outer Catch
                                        ' handles, ending the loop for all remaining rows.
                                        ContactInfo = EndUserSupplier.GetContactInfoByClaveSupplier(CType(CType(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView).Item("EmisorClave").ToString.Trim, Integer))
                                    Else
                                        ContactInfo = Nothing
                                    End If
                                    ' The result table HTML and the company name are inserted
                                    ' unencoded. The supplier fields that follow are HTML-encoded
                                    ' because the body is HTML.
                                    EmailTemplate.Body = EmailTemplate.Body.Replace("{@ResultTable}", ImportCtrl.CreateHTMLResultBody(drImported)).Replace("{@CompanyName}", CompanyInfo.RazonSocial)

                                    EmailTemplate.Body = EmailTemplate.Body.Replace("{@EmisorRFC}", System.Net.WebUtility.HtmlEncode(EmisorRFC))

                                    EmailTemplate.Body = EmailTemplate.Body.Replace("{@EmisorRazonSocial}", System.Net.WebUtility.HtmlEncode(EmisorName))

                                    EmailTemplate.Body = EmailTemplate.Body.Replace("{@FolioNumber}", System.Net.WebUtility.HtmlEncode(NumberFolio))

                                    EmailTemplate.Body = EmailTemplate.Body.Replace("{@FolioSerie}", System.Net.WebUtility.HtmlEncode(SerieFolio))
                                    ' The subject is plain text, so folio values go in unencoded.
                                    EmailTemplate.Subject = EmailTemplate.Subject.Replace("{@FolioNumber}", NumberFolio)

                                    EmailTemplate.Subject = EmailTemplate.Subject.Replace("{@FolioSerie}", SerieFolio)

                                    If Not IsNothing(ContactInfo) Then
                                        EmailTemplate.Body = EmailTemplate.Body.Replace("{@UserName}", ContactInfo.UserName)
                                        EmailTemplate.Body = EmailTemplate.Body.Replace("{@Password}", ContactInfo.Password)
                                    Else
                                        EmailTemplate.Body = EmailTemplate.Body.Replace("{@UserName}", "")
                                        EmailTemplate.Body = EmailTemplate.Body.Replace("{@Password}", "")
                                    End If

                                    Dim listAttachFiles = New List(Of String)
                                    ' Report lookup or export failures are swallowed.
                                    ' listAttachFiles then stays empty and the email is still
                                    ' sent, without an attachment.
                                    Try
                                        Dim ReportBAL As New CLS_ReportBAL
                                        Dim ReportInfo As CLS_ReportInfo = ReportBAL.GetReport("GetImportResultCFD")

                                        Dim paramFields As New Hashtable
                                        paramFields.Add("@RFCEMISOR", EmisorRFC)
                                        paramFields.Add("@UUID", TFD_UUID)

                                        ' The folder is relative to the process's current
                                        ' directory and is created on first use.
                                        Dim rptFolder = $"{Environment.CurrentDirectory}\Rpt"

                                        If Not Directory.Exists(rptFolder) Then
                                            Directory.CreateDirectory(rptFolder)
                                        End If

                                        ' The file name carries the UUID, so each invoice gets its
                                        ' own PDF path.
                                        Dim rptName As String = $"AcuseValidacion_{TFD_UUID}.PDF"
                                        Dim rptPath = $"{rptFolder}\{rptName}"

                                        ' The report receives the issuer RFC and UUID as
                                        ' parameters. Using disposes the document right after
                                        ' export, before the file is attached and later deleted.
                                        Using rptDoc As ReportDocument = LORVAVEX.MINETRA.WinForms.eBook.CLS_Report.LoadRPT(ReportBAL.GetRPTFilePath(rptFolder, ReportInfo.Id), paramFields, [GLOBAL].CONFIG.SystemConnectionString)
                                            rptDoc.ExportToDisk(ExportFormatType.PortableDocFormat, rptPath)
                                        End Using

                                        listAttachFiles.Add(rptPath)

                                    Catch ex As Exception

                                    End Try

                                    ' The SMTP login is also passed as the sender address.
                                    Dim SmtpServer As String = EstuderConfig.SmtpServer
                                    Dim SmtpPort As Integer = EstuderConfig.SmtpPort
                                    Dim SmtpUser As String = EstuderConfig.SmtpLogin
                                    Dim SmtpPassword As String = EstuderConfig.SmtpPass
                                    Dim SSL As Boolean = EstuderConfig.SmtpSSL

                                    ' Both calls are identical except that the attachment list is
                                    ' passed only when the PDF export succeeded; otherwise Nothing
                                    ' is passed.
                                    If listAttachFiles.Count > 0 Then
                                        LORVAVEX.PROCNASA.BusinessLayer.CLS_Email.SendEmailMessage(SmtpServer, SmtpPort, SmtpUser,
                                        SmtpPassword, SmtpUser, $"{CompanyInfo.NombreComercial} - Recepcion de Facturas.", EmailList,
                                        EmailTemplate.Subject, EmailTemplate.Body, False, True, listAttachFiles, SSL)
                                    Else
                                        LORVAVEX.PROCNASA.BusinessLayer.CLS_Email.SendEmailMessage(SmtpServer, SmtpPort, SmtpUser,
                                        SmtpPassword, SmtpUser, $"{CompanyInfo.NombreComercial} - Recepcion de Facturas.", EmailList,
                                        EmailTemplate.Subject, EmailTemplate.Body, False, True, Nothing, SSL)
                                    End If

                                    ' The configuration is reloaded at the top of the next
                                    ' iteration, so clearing it here does not affect later rows.
                                    EstuderConfig = Nothing

                                    ' Errors while deleting the temporary PDFs are ignored, so a
                                    ' locked file does not stop this email from being counted.
                                    Try
                                        For Each AttachPath In listAttachFiles
                                            File.Delete(AttachPath)
                                        Next
                                    Catch ex As Exception

                                    End Try
                                    ' Counted only after SendEmailMessage returns. A throwing send
                                    ' goes to the outer Catch and the increment never runs.
                                    ContadorCorreos += 1
                                End If
                            End If
                        End If
                    End If
                End If
            Next

            ' No summary appears when every selected row had a null UUID, because TFD_UUID then
            ' stays empty.
            If Not String.IsNullOrEmpty(TFD_UUID) Then
                Select Case (ContadorCorreos)
                    Case > 0
                        Dim NCResult = ""
                        ' For example, with 3 sent and 1 lacking an import record, the message
                        ' reads "3 correos fueron enviados satisfactoriamente." followed by a new
                        ' line and "1 correos no fueron enviados."
                        If (ContadorSinCorreo > 0) Then NCResult = vbLf + ContadorSinCorreo.ToString + " correos no fueron enviados."
                        MessageBox.Show($"{ContadorCorreos} correos fueron enviados satisfactoriamente.{NCResult}", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Case Else
                        MessageBox.Show("No se pudo enviar ningun correo.")
                End Select
            End If

        Catch ex As Exception
            ' Any exception outside the inner Try blocks ends the whole batch. Emails already sent
            ' stay sent, but no count summary is shown.
            MessageBox.Show($"No se completó el envío de acuses: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
End Class
