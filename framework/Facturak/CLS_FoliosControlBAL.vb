' Libro "FoliosControl" (tabla FoliosControl): Id, FoliosAsignados INT, FoliosUtilizados INT, FechaActualizacion DATETIME.
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.PROCNASA

Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
    ''' <summary>
    ''' Libro del control de folios (timbres) contratados y utilizados, que muestra la opción "folios disponibles".
    ''' </summary>
    Public Class CLS_FoliosControlBAL
        Public Const BookName As String = "FoliosControl"

        Public Function GetBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            Return CLS_BookStructure.Create(AssemblyName, BookName, "Control de folios", "FoliosAsignados:ENTERO", "FoliosUtilizados:ENTERO", "FechaActualizacion:FECHA")
        End Function

        ''' <summary>
        ''' Deja el registro de control, sin folios, cuando el libro no tiene ninguno.
        ''' </summary>
        Public Sub SetFoliosControl()
            Try
                CLS_BookStructure.InsertarFilaPredeterminada(BookName, Nothing, [GLOBAL].CONFIG.SystemConnectionString,
                                                             "FoliosAsignados", 0, "FoliosUtilizados", 0, "FechaActualizacion", Date.Now)
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_FoliosControlBAL.SetFoliosControl: {0}", ex.Message))
            End Try
        End Sub
    End Class
End Namespace
