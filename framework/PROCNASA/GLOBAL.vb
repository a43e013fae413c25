Imports LORVAVEX.PROCNASA.BusinessLayer

Namespace LORVAVEX.PROCNASA
    ''' <summary>
    ''' Estado global del proceso: la configuración leída al iniciar.
    ''' </summary>
    Public Module [GLOBAL]
        ''' <summary>Configuración de conexiones del sistema.</summary>
        Public Property CONFIG As CLS_Config99
        ''' <summary>Usuario que inició la sesión; Nothing hasta que alguien la inicia.</summary>
        Public Property gUsuario As Classes.CLS_USUARIO
    End Module
End Namespace
