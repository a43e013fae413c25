' EVRERA es otro nombre de PROCNASA que usan algunas pantallas: estos nombres llevan a las mismas clases y
' al mismo estado de PROCNASA.
Imports LORVAVEX.PROCNASA.BusinessLayer

Namespace LORVAVEX.EVRERA
    ''' <summary>
    ''' El estado global de PROCNASA ([GLOBAL]) con el nombre de EVRERA.
    ''' </summary>
    Public Module [GLOBAL]
        ''' <summary>La configuración de conexiones de PROCNASA.[GLOBAL].</summary>
        Public Property CONFIG As CLS_Config99
            Get
                Return PROCNASA.[GLOBAL].CONFIG
            End Get
            Set(ByVal value As CLS_Config99)
                PROCNASA.[GLOBAL].CONFIG = value
            End Set
        End Property
        ''' <summary>El usuario de la sesión de PROCNASA.[GLOBAL].</summary>
        Public ReadOnly Property gUsuario As PROCNASA.Classes.CLS_USUARIO
            Get
                Return PROCNASA.[GLOBAL].gUsuario
            End Get
        End Property
    End Module
End Namespace

Namespace LORVAVEX.EVRERA.EntityObjects
    ''' <summary>
    ''' Los datos de envío de correo de PROCNASA (PROCNASA.EntityObjects.CLS_EmailSenderInfo) con el nombre de
    ''' EVRERA; se usa donde se pide aquélla.
    ''' </summary>
    Public Class CLS_EmailSenderInfo
        Inherits PROCNASA.EntityObjects.CLS_EmailSenderInfo
    End Class
End Namespace
