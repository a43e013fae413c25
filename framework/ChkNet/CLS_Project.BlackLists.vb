' Lo que BlackListsNET usa del proyecto y de la licencia: el serial del proyecto, los datos de la licencia y el
' servicio de licencias con el nombre de su proxy SOAP (MinetraLicenseService), que pregunta a
' CLS_LicenseServiceProxy.
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer

Namespace LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
    Partial Public Class CLS_ProjectInfo
        ''' <summary>Serial de la licencia del proyecto en el sistema local; 0 cuando no lo tiene.</summary>
        Public Property IdSerial As Integer
    End Class

    ''' <summary>
    ''' Licencia de un proyecto.
    ''' </summary>
    Public Class CLS_LicenseInfo
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.MinetraLicenseService
    ''' <summary>
    ''' Credenciales del encabezado SOAP del servicio de licencias.
    ''' </summary>
    Public Class AuthSoapHd
        Public Property UserName As String
        Public Property Password As String
    End Class

    ''' <summary>
    ''' Proyecto como lo regresa el servicio de licencias.
    ''' </summary>
    Public Class CLS_ProjectInfo
        Public Property Id As Integer
        Public Property ConfigurationName As String
        Public Property LicenseObjectId As String
        Public Property EbookDatabase As String
        Public Property EstuderDatabsase As String
        Public Property PasswordDatabase As String
        Public Property PasswordServer As String
        Public Property PasswordUser As String
        Public Property PasswordPassword As String
    End Class

    ''' <summary>
    ''' Proxy del servicio de licencias (dirección en Config99.xml, ServicioLicencias).
    ''' </summary>
    Public Class Service
        Implements IDisposable

        Public Property AuthSoapHdValue As AuthSoapHd

        ''' <summary>
        ''' Regresa el proyecto que el servicio autoriza, o Nothing cuando lo rechaza.
        ''' </summary>
        Public Function GetProject(ByVal ProjectId As Integer) As CLS_ProjectInfo
            Dim p As CHK_NET.EntityObjects.CLS_ProjectInfo = New CLS_LicenseServiceProxy().GetProject(ProjectId)
            If p Is Nothing Then Return Nothing
            Return New CLS_ProjectInfo With {.Id = p.Id, .ConfigurationName = p.ConfigurationName, .LicenseObjectId = p.LicenseObjectId,
                                             .EbookDatabase = p.EbookDatabase, .EstuderDatabsase = p.EstuderDatabase, .PasswordDatabase = p.PasswordDatabase,
                                             .PasswordServer = p.PasswordServer, .PasswordUser = p.PasswordUser, .PasswordPassword = p.PasswordPassword}
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace
