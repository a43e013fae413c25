Namespace LORVAVEX.PROCNASA
    ''' <summary>
    ''' Datos del programa satélite en curso y los mensajes comunes del inicio de sesión.
    ''' </summary>
    Partial Public Module [GLOBAL]
        ''' <summary>Nombre del producto satélite que corre.</summary>
        Public Property SateliteProductName As String
        ''' <summary>Versión del archivo del programa satélite que corre.</summary>
        Public Property SateliteProductVersion As String

        ''' <summary>
        ''' Mensajes comunes de los programas.
        ''' </summary>
        Public NotInheritable Class Resource
            Public Const msg_titulo_msgbox As String = "LORVAVEX MINETRA"
            Public Const msg_usuario_incorrecto As String = "El usuario o la contraseña no son correctos."
            Public Const msg_Info_de_Acceso As String = "Información de acceso"
            Public Const msg_connection_fail As String = "No fue posible conectarse a la base de datos del sistema. Revise la configuración de conexión."
            ''' <summary>Formato: {0} método donde ocurrió, {1} mensaje del error.</summary>
            Public Const msg_data_error As String = "Ocurrió un error en {0}: {1}"
        End Class
    End Module
End Namespace
