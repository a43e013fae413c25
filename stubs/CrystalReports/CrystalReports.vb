' Stand-in for Crystal Reports (a report renderer that cannot be had here): a report document holds the rows its
' procedure gave and exports them as plain text, a line per row, to the file asked for.
Namespace CrystalDecisions.Shared
    Public Enum ExportFormatType
        NoFormat = 0
        PortableDocFormat = 5
        Excel = 4
    End Enum
End Namespace

Namespace CrystalDecisions.CrystalReports.Engine
    Public Class ReportDocument
        Implements IDisposable
        ''' <summary>Filas del reporte.</summary>
        Public Property Datos As DataTable
        Public Property Titulo As String

        Public Sub ExportToDisk(ByVal Formato As CrystalDecisions.Shared.ExportFormatType, ByVal Archivo As String)
            Dim Lineas As New List(Of String) From {Titulo}
            If Datos IsNot Nothing Then
                Lineas.Add(String.Join(" | ", Datos.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName)))
                Lineas.AddRange(Datos.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" | ", r.ItemArray.Select(Function(v) Convert.ToString(v)))))
            End If
            IO.File.WriteAllLines(Archivo, Lineas)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Datos = Nothing
        End Sub
    End Class
End Namespace
