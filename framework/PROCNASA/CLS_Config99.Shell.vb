Namespace LORVAVEX.PROCNASA.BusinessLayer
    Partial Public Class CLS_Config99
        ''' <summary>Clave del sistema (producto) que usa la configuración.</summary>
        Public Property CLAVE_SISTEMA As String = String.Empty
    End Class
End Namespace
