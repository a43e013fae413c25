' Stand-in de Crystal Reports (un motor de reportes que no se tiene aquí): ReportDocument con los datos que el
' procedimiento del reporte devolvió (CLS_Report.LoadRPT) y ExportToDisk, que escribe un PDF de verdad con esos
' datos (título, parámetros y una línea por renglón) por medio de PDFsharp. Sólo los miembros que llaman los
' programas.
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf

Namespace CrystalDecisions.Shared
    Public Enum ExportFormatType
        PortableDocFormat = 5
    End Enum
End Namespace

Namespace CrystalDecisions.CrystalReports.Engine
    Public Class ReportDocument
        Implements IDisposable

        Public Property Titulo As String
        Public Property Parametros As String
        Public Property Datos As DataTable

        ''' <summary>Escribe el reporte en Archivo; el stand-in sólo exporta a PDF.</summary>
        Public Sub ExportToDisk(ByVal Formato As CrystalDecisions.Shared.ExportFormatType, ByVal Archivo As String)
            If GlobalFontSettings.FontResolver Is Nothing Then GlobalFontSettings.FontResolver = New FuenteDelSistema
            Using Documento As New PdfDocument
                Documento.Info.Title = Titulo
                Dim Pagina As PdfPage = Nothing, g As XGraphics = Nothing, y As Double = 0
                Dim Fuente As New XFont("Sans", 9), Negrita As New XFont("Sans", 12)
                Dim Linea = Sub(Texto As String, f As XFont)
                                If g Is Nothing OrElse y > Pagina.Height.Point - 40 Then
                                    If g IsNot Nothing Then g.Dispose()
                                    Pagina = Documento.AddPage()
                                    g = XGraphics.FromPdfPage(Pagina)
                                    y = 40
                                End If
                                g.DrawString(Texto, f, XBrushes.Black, New XPoint(40, y))
                                y += f.Size + 5
                            End Sub
                Linea(Titulo, Negrita)
                Linea(Parametros, Fuente)
                Linea(String.Join(" | ", Datos.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName)), Fuente)
                For Each r As DataRow In Datos.Rows
                    Linea(String.Join(" | ", r.ItemArray.Select(Function(v) Convert.ToString(v))), Fuente)
                Next
                g.Dispose()
                Documento.Save(Archivo)
            End Using
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Datos?.Dispose()
        End Sub

        ''' <summary>Toda fuente es la sans del sistema (DejaVu Sans en Linux, Arial en Windows).</summary>
        Private Class FuenteDelSistema
            Implements IFontResolver
            Private Shared ReadOnly Archivos As String() = {"/usr/share/fonts/truetype/dejavu/DejaVuSans.ttf", System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Fonts), "arial.ttf")}
            Public Function ResolveTypeface(ByVal familyName As String, ByVal bold As Boolean, ByVal italic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
                Return New FontResolverInfo("Sans")
            End Function
            Public Function GetFont(ByVal faceName As String) As Byte() Implements IFontResolver.GetFont
                Return System.IO.File.ReadAllBytes(Archivos.First(Function(a) System.IO.File.Exists(a)))
            End Function
        End Class
    End Class
End Namespace
