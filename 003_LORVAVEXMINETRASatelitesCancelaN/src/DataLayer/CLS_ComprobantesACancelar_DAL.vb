' Reads and writes records of the "ComprobantesACancelar" book, whose SQL table name is looked up
' through CLS_MAESTRA on every call. Lookups by Id or UUID fill a resource query template, run it
' through SqlHelper and map the first returned row into a CLS_ComprobantesACancelar_Info with the
' private row mapper. The list queries return the raw DataTable instead. Insert and Update go the
' other way: the entity is turned into a CLS_FieldValues list and passed with the book name to the
' shared InsertinBook/UpdateinBook functions. ConnectionString is the only shared state and must
' be set before any call.
Imports System.Data.SqlClient
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.MINETRA.Satelites.CancelaNET.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer

Namespace DataLayer
    Public Class CLS_ComprobantesACancelar_DAL
        ''' <summary>
        ''' Key passed to CLS_MAESTRA.GetHeaderTableName and to InsertinBook/UpdateinBook; the
        ''' physical table name is resolved from it at call time, not stored here.
        ''' </summary>
        Public Const BookName As String = "ComprobantesACancelar"
        ''' <summary>
        ''' Read by every method when it runs, so a value assigned after construction takes effect
        ''' on the next call.
        ''' </summary>
        Public Property ConnectionString As String

        ''' <summary>
        ''' Uses the global system connection string only when the global config exists and holds a
        ''' non-empty string; otherwise ConnectionString stays Nothing until the caller sets it.
        ''' </summary>
        Public Sub New()
            If [GLOBAL].CONFIG IsNot Nothing AndAlso Not String.IsNullOrEmpty([GLOBAL].CONFIG.SystemConnectionString) Then ConnectionString = [GLOBAL].CONFIG.SystemConnectionString
        End Sub

        ''' <summary>
        ''' Returns Nothing when no row has this Id; the integer is formatted straight into the
        ''' query template, and only the first row of the result is mapped.
        ''' </summary>
        Public Function GetEntityObject(ByVal Id As Integer) As CLS_ComprobantesACancelar_Info
            Try
                Dim Maestra As New CLS_MAESTRA With {.ConnectionString = ConnectionString}
                Dim TableName As String = Maestra.GetHeaderTableName(BookName)
                ' Thrown inside the Try, so the caller gets this message wrapped again in the
                ' catch's get-object error message.
                If String.IsNullOrWhiteSpace(TableName) Then Throw New Exception(String.Format(My.Resources.MsgTablaLibroNoExiste, BookName))
                Dim Q As String = String.Format(My.Resources.BaseEntitySelectByIdQuery, TableName, Id)
                Dim dt As DataTable = DataAccess.SqlHelper.ExecuteDatatable(Q, ConnectionString)
                If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                    Return GetEntityObject(dt.Rows(0))
                Else
                    Return Nothing
                End If
            Catch ex As Exception
                ' Only ex.Message is carried into the new exception; the original exception and
                ' its stack trace are not attached as an inner exception.
                Throw New Exception(String.Format(My.Resources.MsgErrorAlObtenerObjetoDeLibro, ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' Looks up by the UUID column with the generic-string query template; it returns Nothing
        ''' when nothing matches and maps only the first row if several rows share the UUID.
        ''' </summary>
        Public Function GetEntityObject(ByVal UUID As String) As CLS_ComprobantesACancelar_Info
            Try
                Dim Maestra As New CLS_MAESTRA With {.ConnectionString = ConnectionString}
                Dim TableName As String = Maestra.GetHeaderTableName(BookName)
                If String.IsNullOrWhiteSpace(TableName) Then Throw New Exception(String.Format(My.Resources.MsgTablaLibroNoExiste, BookName))
                ' Doubles each single quote so the value stays inside the template's quoted
                ' literal, for example AB'C becomes AB''C; a Nothing UUID is handed to
                ' String.Format unchanged.
                If UUID IsNot Nothing Then UUID = UUID.Replace("'", "''")
                Dim Q As String = String.Format(My.Resources.BaseEntitySelectByGenericStringFieldQuery, TableName, ComprobantesACancelar_Cols.UUID, UUID)
                Dim dt As DataTable = DataAccess.SqlHelper.ExecuteDatatable(Q, ConnectionString)
                If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                    Return GetEntityObject(dt.Rows(0))
                Else
                    Return Nothing
                End If
            Catch ex As Exception
                Throw New Exception(String.Format(My.Resources.MsgErrorAlObtenerObjetoDeLibro, ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' Returns the scalar that the field-by-string query yields for this UUID, converted with
        ''' CInt; a result that CInt cannot convert raises an exception, which the catch rewraps
        ''' with the field-error message.
        ''' </summary>
        Public Function GetId(ByVal UUID As String) As Integer
            Try
                Dim Maestra As New CLS_MAESTRA With {.ConnectionString = ConnectionString}
                Dim TableName As String = Maestra.GetHeaderTableName(BookName)
                If String.IsNullOrWhiteSpace(TableName) Then Throw New Exception(String.Format(My.Resources.MsgTablaLibroNoExiste, BookName))
                If UUID IsNot Nothing Then UUID = UUID.Replace("'", "''")
                Dim Q As String = String.Format(My.Resources.BaseEntitySelectFieldByGenericStringFieldQuery, TableName, ComprobantesACancelar_Cols.UUID, UUID)
                Return CInt(DataAccess.SqlHelper.ExecuteScalar(Q, ConnectionString))
            Catch ex As Exception
                Throw New Exception(String.Format(My.Resources.MsgErrorAlObtenerCampoObjetoDeLibro, ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' Fills the int-field query template with the table name and the Cancelado column and
        ''' returns the raw DataTable rather than entity objects.
        ''' </summary>
        Public Function GetVigentes() As DataTable
            Try
                Dim Maestra As New CLS_MAESTRA With {.ConnectionString = ConnectionString}
                Dim TableName As String = Maestra.GetHeaderTableName(BookName)
                If String.IsNullOrWhiteSpace(TableName) Then Throw New Exception(String.Format(My.Resources.MsgTablaLibroNoExiste, BookName))
                Dim Q As String = String.Format(My.Resources.BaseEntitySelectByIntFieldQuery, TableName, ComprobantesACancelar_Cols.Cancelado)
                Return DataAccess.SqlHelper.ExecuteDatatable(Q, ConnectionString)
            Catch ex As Exception
                Throw New Exception(String.Format(My.Resources.MsgErrorAlObtenerFilaObjetoDeLibro, ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' Returns every row of the book's table as a DataTable, with no filter.
        ''' </summary>
        Public Function GetAcuses() As DataTable
            Try
                Dim Maestra As New CLS_MAESTRA With {.ConnectionString = ConnectionString}
                Dim TableName As String = Maestra.GetHeaderTableName(BookName)
                If String.IsNullOrWhiteSpace(TableName) Then Throw New Exception(String.Format(My.Resources.MsgTablaLibroNoExiste, BookName))
                Dim Q As String = String.Format(My.Resources.BaseEntitySelectAllQuery, TableName)
                Return DataAccess.SqlHelper.ExecuteDatatable(Q, ConnectionString)
            Catch ex As Exception
                Throw New Exception(String.Format(My.Resources.MsgErrorAlObtenerFilaObjetoDeLibro, ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' Crea instancia del Entity Object CLS_ComprobantesACancelar_Info desde un DataRow
        ''' </summary>
        ''' <param name="Row">DataRow</param>        
        ''' <returns>CLS_ComprobantesACancelar_Info</returns>        
        Private Function GetEntityObject(ByVal Row As DataRow) As CLS_ComprobantesACancelar_Info
            Try
                Dim ss As New CancelacionConfigDailyHours
                ' A Nothing row yields Nothing rather than an empty entity.
                If Row Is Nothing Then Return Nothing
                Dim Obj As New CLS_ComprobantesACancelar_Info
                With Obj
                    ' Each property is set only when its column is not DBNull, so null columns
                    ' leave the entity's default value; a column missing from the row makes
                    ' Row.Item throw, and the catch rewraps that error.
                    If Not IsDBNull(Row.Item(ComprobantesACancelar_Cols.Id)) Then .Id = Row.Item(ComprobantesACancelar_Cols.Id)
                    If Not IsDBNull(Row.Item(ComprobantesACancelar_Cols.FechaEmision)) Then .FechaEmision = Row.Item(ComprobantesACancelar_Cols.FechaEmision)
                    If Not IsDBNull(Row.Item(ComprobantesACancelar_Cols.FechaTimbrado)) Then .FechaTimbrado = Row.Item(ComprobantesACancelar_Cols.FechaTimbrado)
                    If Not IsDBNull(Row.Item(ComprobantesACancelar_Cols.Serie)) Then .Serie = Row.Item(ComprobantesACancelar_Cols.Serie)
                    If Not IsDBNull(Row.Item(ComprobantesACancelar_Cols.Folio)) Then .Folio = Row.Item(ComprobantesACancelar_Cols.Folio)
                    If Not IsDBNull(Row.Item(ComprobantesACancelar_Cols.RFCEmisor)) Then .RFCEmisor = Row.Item(ComprobantesACancelar_Cols.RFCEmisor)
                    If Not IsDBNull(Row.Item(ComprobantesACancelar_Cols.RFCReceptor)) Then .RFCReceptor = Row.Item(ComprobantesACancelar_Cols.RFCReceptor)
                    If Not IsDBNull(Row.Item(ComprobantesACancelar_Cols.UUID)) Then .UUID = Row.Item(ComprobantesACancelar_Cols.UUID)
                    If Not IsDBNull(Row.Item(ComprobantesACancelar_Cols.Total)) Then .Total = Row.Item(ComprobantesACancelar_Cols.Total)
                    If Not IsDBNull(Row.Item(ComprobantesACancelar_Cols.Cancelado)) Then .Cancelado = Row.Item(ComprobantesACancelar_Cols.Cancelado)
                    If Not IsDBNull(Row.Item(ComprobantesACancelar_Cols.Estatus)) Then .Estatus = Row.Item(ComprobantesACancelar_Cols.Estatus)
                    If Not IsDBNull(Row.Item(ComprobantesACancelar_Cols.EsCancelable)) Then .EsCancelable = Row.Item(ComprobantesACancelar_Cols.EsCancelable)
                    If Not IsDBNull(Row.Item(ComprobantesACancelar_Cols.EstatusCancelacion)) Then .EstatusCancelacion = Row.Item(ComprobantesACancelar_Cols.EstatusCancelacion)
                    If Not IsDBNull(Row.Item(ComprobantesACancelar_Cols.Acuse)) Then .Acuse = Row.Item(ComprobantesACancelar_Cols.Acuse)
                    If Not IsDBNull(Row.Item(ComprobantesACancelar_Cols.Observaciones)) Then .Observaciones = Row.Item(ComprobantesACancelar_Cols.Observaciones)
                End With
                Return Obj
            Catch ex As Exception
                Throw New Exception(String.Format(My.Resources.MsgErrorAlAsignarObjetoDeLibro, ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' Returns whatever InsertinBook returns. Id is not in the field list, so the entity's Id
        ''' is never sent. A Nothing entity throws inside the Try, so the caller sees the
        ''' null-object message wrapped in the insert-error message.
        ''' </summary>
        Public Function Insert(ByVal EntityObject As CLS_ComprobantesACancelar_Info) As Integer
            Try
                If EntityObject IsNot Nothing Then
                    Return Functions.InsertinBook(BookName, GetFieldValueList(EntityObject), Nothing, ConnectionString)
                Else
                    Throw New Exception(My.Resources.MsgIntentoInsertarObjetoNull)
                End If
            Catch ex As Exception
                Dim Msg As String = String.Format(My.Resources.MsgErrorAlInsertarObjetoenLibro, ex.Message)
                ' The wrapped message is also written to the console before it is rethrown.
                Console.WriteLine(Msg) : Throw New Exception(Msg)
            End Try
        End Function

        Public Function Update(ByVal EntityObject As CLS_ComprobantesACancelar_Info) As Integer
            Try
                If EntityObject IsNot Nothing Then
                    ' EntityObject.Id selects the row to change; the other columns come from the
                    ' same field list that Insert uses.
                    Return Functions.UpdateinBook(BookName, GetFieldValueList(EntityObject), Nothing, EntityObject.Id, ConnectionString)
                Else
                    Throw New Exception(My.Resources.MsgIntentoInsertarObjetoNull)
                End If
            Catch ex As Exception
                Dim Msg As String = String.Format(My.Resources.MsgErrorAlActualizarObjetoenLibro, ex.Message)
                Console.WriteLine(Msg) : Throw New Exception(Msg)
            End Try
        End Function

        ''' <summary>
        ''' Builds the column, value and FieldType triples shared by Insert and Update; the
        ''' FieldType tells the shared functions how each value is to be written.
        ''' </summary>
        Private Function GetFieldValueList(ByVal EntityObject As CLS_ComprobantesACancelar_Info) As List(Of CLS_FieldValues)
            Try
                Dim lr As New List(Of CLS_FieldValues)
                Dim dMin As New Date(1753, 1, 1) ' Define fechas mínimas para no provocar errores al insertar o actualizar
                ' 1753-01-01 is the lowest value that SQL Server's datetime type accepts. A date
                ' left at its default of 0001-01-01 is below it, so that column is left out of the
                ' list instead of being sent.
                With EntityObject
                    ' ComprobantesACancelar_Cols.FechaEmision
                    If .FechaEmision >= dMin Then lr.Add(New CLS_FieldValues(ComprobantesACancelar_Cols.FechaEmision, .FechaEmision, ModEnums.FieldType.DateField))
                    ' ComprobantesACancelar_Cols.FechaTimbrado
                    If .FechaTimbrado >= dMin Then lr.Add(New CLS_FieldValues(ComprobantesACancelar_Cols.FechaTimbrado, .FechaTimbrado, ModEnums.FieldType.DateField))
                    ' ComprobantesACancelar_Cols.Serie
                    lr.Add(New CLS_FieldValues(ComprobantesACancelar_Cols.Serie, .Serie, ModEnums.FieldType.StringField))
                    ' ComprobantesACancelar_Cols.Folio
                    lr.Add(New CLS_FieldValues(ComprobantesACancelar_Cols.Folio, .Folio, ModEnums.FieldType.StringField))
                    ' ComprobantesACancelar_Cols.RFCEmisor
                    lr.Add(New CLS_FieldValues(ComprobantesACancelar_Cols.RFCEmisor, .RFCEmisor, ModEnums.FieldType.StringField))
                    ' ComprobantesACancelar_Cols.RFCReceptor
                    lr.Add(New CLS_FieldValues(ComprobantesACancelar_Cols.RFCReceptor, .RFCReceptor, ModEnums.FieldType.StringField))
                    ' ComprobantesACancelar_Cols.UUID
                    lr.Add(New CLS_FieldValues(ComprobantesACancelar_Cols.UUID, .UUID, ModEnums.FieldType.GenericString))
                    ' ComprobantesACancelar_Cols.Total
                    lr.Add(New CLS_FieldValues(ComprobantesACancelar_Cols.Total, .Total, ModEnums.FieldType.DoubleField))
                    ' ComprobantesACancelar_Cols.Cancelado
                    lr.Add(New CLS_FieldValues(ComprobantesACancelar_Cols.Cancelado, .Cancelado, ModEnums.FieldType.BooleanField))
                    ' ComprobantesACancelar_Cols.Estatus
                    lr.Add(New CLS_FieldValues(ComprobantesACancelar_Cols.Estatus, .Estatus, ModEnums.FieldType.StringField))
                    ' ComprobantesACancelar_Cols.EsCancelable
                    lr.Add(New CLS_FieldValues(ComprobantesACancelar_Cols.EsCancelable, .EsCancelable, ModEnums.FieldType.StringField))
                    ' ComprobantesACancelar_Cols.EstatusCancelacion
                    lr.Add(New CLS_FieldValues(ComprobantesACancelar_Cols.EstatusCancelacion, .EstatusCancelacion, ModEnums.FieldType.StringField))
                    ' ComprobantesACancelar_Cols.Acuse
                    lr.Add(New CLS_FieldValues(ComprobantesACancelar_Cols.Acuse, .Acuse, ModEnums.FieldType.StringField))
                    ' ComprobantesACancelar_Cols.Observaciones
                    lr.Add(New CLS_FieldValues(ComprobantesACancelar_Cols.Observaciones, .Observaciones, ModEnums.FieldType.StringField))
                End With
                ' Serie through Observaciones are added even when Nothing; only the two dates can
                ' be missing from the list.
                Return lr
            Catch ex As Exception
                Throw New Exception(String.Format(My.Resources.MsgErrorAlInicializarFieldValuesList, ex.Message))
            End Try
        End Function
    End Class
End Namespace
