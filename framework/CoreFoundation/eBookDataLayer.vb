Imports LORVAVEX.PROCNASA.DataAccess

Namespace LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer
    ''' <summary>
    ''' Tipos de campo de los libros.
    ''' </summary>
    Public Module ModEnums
        Public Enum FieldType
            StringField
            GenericString
            DateField
            DoubleField
            BooleanField
            Text
            Numeric
            Number
            [Char]
            Key
        End Enum
    End Module


    ''' <summary>
    ''' Catálogo MAESTRA de libros: cada libro con la tabla que guarda sus encabezados.
    ''' </summary>
    Public Class CLS_MAESTRA
        Public Property ConnectionString As String

        ''' <summary>
        ''' Regresa el nombre de la tabla de encabezados del libro; vacío cuando el libro no está registrado.
        ''' </summary>
        Public Function GetHeaderTableName(ByVal BookName As String) As String
            Try
                Dim Tabla As Object = SqlHelper.ExecuteScalar("SELECT TablaEncabezado FROM MAESTRA WHERE Nombre = @p0", If(ConnectionString, PROCNASA.[GLOBAL].CONFIG.SystemConnectionString), BookName)
                If Tabla Is Nothing OrElse IsDBNull(Tabla) Then Return String.Empty
                Return CStr(Tabla)
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_MAESTRA.GetHeaderTableName: {0}", ex.Message))
            End Try
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
    ''' <summary>
    ''' Nombre, valor y tipo de un campo que se escribe en un libro.
    ''' </summary>
    Public Class CLS_FieldValues
        Public Property FieldName As String
        Public Property Value As Object
        Public Property Type As eBOOK.DataLayer.ModEnums.FieldType

        Public Sub New(ByVal FieldName As String, ByVal Value As Object, ByVal Type As eBOOK.DataLayer.ModEnums.FieldType)
            Me.FieldName = FieldName
            Me.Value = Value
            Me.Type = Type
        End Sub
    End Class

    ''' <summary>
    ''' Altas y cambios de registros en la tabla de encabezados de un libro.
    ''' </summary>
    Partial Public NotInheritable Class Functions

        ''' <summary>
        ''' Inserta un registro en el libro y regresa su Id.
        ''' </summary>
        Public Shared Function InsertinBook(ByVal BookName As String, ByVal Campos As List(Of CLS_FieldValues), ByVal Detalle As Object, ByVal ConnectionString As String) As Integer
            Try
                Dim Tabla As String = eBook.BusinessLayer.CLS_BookStructure.GetTableName(BookName, ConnectionString)
                Dim Columnas As String = String.Join(", ", Campos.Select(Function(c) c.FieldName))
                Dim Valores As String = String.Join(", ", Campos.Select(Function(c, i) "@p" & i))
                Dim Sql As String = String.Format("INSERT INTO {0} ({1}) VALUES ({2}); SELECT LAST_INSERT_ID();", Tabla, Columnas, Valores)
                Return CInt(SqlHelper.ExecuteScalar(Sql, ConnectionString, Campos.Select(Function(c) c.Value).ToArray()))
            Catch ex As Exception
                Throw New Exception(String.Format("Functions.InsertinBook: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' Actualiza el registro Id del libro y regresa las filas afectadas.
        ''' </summary>
        Public Shared Function UpdateinBook(ByVal BookName As String, ByVal Campos As List(Of CLS_FieldValues), ByVal Detalle As Object, ByVal Id As Integer, ByVal ConnectionString As String) As Integer
            Try
                Dim Tabla As String = eBook.BusinessLayer.CLS_BookStructure.GetTableName(BookName, ConnectionString)
                Dim Asignaciones As String = String.Join(", ", Campos.Select(Function(c, i) String.Format("{0} = @p{1}", c.FieldName, i)))
                Dim Valores As New List(Of Object)(Campos.Select(Function(c) c.Value))
                Valores.Add(Id)
                Dim Sql As String = String.Format("UPDATE {0} SET {1} WHERE Id = @p{2}", Tabla, Asignaciones, Campos.Count)
                Return SqlHelper.ExecuteNonQuery(Sql, ConnectionString, Valores.ToArray())
            Catch ex As Exception
                Throw New Exception(String.Format("Functions.UpdateinBook: {0}", ex.Message))
            End Try
        End Function
    End Class
End Namespace
