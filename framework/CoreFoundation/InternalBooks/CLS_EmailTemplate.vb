' Libro "EmailTemplate" (tabla EmailTemplate): Id, Name VARCHAR(100), Subject VARCHAR(255),
' Body TEXT, EmailSender VARCHAR(255), DisplayName VARCHAR(255).
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks
Imports LORVAVEX.PROCNASA

Namespace LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks
    ''' <summary>
    ''' Plantilla de correo: asunto y cuerpo con marcas [[...]] que llena quien envía.
    ''' </summary>
    Public Class CLS_EmailTemplateInfo
        Public Property Id As Integer
        Public Property Name As String
        Public Property Subject As String
        Public Property Body As String
        Public Property EmailSender As String
        Public Property DisplayName As String
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.InternalBooks
    ''' <summary>
    ''' Libro de plantillas de correo.
    ''' </summary>
    Public Class CLS_EmailTemplate
        Public Const BookName As String = "EmailTemplate"

        ''' <summary>
        ''' Regresa la plantilla con el nombre, o Nothing cuando no existe.
        ''' </summary>
        Public Function GetEmailTemplate(ByVal Name As String) As CLS_EmailTemplateInfo
            Try
                Return CLS_LibroEntidades.Leer(Of CLS_EmailTemplateInfo)(BookName, "Name", Name, [GLOBAL].CONFIG.SystemConnectionString)
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_EmailTemplate.GetEmailTemplate: {0}", ex.Message))
            End Try
        End Function
    End Class
End Namespace
