Namespace LORVAVEX.PROCNASA.BusinessLayer
    ''' <summary>
    ''' Lo que BlackListsNET lee de la configuración: el servidor y usuario de las bases del proyecto elegido, la
    ''' licencia del proyecto, Server Zero y el servicio de las listas 69 / 69-B del SAT.
    ''' </summary>
    Partial Public Class CLS_Config99
        Public Property Server As String = String.Empty
        Public Property Username As String = String.Empty
        Public Property Password As String = String.Empty
        Public Property LicenseCode As String = String.Empty
        ''' <summary>Equipo de Server Zero (SERVER0IP en Config99.xml).</summary>
        Public Property SERVER0IP As String = String.Empty
        ''' <summary>Puerto de Server Zero (SERVER0PORT en Config99.xml; 3578 cuando no está).</summary>
        Public Property SERVER0PORT As Integer = 3578
        ''' <summary>Dirección base del servicio de las listas 69 y 69-B del SAT (ServicioListasSAT en Config99.xml).</summary>
        Public Property UrlServicioListas As String = String.Empty
    End Class
End Namespace
