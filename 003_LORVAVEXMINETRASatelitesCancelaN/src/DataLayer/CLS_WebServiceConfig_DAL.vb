' Reads and writes records of the "WebServiceConfig" book, whose rows hold a Clave, a URL and an
' XMLNS. The table name is resolved through CLS_MAESTRA on each call. Lookups by Id or by Clave
' run a resource query template through SqlHelper and map the first row into a
' CLS_WebServiceConfig_Info, returning Nothing when no row matches. Insert and Update turn the
' entity into a CLS_FieldValues list for the shared InsertinBook/UpdateinBook functions. Each
' failure reaches the caller as a new Exception carrying a resource message and the inner message.
Imports System.Data.SqlClient
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.MINETRA.Satelites.CancelaNET.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer

Namespace DataLayer
    Public Class CLS_WebServiceConfig_DAL
        ''' <summary>
        ''' Used both to resolve the table name through CLS_MAESTRA and as the book key for the
        ''' shared insert and update functions.
        ''' </summary>
        Public Const BookName As String = "WebServiceConfig"
        ''' <summary>
        ''' Read at the start of each call, so it must hold a connection string, from the
        ''' constructor or from the caller, before any method runs.
        ''' </summary>
        Public Property ConnectionString As String

        ''' <summary>
        ''' Copies the global system connection string only when the global config exists and the
        ''' string is non-empty; otherwise ConnectionString stays Nothing.
        ''' </summary>
        Public Sub New()
            If [GLOBAL].CONFIG IsNot Nothing AndAlso Not String.IsNullOrEmpty([GLOBAL].CONFIG.SystemConnectionString) Then ConnectionString = [GLOBAL].CONFIG.SystemConnectionString
        End Sub

        ''' <summary>
        ''' Returns Nothing when no row has this Id; only the first row of the result is mapped into
        ''' the entity.
        ''' </summary>
        Public Function GetEntityObject(ByVal Id As Integer) As CLS_WebServiceConfig_Info
            Try
                Dim Maestra As New CLS_MAESTRA With {.ConnectionString = ConnectionString}
                Dim TableName As String = Maestra.GetHeaderTableName(BookName)
                ' Thrown inside the Try, so it reaches the caller wrapped in the get-object error
                ' message, which keeps only the inner message text.
                If String.IsNullOrWhiteSpace(TableName) Then Throw New Exception(String.Format(My.Resources.MsgTablaLibroNoExiste, BookName))
                Dim Q As String = String.Format(My.Resources.BaseEntitySelectByIdQuery, TableName, Id)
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
        ''' Finds a configuration by its Clave column with the generic-string template; if several
        ''' rows share a Clave, the first row returned is the one mapped.
        ''' </summary>
        Public Function GetEntityObject(ByVal Clave As String) As CLS_WebServiceConfig_Info
            Try
                Dim Maestra As New CLS_MAESTRA With {.ConnectionString = ConnectionString}
                Dim TableName As String = Maestra.GetHeaderTableName(BookName)
                If String.IsNullOrWhiteSpace(TableName) Then Throw New Exception(String.Format(My.Resources.MsgTablaLibroNoExiste, BookName))
                ' Single quotes are doubled so the key stays inside the template's quoted literal,
                ' for example O'X becomes O''X; a Nothing key passes through unchanged.
                If Clave IsNot Nothing Then Clave = Clave.Replace("'", "''")
                Dim Q As String = String.Format(My.Resources.BaseEntitySelectByGenericStringFieldQuery, TableName, WebServiceConfig_Cols.Clave, Clave)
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
        ''' Crea instancia del Entity Object CLS_WebServiceConfig_Info desde un DataRow
        ''' </summary>
        ''' <param name="Row">DataRow</param>        
        ''' <returns>CLS_WebServiceConfig_Info</returns>        
        Private Function GetEntityObject(ByVal Row As DataRow) As CLS_WebServiceConfig_Info
            Try
                ' A Nothing row yields Nothing; otherwise each DBNull column leaves its property
                ' at the default, and a missing column makes Row.Item throw, which the catch
                ' rewraps.
                If Row Is Nothing Then Return Nothing
                Dim Obj As New CLS_WebServiceConfig_Info
                With Obj
                    If Not IsDBNull(Row.Item(WebServiceConfig_Cols.Id)) Then .Id = Row.Item(WebServiceConfig_Cols.Id)
                    If Not IsDBNull(Row.Item(WebServiceConfig_Cols.Clave)) Then .Clave = Row.Item(WebServiceConfig_Cols.Clave)
                    If Not IsDBNull(Row.Item(WebServiceConfig_Cols.URL)) Then .URL = Row.Item(WebServiceConfig_Cols.URL)
                    If Not IsDBNull(Row.Item(WebServiceConfig_Cols.XMLNS)) Then .XMLNS = Row.Item(WebServiceConfig_Cols.XMLNS)
                End With
                Return Obj
            Catch ex As Exception
                Throw New Exception(String.Format(My.Resources.MsgErrorAlAsignarObjetoDeLibro, ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' Returns the result of InsertinBook. Id is not in the field list, so it is not sent, and
        ''' a Nothing entity ends in the wrapped insert-error exception.
        ''' </summary>
        Public Function Insert(ByVal EntityObject As CLS_WebServiceConfig_Info) As Integer
            Try
                If EntityObject IsNot Nothing Then
                    Return Functions.InsertinBook(BookName, GetFieldValueList(EntityObject), Nothing, ConnectionString)
                Else
                    Throw New Exception(My.Resources.MsgIntentoInsertarObjetoNull)
                End If
            Catch ex As Exception
                Dim Msg As String = String.Format(My.Resources.MsgErrorAlInsertarObjetoenLibro, ex.Message)
                ' The message is written to the console and then thrown as a new exception without
                ' the original attached.
                Console.WriteLine(Msg) : Throw New Exception(Msg)
            End Try
        End Function

        Public Function Update(ByVal EntityObject As CLS_WebServiceConfig_Info) As Integer
            Try
                If EntityObject IsNot Nothing Then
                    ' The entity's Id selects the row to update; Clave, URL and XMLNS come from
                    ' the same field list that Insert uses.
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
        ''' Clave is passed as GenericString and URL and XMLNS as StringField. All three are added
        ''' even when Nothing, and the book has no date columns to filter.
        ''' </summary>
        Private Function GetFieldValueList(ByVal EntityObject As CLS_WebServiceConfig_Info) As List(Of CLS_FieldValues)
            Try
                Dim lr As New List(Of CLS_FieldValues)
                Dim dMin As New Date(1753, 1, 1) ' Define fechas mínimas para no provocar errores al insertar o actualizar
                With EntityObject
                    ' WebServiceConfig_Cols.Clave
                    lr.Add(New CLS_FieldValues(WebServiceConfig_Cols.Clave, .Clave, ModEnums.FieldType.GenericString))
                    ' WebServiceConfig_Cols.URL
                    lr.Add(New CLS_FieldValues(WebServiceConfig_Cols.URL, .URL, ModEnums.FieldType.StringField))
                    ' WebServiceConfig_Cols.XMLNS
                    lr.Add(New CLS_FieldValues(WebServiceConfig_Cols.XMLNS, .XMLNS, ModEnums.FieldType.StringField))
                End With
                Return lr
            Catch ex As Exception
                Throw New Exception(String.Format(My.Resources.MsgErrorAlInicializarFieldValuesList, ex.Message))
            End Try
        End Function
    End Class
End Namespace
