Namespace LORVAVEX.PROCNASA.BackgroundTask
    Partial Public Class CLS_BackgroundResponseInfo
        ''' <summary>Tabla que el paso entrega (por ejemplo, lo cargado para una rejilla).</summary>
        Public Property TableValue As DataTable
        Public Property BoolValue As Boolean
    End Class
End Namespace
