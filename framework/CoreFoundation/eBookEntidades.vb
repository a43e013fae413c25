Imports System.Reflection
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer
Imports LORVAVEX.PROCNASA.DataAccess

Namespace LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
    ''' <summary>
    ''' Lee y guarda objetos de entidad en la tabla de encabezados de un libro: cada propiedad
    ''' simple del objeto es la columna del mismo nombre; Id es la llave.
    ''' </summary>
    Public NotInheritable Class CLS_LibroEntidades

        ''' <summary>
        ''' Regresa el primer registro del libro cuyo Campo vale Valor (con Campo Nothing, el
        ''' primero del libro), o Nothing cuando no hay.
        ''' </summary>
        Public Shared Function Leer(Of T As New)(ByVal BookName As String, ByVal Campo As String, ByVal Valor As Object, ByVal ConnectionString As String) As T
            Try
                ' The book's header table comes from its MAESTRA registration, so an unregistered
                ' book fails here and never reaches the query.
                Dim Tabla As String = eBook.BusinessLayer.CLS_BookStructure.GetTableName(BookName, ConnectionString)
                ' Only Valor travels as the @p0 parameter, while Campo and the table name go into
                ' the SQL text itself. With Campo Nothing, Valor is passed but not used. ORDER BY
                ' Id makes "first" mean the row with the lowest Id.
                Dim Sql As String = If(Campo Is Nothing, String.Format("SELECT * FROM {0} ORDER BY Id", Tabla), String.Format("SELECT * FROM {0} WHERE {1} = @p0 ORDER BY Id", Tabla, Campo))
                Dim dt As DataTable = SqlHelper.ExecuteDatatable(Sql, ConnectionString, Valor)
                ' With no rows, a reference type T comes back as Nothing and a value type as its
                ' default.
                If dt.Rows.Count = 0 Then Return Nothing
                Dim Obj As New T
                For Each p As PropertyInfo In Propiedades(GetType(T))
                    ' A property is set only when a column with its exact name exists and that
                    ' cell is not NULL. Any other property keeps the value that New T gave it.
                    If dt.Columns.Contains(p.Name) AndAlso Not IsDBNull(dt.Rows(0)(p.Name)) Then p.SetValue(Obj, Convertir(dt.Rows(0)(p.Name), p.PropertyType))
                Next
                Return Obj
            Catch ex As Exception
                ' The original exception is replaced by a plain one that keeps only its message,
                ' prefixed with the method name.
                Throw New Exception(String.Format("CLS_LibroEntidades.Leer: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' Inserta el objeto cuando su Id es 0 (y le asigna el Id nuevo) o lo actualiza; regresa el Id.
        ''' </summary>
        Public Shared Function Guardar(ByVal BookName As String, ByVal Obj As Object, ByVal ConnectionString As String) As Integer
            Try
                ' Obj must expose a property named Id that converts to Integer. Without one, Id is
                ' Nothing and the later Id.GetValue call throws, which the Catch then wraps.
                Dim Id As PropertyInfo = Obj.GetType.GetProperty("Id")
                Dim Campos As New List(Of CLS_FieldValues)
                ' Id is the key and is never written as a column.
                For Each p As PropertyInfo In Propiedades(Obj.GetType).Where(Function(x) x.Name <> "Id")
                    Dim Valor As Object = p.GetValue(Obj)
                    ' Date.MinValue is the value an unset Date holds, so it is stored as an empty
                    ' value rather than that date.
                    If TypeOf Valor Is Date AndAlso CDate(Valor) = Date.MinValue Then Valor = Nothing
                    If p.PropertyType.IsEnum Then Valor = CInt(Valor)
                    Campos.Add(New CLS_FieldValues(p.Name, Valor, TipoDeCampo(p.PropertyType)))
                Next
                ' Any Id of 0 or below inserts. For example, Id 0 inserts and takes the new Id,
                ' while Id 7 updates row 7.
                If CInt(Id.GetValue(Obj)) <= 0 Then
                    Id.SetValue(Obj, Functions.InsertinBook(BookName, Campos, Nothing, ConnectionString))
                Else
                    Functions.UpdateinBook(BookName, Campos, Nothing, CInt(Id.GetValue(Obj)), ConnectionString)
                End If
                ' The Id is read back after the insert or update, so a new object returns its
                ' fresh Id.
                Return CInt(Id.GetValue(Obj))
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_LibroEntidades.Guardar: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' Decimal and Nullable properties are not primitive, so they are neither read nor saved.
        ''' </summary>
        Private Shared Function Propiedades(ByVal Tipo As Type) As IEnumerable(Of PropertyInfo)
            Return Tipo.GetProperties.Where(Function(p) p.CanWrite AndAlso p.GetIndexParameters.Length = 0 AndAlso
                                                (p.PropertyType.IsPrimitive OrElse p.PropertyType.IsEnum OrElse p.PropertyType Is GetType(String) OrElse p.PropertyType Is GetType(Date)))
        End Function

        Private Shared Function Convertir(ByVal Valor As Object, ByVal Tipo As Type) As Object
            ' The stored integer is converted to the enum, which mirrors how Guardar writes enums
            ' as CInt.
            If Tipo.IsEnum Then Return [Enum].ToObject(Tipo, Convert.ToInt32(Valor))
            Return Convert.ChangeType(Valor, Tipo)
        End Function

        ''' <summary>
        ''' Only Date, Double and Boolean get their own field types. Integer, enum and every other
        ''' property is sent as StringField.
        ''' </summary>
        Private Shared Function TipoDeCampo(ByVal Tipo As Type) As ModEnums.FieldType
            If Tipo Is GetType(Date) Then Return ModEnums.FieldType.DateField
            If Tipo Is GetType(Double) Then Return ModEnums.FieldType.DoubleField
            If Tipo Is GetType(Boolean) Then Return ModEnums.FieldType.BooleanField
            Return ModEnums.FieldType.StringField
        End Function
    End Class
End Namespace
