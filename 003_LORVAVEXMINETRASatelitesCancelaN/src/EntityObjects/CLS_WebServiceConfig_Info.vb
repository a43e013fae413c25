Namespace EntityObjects
    ''' <summary>
    ''' Columnas del libro WebServiceConfig.
    ''' </summary>
    Public NotInheritable Class WebServiceConfig_Cols
        Public Const Id As String = "Id"
        Public Const Clave As String = "Clave"
        Public Const URL As String = "URL"
        Public Const XMLNS As String = "XMLNS"
    End Class

    ''' <summary>
    ''' Dirección y espacio de nombres de un servicio web, identificado por su clave.
    ''' </summary>
    Public Class CLS_WebServiceConfig_Info
        Public Property Id As Integer
        Public Property Clave As String
        Public Property URL As String
        Public Property XMLNS As String
    End Class
End Namespace
