Namespace LORVAVEX.PROCNASA.Classes
    ''' <summary>
    ''' Usuario del sistema (Estuder).
    ''' </summary>
    Partial Public Class CLS_USUARIO
        ''' <summary>Clave con la que el usuario inicia sesión.</summary>
        Public Property Login As String = String.Empty
    End Class
End Namespace
