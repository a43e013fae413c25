Imports System.Net
Imports System.Net.Mail

Namespace LORVAVEX.PROCNASA.BusinessLayer
    ''' <summary>
    ''' Envío de correos por SMTP.
    ''' </summary>
    Public NotInheritable Class CLS_Email

        ''' <summary>
        ''' Indica si el texto es una sola dirección de correo válida.
        ''' </summary>
        Public Shared Function IsValidEmailAddress(ByVal Email As String) As Boolean
            ' Null, empty or blank text is rejected here, so MailAddress never parses it.
            If String.IsNullOrWhiteSpace(Email) Then Return False
            Try
                Return New MailAddress(Email.Trim).Address = Email.Trim
            Catch ex As FormatException
                ' Only a format error counts as invalid; any other exception from MailAddress
                ' reaches the caller.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Envía un correo a los destinatarios. Con Login vacío no se autentica; sin remitente
        ''' se usa el Login.
        ''' </summary>
        Public Shared Sub SendEmailMessage(ByVal SmtpServer As String, ByVal SmtpPort As Integer, ByVal Login As String, ByVal Password As String,
                                           ByVal Sender As String, ByVal DisplayName As String, ByVal Receivers As List(Of String), ByVal Subject As String,
                                           ByVal Body As String, ByVal HighPriority As Boolean, ByVal IsBodyHtml As Boolean, ByVal Attachments As List(Of String), ByVal EnableSSL As Boolean)
            Try
                Using Mensaje As New MailMessage()
                    ' With Sender blank, Login becomes the From address, so at least one of them
                    ' must hold an address or MailAddress throws and the error is wrapped below.
                    Mensaje.From = New MailAddress(If(String.IsNullOrWhiteSpace(Sender), Login, Sender), DisplayName)
                    For Each Destinatario As String In Receivers
                        ' Each receiver is trimmed; a Nothing list or entry throws and is wrapped
                        ' below.
                        Mensaje.To.Add(Destinatario.Trim)
                    Next
                    Mensaje.Subject = Subject
                    Mensaje.Body = Body
                    Mensaje.IsBodyHtml = IsBodyHtml
                    Mensaje.Priority = If(HighPriority, MailPriority.High, MailPriority.Normal)
                    If Attachments IsNot Nothing Then
                        For Each Archivo As String In Attachments
                            ' Each attachment opens its file here, and disposing Mensaje at the
                            ' end of the Using releases them all.
                            Mensaje.Attachments.Add(New Attachment(Archivo))
                        Next
                    End If
                    Using Cliente As New SmtpClient(SmtpServer, SmtpPort)
                        Cliente.EnableSsl = EnableSSL
                        ' Credentials are set only for a non-blank Login; otherwise the server is
                        ' used without authentication.
                        If Not String.IsNullOrWhiteSpace(Login) Then Cliente.Credentials = New NetworkCredential(Login, Password)
                        Cliente.Send(Mensaje)
                    End Using
                End Using
            Catch ex As Exception
                ' Every failure, SMTP errors included, is rethrown as a plain Exception carrying
                ' only the message, prefixed with the method name.
                Throw New Exception(String.Format("CLS_Email.SendEmailMessage: {0}", ex.Message))
            End Try
        End Sub
    End Class
End Namespace
