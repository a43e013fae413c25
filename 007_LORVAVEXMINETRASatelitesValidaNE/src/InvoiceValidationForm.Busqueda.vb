Partial Class InvoiceValidationForm
    ''' <summary>Búsqueda por año y mes aceptada: vuelve a buscar.</summary>
    Private Sub OnSearchYearMonthChanged(ByVal sender As Object, ByVal e As EventArgs)
        Search()
    End Sub

    ''' <summary>Búsqueda por usuario y fechas aceptada: vuelve a buscar.</summary>
    Private Sub OnSearchDateRangeChanged(ByVal sender As Object, ByVal e As EventArgs)
        Search()
    End Sub
End Class
