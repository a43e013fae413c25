' Libro "Series" (tabla Series): Id, Serie VARCHAR(25), Descripcion VARCHAR(255), FolioInicial INT,
' FolioActual INT, Activa TINYINT(1).
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer

Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
    ''' <summary>
    ''' Libro de las series de folios de los comprobantes.
    ''' </summary>
    Partial Public Class CLS_SerieBAL
        Public Const BookName As String = "Series"

        Public Function GetSeriesBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            Return CLS_BookStructure.Create(AssemblyName, BookName, "Series de comprobantes", "Serie:CAMPO:25", "Descripcion:CAMPO:255",
                                            "FolioInicial:ENTERO", "FolioActual:ENTERO", "Activa:CHECK")
        End Function
    End Class
End Namespace
