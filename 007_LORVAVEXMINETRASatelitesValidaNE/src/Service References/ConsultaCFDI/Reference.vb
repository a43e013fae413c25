Imports System.Collections.Specialized
Imports System.Net
Imports System.Text

Namespace ConsultaCFDI
    ''' <summary>Respuesta del servicio de consulta de CFDI del SAT.</summary>
    Public Class Acuse
        Public Property CodigoEstatus As String
        Public Property Estado As String
        Public Property EsCancelable As String
        Public Property EstatusCancelacion As String
    End Class

    ''' <summary>
    ''' Cliente del servicio de consulta de CFDI del SAT (la referencia de servicio): Consulta recibe la expresión
    ''' "?re=emisor&amp;rr=receptor&amp;tt=total&amp;id=UUID" y pregunta al servicio que nombra Config99 (ServicioSAT).
    ''' </summary>
    Public Class ConsultaCFDIServiceClient
        Implements IDisposable

        Public Function Consulta(ByVal Expresion As String) As Acuse
            Dim Valores As NameValueCollection = System.Web.HttpUtility.ParseQueryString(Expresion.TrimStart("?"c).Replace("&amp;", "%26"))
            Using Cliente As New WebClient
                Dim x As XElement = XElement.Parse(Encoding.UTF8.GetString(Cliente.UploadValues(LORVAVEX.PROCNASA.[GLOBAL].CONFIG.UrlServicioSAT & "consulta",
                    New NameValueCollection From {{"uuid", Valores("id")}, {"emisor", Valores("re")}, {"receptor", Valores("rr")}, {"total", Valores("tt")}})))
                Return New Acuse With {.CodigoEstatus = x.<CodigoEstatus>.Value, .Estado = x.<Estado>.Value, .EsCancelable = x.<EsCancelable>.Value, .EstatusCancelacion = x.<EstatusCancelacion>.Value}
            End Using
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace
