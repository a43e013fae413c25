Namespace LORVAVEX.PROCNASA.BusinessLayer
    Partial Public Class CLS_Config99
        ''' <summary>Base del sistema (eBook) del proyecto activo; la asigna quien cambia de proyecto.</summary>
        Public Property DbSystem As String = String.Empty
        ''' <summary>Base Estuder del proyecto activo.</summary>
        Public Property DbEstuder As String = String.Empty
        ''' <summary>Base de contraseñas del proyecto activo.</summary>
        Public Property DbPass As String = String.Empty
    End Class
End Namespace
