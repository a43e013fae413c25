Imports LORVAVEX.PROCNASA.BusinessLayer.CLS_WebService.SOAP

Namespace BusinessLayer
    ''' <summary>
    ''' Servicio web del cliente (WELLARIO) que dice si una factura se puede cancelar. La dirección y el espacio
    ''' de nombres vienen del libro WebServiceConfig (clave CALTAZA).
    ''' </summary>
    Public Class CLS_WELLARIO_BAL
        ''' <summary>
        ''' Respuesta de ComprobarFacturasaCancelar: estado 0 la factura se puede cancelar, 1 no se puede; otro
        ''' valor es un error del servicio. Mensaje es el texto del servicio.
        ''' </summary>
        Public Class ComprobarFacturasaCancelarResponse
            Public Property estado As Integer
            Public Property mensaje As String = String.Empty
        End Class

#Region "Propiedades"
        Public Property WebServiceUrl As String = String.Empty
        Public Property xmlns As String = XMLNS_WELLARIO
#End Region

#Region "Métodos públicos"
        ''' <summary>
        ''' Llama la operación del servicio con los parámetros (nombre, valor). Con EnviarCredenciales se
        ''' envían las credenciales del usuario de Windows. Los errores de la llamada quedan en
        ''' ResponseExceptionInfo.
        ''' </summary>
        Public Function Invoke(ByVal Operacion As String, ByVal Parametros As Dictionary(Of String, String), ByVal EnviarCredenciales As Boolean) As WsResponseInfo
            Try
                If String.IsNullOrWhiteSpace(WebServiceUrl) Then Throw New Exception(FALTA_ASIGNAR_URL_MENSAJE)
                Return CLS_SoapClient.Invoke(WebServiceUrl, xmlns, Operacion, Parametros, EnviarCredenciales)
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_WELLARIO_BAL.Invoke: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' Pregunta al servicio del cliente si la factura (UUID) que emitió el RFC se puede cancelar, con las
        ''' observaciones que tiene. Lanza una excepción cuando el servicio no contesta.
        ''' </summary>
        Public Function ComprobarFacturasaCancelar(ByVal Operacion As String, ByVal UUID As String, ByVal RFC As String, ByVal Observaciones As String) As ComprobarFacturasaCancelarResponse
            Try
                Dim Respuesta As WsResponseInfo = Invoke(Operacion, New Dictionary(Of String, String) From {{"uuid", UUID}, {"rfc", RFC}, {"observaciones", Observaciones}}, False)
                If String.IsNullOrWhiteSpace(Respuesta.ResponseString) Then
                    Dim Falla As WsExceptionInfo = If(Respuesta.ResponseExceptionInfo, New WsExceptionInfo With {.Message = SERVICIO_WEB_RES_NULL})
                    Throw New Exception(String.Format(SERVICIO_WEB_RES_ERROR_FILE_FOMATO_2_PARAM, Falla.Status, Falla.Message))
                End If
                Dim Elementos As List(Of XElement) = XDocument.Parse(Respuesta.ResponseString).Descendants().ToList
                Dim Estado As XElement = Elementos.FirstOrDefault(Function(x) x.Name.LocalName = "estado")
                If Estado Is Nothing Then Throw New Exception(SERVICIO_WEB_RES_NULL)
                Return New ComprobarFacturasaCancelarResponse With {.estado = CInt(Estado.Value),
                    .mensaje = If(Elementos.FirstOrDefault(Function(x) x.Name.LocalName = "mensaje")?.Value, String.Empty)}
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_WELLARIO_BAL.ComprobarFacturasaCancelar: {0}", ex.Message))
            End Try
        End Function
#End Region
    End Class

    ''' <summary>
    ''' Claves, valores predeterminados y mensajes de la configuración del servicio web del cliente.
    ''' </summary>
    Public Module MOD_WebServiceConfig
        ''' <summary>Clave del servicio del cliente en el libro WebServiceConfig.</summary>
        Public Const CALTAZA As String = "CALTAZA"
        ''' <summary>Columnas de la lista de parámetros de la llamada de prueba.</summary>
        Public Const CLAVE As String = "Clave"
        Public Const VALOR As String = "Valor"
        ''' <summary>Espacio de nombres del servicio cuando no se captura otro.</summary>
        Public Const XMLNS_WELLARIO As String = "http://tempuri.org/"
        ''' <summary>Archivo (en la carpeta de trabajo) con la petición mientras se ve la respuesta.</summary>
        Public Const NOMBRE_ARCHIVO_LOG As String = "PeticionServicioWeb.xml"

        Public Const TITILO_MESSAGE_ADVERTENCIA As String = "Advertencia"
        Public Const TITULO_MESSAGE_CONFIRMACION As String = "Confirmación"
        Public Const ERROR_FOMATO_1_PARAM As String = "Ocurrió un error: {0}"
        Public Const ERROR_FILE_FOMATO_1_PARAM As String = "Ocurrió un error al llamar el servicio web: {0}"
        Public Const GUARDADO_CON_EXITO As String = "La configuración se guardó con éxito."
        Public Const DEBES_SELECCIONAR_ARTICULO_MENSAJE As String = "Seleccione al menos un parámetro."
        Public Const ELIMINAR_ARTICULOS_SELECCIONADOS_MENSAJE As String = "¿Desea eliminar los parámetros seleccionados?"
        Public Const FALTA_ASIGNAR_URL_MENSAJE As String = "Capture la dirección (URL) del servicio web."
        Public Const FALTA_ASIGNAR_USERNAME_MENSAJE As String = "Capture la operación del servicio web a llamar."
        Public Const PROCESANDO_MESSAGE As String = "Procesando..."
        Public Const LLAMADA_WEB_SERVICE As String = "Llamando el servicio web..."
        Public Const SERVICIO_WEB_RES_NULL As String = "El servicio web no regresó respuesta."
        Public Const SERVICIO_WEB_RES_ERROR_FILE_FOMATO_2_PARAM As String = "El servicio web respondió con error. Estado: {0}. Detalle: {1}"
        Public Const TXT_NOMBRE_CFDI_COMPROBANTE_TEXT As String = "Respuesta del servicio web"
    End Module
End Namespace
