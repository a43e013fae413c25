Namespace EntityObjects
    ''' <summary>
    ''' Hora del día en que corre la consulta de cancelaciones.
    ''' </summary>
    Public Class CancelacionConfigDailyHours
        Public Property Hour As Date
    End Class
End Namespace
