Namespace LORVAVEX.PROCNASA.BackgroundTask
    Partial Public Class CLS_BackgroundResponseInfo
        ''' <summary>Tabla que el paso entrega (por ejemplo, lo cargado para una rejilla).</summary>
        Public Property TableValue As DataTable
        Public Property BoolValue As Boolean
        ''' <summary>Objetos que el paso entrega, en el orden que conoce quien escucha.</summary>
        Public Property ObjList As List(Of Object)
    End Class
End Namespace
