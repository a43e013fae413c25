Imports System.Collections.Specialized

Namespace LORVAVEX.PROCNASA.EntityObjects
    ''' <summary>
    ''' Datos para enviar un correo: el servidor SMTP con su cuenta y el mensaje con sus destinatarios.
    ''' </summary>
    Public Class CLS_EmailSenderInfo
#Region "Servidor"
        Public Property SmtpServer As String = String.Empty
        Public Property SmtpPort As Integer = 25
        Public Property SmtpLogin As String = String.Empty
        Public Property SmtpPassword As String = String.Empty
        Public Property EnableSSL As Boolean
#End Region

#Region "Mensaje"
        Public Property Sender As String = String.Empty
        Public Property DisplayName As String = String.Empty
        Public Property Subject As String = String.Empty
        Public Property Body As String = String.Empty
        Public Property HighPriority As Boolean
        Public Property ReceiverList As New StringCollection
#End Region
    End Class
End Namespace
