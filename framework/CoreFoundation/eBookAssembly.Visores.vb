' Lo que los visores de los satélites leen del catálogo de libros (MAESTRA), del libro de reportes y del libro
' "ArchivosAdjuntos" (Id, BookId, RecordId, FieldName, FileName, Contenido): los archivos anexos a un campo de
' un documento de cualquier libro.
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess

Namespace LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
    ''' <summary>
    ''' Reporte del libro de reportes.
    ''' </summary>
    Public Class CLS_ReportInfo
        Public Property Id As Integer
        Public Property Nombre As String
        Public Property Descripcion As String
        ''' <summary>Procedimiento almacenado que da los datos; recibe los parámetros del reporte en orden.</summary>
        Public Property Procedimiento As String
        Public Property Archivo As String
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
    Partial Public Class CLS_Book
        Private _ConnectionString As String

        ''' <summary>Base del sistema donde se buscan los libros; si no se asigna, la del sistema en uso.</summary>
        Public Property ConnectionString As String
            Get
                Return If(_ConnectionString, [GLOBAL].CONFIG.SystemConnectionString)
            End Get
            Set(value As String)
                _ConnectionString = value
            End Set
        End Property

        ''' <summary>
        ''' Regresa el libro cuyo nombre, o si ninguno se llama así, cuyo Id es Clave; Nothing cuando no hay.
        ''' ActualFolio es el folio que tomará el siguiente documento: el mayor Id del libro más uno.
        ''' </summary>
        Public Function GetBook(ByVal Clave As String) As CLS_BookInfo
            Try
                Dim dt As DataTable = SqlHelper.ExecuteDatatable("SELECT Id, Nombre, Descripcion, TablaEncabezado FROM MAESTRA WHERE Nombre = @p0 OR CONCAT(Id, '') = @p0 " &
                                                                 "ORDER BY CASE WHEN Nombre = @p0 THEN 0 ELSE 1 END", ConnectionString, Clave)
                If dt.Rows.Count = 0 Then Return Nothing
                Dim r As DataRow = dt.Rows(0)
                Dim Libro As New CLS_BookInfo With {.Id = CInt(r("Id")), .Name = CStr(r("Nombre")), .Description = If(TryCast(r("Descripcion"), String), String.Empty),
                                                    .HeaderTableName = CStr(r("TablaEncabezado"))}
                Libro.ActualFolio = CInt(SqlHelper.ExecuteScalar(String.Format("SELECT COALESCE(MAX(Id), 0) + 1 FROM {0}", Libro.HeaderTableName), ConnectionString))
                Return Libro
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_Book.GetBook: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>Id en MAESTRA del libro que se llama como el valor de la enumeración; 0 cuando no está.</summary>
        Public Function GetBookId(ByVal Libro As [Enum]) As Integer
            Return GetBookId(Libro.ToString)
        End Function

        ''' <summary>Id en MAESTRA del libro; 0 cuando no está.</summary>
        Public Function GetBookId(ByVal BookName As String) As Integer
            Try
                Dim Id As Object = SqlHelper.ExecuteScalar("SELECT Id FROM MAESTRA WHERE Nombre = @p0", ConnectionString, BookName)
                Return If(Id Is Nothing, 0, CInt(Id))
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_Book.GetBookId: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>Indica si el libro está registrado en MAESTRA.</summary>
        Public Function ChkifBookExists(ByVal BookName As String) As Boolean
            Return GetBookId(BookName) > 0
        End Function
    End Class

    Partial Public Class CLS_ReportBAL
        ''' <summary>Regresa el reporte con el nombre, o Nothing.</summary>
        Public Function GetReport(ByVal Nombre As String) As CLS_ReportInfo
            Return Leer("Nombre", Nombre)
        End Function

        ''' <summary>Regresa el reporte con el Id, o Nothing.</summary>
        Public Function GetReport(ByVal Id As Integer) As CLS_ReportInfo
            Return Leer("Id", Id)
        End Function

        Private Function Leer(ByVal Campo As String, ByVal Valor As Object) As CLS_ReportInfo
            Try
                Return CLS_LibroEntidades.Leer(Of CLS_ReportInfo)(BookName, Campo, Valor, [GLOBAL].CONFIG.SystemConnectionString)
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_ReportBAL.GetReport: {0}", ex.Message))
            End Try
        End Function
    End Class

    ''' <summary>
    ''' Archivos anexos a los campos de los documentos (libro ArchivosAdjuntos).
    ''' </summary>
    Public Class CLS_FileFieldAttachmentBAL
        Public Const BookName As String = "ArchivosAdjuntos"

        ''' <summary>
        ''' Nombre del archivo con la extensión dada anexo al campo del documento RecordId del libro BookId; vacío
        ''' cuando no hay, o cuando el proyecto no tiene el libro de anexos.
        ''' </summary>
        Public Function GetFileName(ByVal BookId As Integer, ByVal Extension As String, ByVal RecordId As Integer, ByVal FieldName As String) As String
            Try
                Dim Tabla As String = New eBOOK.DataLayer.CLS_MAESTRA With {.ConnectionString = [GLOBAL].CONFIG.SystemConnectionString}.GetHeaderTableName(BookName)
                If String.IsNullOrEmpty(Tabla) Then Return String.Empty
                Dim Nombre As Object = SqlHelper.ExecuteScalar(String.Format("SELECT FileName FROM {0} WHERE BookId = @p0 AND RecordId = @p1 AND FieldName = @p2 AND FileName LIKE @p3 ORDER BY Id DESC", Tabla),
                                                               [GLOBAL].CONFIG.SystemConnectionString, BookId, RecordId, FieldName, If(Extension = "E", "%", "%." & Extension))
                Return If(Nombre Is Nothing OrElse IsDBNull(Nombre), String.Empty, CStr(Nombre))
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_FileFieldAttachmentBAL.GetFileName: {0}", ex.Message))
            End Try
        End Function
    End Class
End Namespace
