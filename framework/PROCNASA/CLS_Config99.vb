Imports System.IO
Imports System.Xml.Linq
Imports LORVAVEX.PROCNASA.DataAccess

Namespace LORVAVEX.PROCNASA.BusinessLayer
    ''' <summary>
    ''' Configuración de conexiones del sistema, leída del archivo Config99.xml junto al programa.
    ''' </summary>
    Partial Public Class CLS_Config99
        Public Const ArchivoConfiguracion As String = "Config99.xml"

#Region "Propiedades"
        Public Property Titulo As String
        Public Property Ruta As String
        Public Property SystemConnectionString As String = String.Empty
        Public Property EstuderConnectionString As String = String.Empty
        Public Property PassConnectionString As String = String.Empty
        ''' <summary>Conexión a Estuder con el nombre que usa el código del sistema.</summary>
        Public Property CONN_STRING_SIST As String = String.Empty
        ''' <summary>Conexión a Pass con el nombre que usa el código del sistema.</summary>
        Public Property CONN_STRING_PASS As String = String.Empty
        ''' <summary>Conexión al sistema (eBook) con el nombre que usa el código del sistema.</summary>
        Public Property CONN_STRING_BOOK As String = String.Empty
        ''' <summary>Clave (Id) del proyecto activo: la del archivo de configuración (Proyecto) hasta que se elige otro.</summary>
        Public Property ProjectCode As String = String.Empty
        Public Property ProjectName As String = String.Empty
        Public Property LicenseSerial As String = String.Empty
        Public Property LicenseObjectId As String = String.Empty
        ''' <summary>Dirección base de los servicios del SAT (consulta, cancelación, solicitudes).</summary>
        Public Property UrlServicioSAT As String = String.Empty
        ''' <summary>Dirección base del servicio de licencias.</summary>
        Public Property UrlServicioLicencias As String = String.Empty
#End Region

#Region "Constructores"
        Public Sub New(ByVal Titulo As String)
            Me.New(Titulo, AppDomain.CurrentDomain.BaseDirectory)
        End Sub

        Public Sub New(ByVal Titulo As String, ByVal Ruta As String)
            Me.Titulo = Titulo
            Me.Ruta = Ruta
        End Sub
#End Region

#Region "Lectura"
        ''' <summary>
        ''' Lee el archivo de configuración y arma las cadenas de conexión.
        ''' </summary>
        Public Sub Read()
            Try
                Dim Archivo As String = Path.Combine(Ruta, ArchivoConfiguracion)
                If Not File.Exists(Archivo) Then Archivo = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, ArchivoConfiguracion)
                Dim x As XElement = XDocument.Load(Archivo).Root
                Dim Servidor As String = x.Element("Servidor").Value
                Dim Usuario As String = x.Element("Usuario").Value
                Dim Password As String = x.Element("Password").Value
                SystemConnectionString = SqlHelper.BuildSQLConnectionString(Servidor, Usuario, Password, x.Element("BaseSistema").Value)
                EstuderConnectionString = SqlHelper.BuildSQLConnectionString(Servidor, Usuario, Password, x.Element("BaseEstuder").Value)
                PassConnectionString = SqlHelper.BuildSQLConnectionString(Servidor, Usuario, Password, x.Element("BasePass").Value)
                CONN_STRING_SIST = EstuderConnectionString
                CONN_STRING_PASS = PassConnectionString
                CONN_STRING_BOOK = SystemConnectionString
                UrlServicioSAT = If(x.Element("ServicioSAT")?.Value, String.Empty)
                UrlServicioLicencias = If(x.Element("ServicioLicencias")?.Value, String.Empty)
                ProjectCode = If(x.Element("Proyecto")?.Value, String.Empty)
                SERVER0IP = If(x.Element("SERVER0IP")?.Value, String.Empty)
                SERVER0PORT = CInt(If(x.Element("SERVER0PORT")?.Value, "3578"))
                UrlServicioListas = If(x.Element("ServicioListasSAT")?.Value, String.Empty)
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_Config99.Read: {0}", ex.Message))
            End Try
        End Sub
#End Region

    End Class
End Namespace
