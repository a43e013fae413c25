Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Xml

Namespace LORVAVEX.PROCNASA.BusinessLayer.CLS_WebService.SOAP
    ''' <summary>
    ''' Error de una llamada a un servicio web: el estado (de la conexión o el código HTTP) y su mensaje.
    ''' </summary>
    Public Class WsExceptionInfo
        Public Property Status As String = String.Empty
        Public Property Message As String = String.Empty
    End Class

    ''' <summary>
    ''' Resultado de una llamada SOAP: el sobre enviado, el sobre recibido (vacío cuando falló) y el error.
    ''' </summary>
    Public Class WsResponseInfo
        Public Property RequestString As String = String.Empty
        Public Property ResponseString As String = String.Empty
        ''' <summary>Nothing cuando la llamada respondió sin error.</summary>
        Public Property ResponseExceptionInfo As WsExceptionInfo
    End Class

    ''' <summary>
    ''' Cliente SOAP 1.1 genérico: arma el sobre con la operación y sus parámetros (elementos del espacio de
    ''' nombres del servicio; un parámetro sin nombre no se envía) y lo envía por HTTP POST.
    ''' </summary>
    Public NotInheritable Class CLS_SoapClient
        Private Const SoapEnvelopeNs As String = "http://schemas.xmlsoap.org/soap/envelope/"

        ''' <summary>
        ''' Llama la operación del servicio con los parámetros (nombre, valor). Con EnviarCredenciales la
        ''' petición lleva las credenciales del usuario de Windows. Los errores de la llamada no se lanzan:
        ''' quedan en ResponseExceptionInfo.
        ''' </summary>
        Public Shared Function Invoke(ByVal Url As String, ByVal Xmlns As String, ByVal Operacion As String, ByVal Parametros As IDictionary(Of String, String), ByVal EnviarCredenciales As Boolean) As WsResponseInfo
            Dim Respuesta As New WsResponseInfo
            Try
                Dim ns As XNamespace = If(Xmlns, String.Empty)
                Dim soap As XNamespace = SoapEnvelopeNs
                Dim Cuerpo As New XElement(ns + XmlConvert.EncodeLocalName(Operacion))
                If Parametros IsNot Nothing Then
                    For Each p As KeyValuePair(Of String, String) In Parametros.Where(Function(x) Not String.IsNullOrWhiteSpace(x.Key))
                        Cuerpo.Add(New XElement(ns + XmlConvert.EncodeLocalName(p.Key), p.Value))
                    Next
                End If
                Dim Sobre As New XDocument(New XDeclaration("1.0", "utf-8", Nothing),
                                           New XElement(soap + "Envelope", New XAttribute(XNamespace.Xmlns + "soap", SoapEnvelopeNs), New XElement(soap + "Body", Cuerpo)))
                Respuesta.RequestString = Sobre.Declaration.ToString() & vbCrLf & Sobre.ToString()

                Dim Peticion As HttpWebRequest = CType(WebRequest.Create(Url), HttpWebRequest)
                Peticion.Method = "POST"
                Peticion.ContentType = "text/xml; charset=utf-8"
                Peticion.Headers.Add("SOAPAction", String.Format("""{0}{1}{2}""", Xmlns, If(String.IsNullOrEmpty(Xmlns) OrElse Xmlns.EndsWith("/"), String.Empty, "/"), Operacion))
                Peticion.UseDefaultCredentials = EnviarCredenciales
                Dim Datos As Byte() = Encoding.UTF8.GetBytes(Respuesta.RequestString)
                Using Flujo As Stream = Peticion.GetRequestStream()
                    Flujo.Write(Datos, 0, Datos.Length)
                End Using
                Using Contestacion As HttpWebResponse = CType(Peticion.GetResponse(), HttpWebResponse)
                    Respuesta.ResponseString = LeerContestacion(Contestacion)
                End Using
            Catch ex As WebException
                Respuesta.ResponseExceptionInfo = New WsExceptionInfo With {.Status = ex.Status.ToString(), .Message = ex.Message}
                Dim Contestacion As HttpWebResponse = TryCast(ex.Response, HttpWebResponse)
                If Contestacion IsNot Nothing Then
                    Using Contestacion
                        Respuesta.ResponseExceptionInfo.Status = String.Format("{0} {1}", CInt(Contestacion.StatusCode), Contestacion.StatusDescription)
                        Dim Falla As String = LeerContestacion(Contestacion)
                        Try
                            Dim Texto As XElement = XDocument.Parse(Falla).Descendants().FirstOrDefault(Function(x) x.Name.LocalName = "faultstring")
                            If Texto IsNot Nothing Then Respuesta.ResponseExceptionInfo.Message = Texto.Value
                        Catch
                        End Try
                    End Using
                End If
            Catch ex As Exception
                Respuesta.ResponseExceptionInfo = New WsExceptionInfo With {.Status = ex.GetType().Name, .Message = ex.Message}
            End Try
            Return Respuesta
        End Function

        Private Shared Function LeerContestacion(ByVal Contestacion As WebResponse) As String
            Using Lector As New StreamReader(Contestacion.GetResponseStream(), Encoding.UTF8)
                Return Lector.ReadToEnd()
            End Using
        End Function
    End Class
End Namespace
