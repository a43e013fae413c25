' Tabla Proyectos del sistema (eBook): Id, ConfigurationName, LicenseSerial, LicenseObjectId y
' {Ebook,Estuder,Password}{Server,User,Password,Database}, todas VARCHAR(255) salvo Id.
Imports System.Net
Imports System.Reflection
Imports System.Xml.Linq
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess

Namespace LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
    ''' <summary>
    ''' Proyecto (instalación) con las conexiones a sus bases de datos.
    ''' </summary>
    Public Class CLS_ProjectInfo
        Public Property Id As Integer
        Public Property ConfigurationName As String
        Public Property LicenseSerial As String
        Public Property LicenseObjectId As String
        Public Property EbookServer As String
        Public Property EbookUser As String
        Public Property EbookPassword As String
        Public Property EbookDatabase As String
        Public Property EstuderServer As String
        Public Property EstuderUser As String
        Public Property EstuderPassword As String
        Public Property EstuderDatabase As String
        Public Property PasswordServer As String
        Public Property PasswordUser As String
        Public Property PasswordPassword As String
        Public Property PasswordDatabase As String

        ''' <summary>
        ''' Llena las propiedades con los valores del mismo nombre que trae cada lector (columnas
        ''' de un renglón o elementos de un XML).
        ''' </summary>
        Friend Shared Function Desde(ByVal Valor As Func(Of String, Object)) As CLS_ProjectInfo
            Dim Info As New CLS_ProjectInfo
            For Each p As PropertyInfo In GetType(CLS_ProjectInfo).GetProperties
                Dim v As Object = Valor(p.Name)
                If v IsNot Nothing AndAlso Not IsDBNull(v) Then p.SetValue(Info, Convert.ChangeType(v, p.PropertyType))
            Next
            Return Info
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer
    ''' <summary>
    ''' Proyectos registrados en el sistema local.
    ''' </summary>
    Partial Public Class CLS_Project
        ''' <summary>
        ''' Regresa el proyecto registrado en la tabla Proyectos del sistema, o Nothing.
        ''' </summary>
        Public Function GetProjectFromSys(ByVal ProjectId As Integer) As CLS_ProjectInfo
            Try
                Dim dt As DataTable = SqlHelper.ExecuteDatatable("SELECT * FROM Proyectos WHERE Id = @p0", [GLOBAL].CONFIG.SystemConnectionString, ProjectId)
                If dt.Rows.Count = 0 Then Return Nothing
                Return CLS_ProjectInfo.Desde(Function(n) If(dt.Columns.Contains(n), dt.Rows(0)(n), Nothing))
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_Project.GetProjectFromSys: {0}", ex.Message))
            End Try
        End Function
    End Class

    ''' <summary>
    ''' Cliente del servicio de licencias (dirección en Config99.xml, ServicioLicencias).
    ''' </summary>
    Public Class CLS_LicenseServiceProxy
        ''' <summary>
        ''' Indica si el servicio de licencias atiende y acepta esta instalación.
        ''' </summary>
        Public Function LicenseServiceActive() As Boolean
            Return Consultar("activo", Nothing) IsNot Nothing
        End Function

        ''' <summary>
        ''' Regresa el proyecto que el servicio autoriza, o Nothing cuando lo rechaza.
        ''' </summary>
        Public Function GetProject(ByVal ProjectId As Integer) As CLS_ProjectInfo
            Dim x As XElement = Consultar("proyecto", ProjectId)
            If x Is Nothing Then Return Nothing
            Return CLS_ProjectInfo.Desde(Function(n) x.Element(n)?.Value)
        End Function

        ''' <summary>
        ''' Respuesta XML del servicio; Nothing cuando rechaza o no responde.
        ''' </summary>
        Private Function Consultar(ByVal Accion As String, ByVal ProjectId As Object) As XElement
            Try
                Using Cliente As New WebClient
                    Cliente.QueryString.Add("proyecto", Convert.ToString(ProjectId))
                    Cliente.QueryString.Add("serie", [GLOBAL].CONFIG.LicenseSerial)
                    Return XElement.Parse(Cliente.DownloadString([GLOBAL].CONFIG.UrlServicioLicencias & Accion))
                End Using
            Catch ex As WebException
                Return Nothing
            End Try
        End Function
    End Class
End Namespace
