' Reads and writes records of the digital documents book, whose physical table name is resolved at
' runtime from the master catalog through GetHeaderTableName. Database rows become
' CLS_DigitalDocumentsInfo objects through GetEntityObject(DataRow), which both the Id lookup and
' FindBy reuse. Insert writes the scalar fields through InsertinBook and then copies the file
' named by FileFullName into the new row's FileData column. AttachFile stores the file through
' CLS_FileAttach instead. Deletion is logical: Delete sets Eliminado to 1, and FindBy and the list
' queries return only rows with Eliminado=0, while the Id lookup and GetDocumentFileFromDb do not
' filter on it. Most methods catch failures and rethrow them as a new Exception carrying the
' original message, several after writing it to the console.
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.EntityObjects
Imports LORVAVEX.PROCNASA.DataAccess
Imports LORVAVEX.PROCNASA.DataAccess.SqlHelper
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.GLOBAL
Imports LORVAVEX.PROCNASA.Funciones
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.eDocumentsBook
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer
Imports System.Text
Imports System.IO
Namespace DataLayer
''' <summary>
''' ConnectionString and the Me.ExecuteNonQuery and Me.ExecuteDatatable helpers used below come from
''' CLS_BaseDataObject, so every query here runs against the connection set on this instance, except
''' CreatefGetNumericValueString, which uses the system connection.
''' </summary>
Public Class CLS_DigitalDocumentsDAL
    Inherits CoreFoundation.CLS_BaseDataObject

    Public Const BookName As String = "Digital_Documentos"

    ''' <summary>
    ''' Returns Nothing when no row has this Id, and throws when the master catalog has no header
    ''' table for the book. A row flagged Eliminado=1 is still returned, because this query has no
    ''' Eliminado filter.
    ''' </summary>
    Public Function GetEntityObject(ByVal Id As Integer) As EntityObjects.CLS_DigitalDocumentsInfo
        Dim Instance As EntityObjects.CLS_DigitalDocumentsInfo = Nothing
        Try
            Dim Maestra As CLS_MAESTRA = New CLS_MAESTRA With {.ConnectionString = Me.ConnectionString}
            Dim Header As String = Maestra.GetHeaderTableName(DigitalDocumentsEnum.Book.Value)
            If Not String.IsNullOrEmpty(Header) Then
                Dim Table As DataTable = SqlHelper.ExecuteDatatable(String.Format("SELECT * FROM {0} WHERE Id='{1}' ORDER BY Id DESC", Header, Id), Me.ConnectionString)
                If Table IsNot Nothing Then
                    If Table.Rows.Count > 0 Then
                        ' Only the first row is mapped. Any further rows with the same Id are
                        ' ignored.
                        Instance = GetEntityObject(Table.Rows(0))
                    End If
                End If
            Else
                ' This exception is caught just below and wrapped again, so the caller sees the
                ' "ValidaNET.GetEntityObject:" prefix in front of this message.
                Throw New Exception(String.Format("Header Table {0} Not Exist in Maestra Table, Checkout", DigitalDocumentsEnum.Book.Value))
            End If
        Catch ex As Exception
            Throw New Exception(String.Format("ValidaNET.GetEntityObject: {0}", ex.Message))
        End Try
        Return Instance
    End Function

    ''' <summary>
    ''' Id is copied only when it is not DBNull, so a null Id keeps the entity's default value.
    ''' Every other column goes through ToString.Trim, so a DBNull value becomes an empty string.
    ''' FileData and Eliminado are not mapped, which keeps the binary out of the entity. A column
    ''' name that is missing from the row's table makes the DataRow indexer throw, and that error is
    ''' wrapped below.
    ''' </summary>
    Public Function GetEntityObject(ByVal Row As DataRow) As EntityObjects.CLS_DigitalDocumentsInfo
        Try
            If Row IsNot Nothing Then
                Dim Instance As New EntityObjects.CLS_DigitalDocumentsInfo
                With Instance
                    If Not IsDBNull(Row(DigitalDocumentsEnum.Fields.Id.Value)) Then
                        .Id = Row(DigitalDocumentsEnum.Fields.Id.Value)
                    End If
                    .ClavePropietario = Row(DigitalDocumentsEnum.Fields.ClavePropietario.Value).ToString.Trim
                    .NoControl = Row(DigitalDocumentsEnum.Fields.NoControl.Value).ToString.Trim
                    .NoOrden = Row(DigitalDocumentsEnum.Fields.NoOrden.Value).ToString.Trim
                    .NoRemision = Row(DigitalDocumentsEnum.Fields.NoRemision.Value).ToString.Trim
                    .ClavePadre = Row(DigitalDocumentsEnum.Fields.ClavePadre.Value).ToString.Trim
                    .ClaveDocto = Row(DigitalDocumentsEnum.Fields.ClaveDocto.Value).ToString.Trim
                    .FileFullName = Row(DigitalDocumentsEnum.Fields.FileFullName.Value).ToString.Trim
                    .Observaciones = Row(DigitalDocumentsEnum.Fields.Observaciones.Value).ToString.Trim
                End With
                Return Instance
            Else
                ' A Nothing row ends up as a logged and wrapped exception rather than a Nothing
                ' result.
                Throw New Exception(My.Resources.Errors.ErrorEmptyEntity)
            End If
        Catch ex As Exception
            Dim mess As String = (String.Format("ValidaNET.GetEntityObject: {0}", ex.Message))
            Console.WriteLine(mess)
            Throw New Exception(mess)
        End Try
    End Function
    ''' <summary>
    ''' Find By Not Zero or not empty Properties of Additional Param
    ''' </summary>
    ''' <param name="Additional"></param>
    ''' <returns></returns>
    Public Function FindBy(ByVal Additional As EntityObjects.CLS_DigitalDocumentsInfo) As List(Of EntityObjects.CLS_DigitalDocumentsInfo)
        ' Each property of Additional is compared with a freshly constructed
        ' CLS_DigitalDocumentsInfo, and every property that differs becomes an equality predicate,
        ' joined with AND. For example, an object with only NoControl set to "123" produces WHERE
        ' NoControl column='123' AND Eliminado=0. Observaciones is never used as a filter. The
        ' result is Nothing, not an empty list, when no row matches or when the header table name
        ' is empty.
        Dim List As List(Of EntityObjects.CLS_DigitalDocumentsInfo) = Nothing
        Try
            If Additional IsNot Nothing Then
                Dim Maestra As CLS_MAESTRA = New CLS_MAESTRA With {.ConnectionString = Me.ConnectionString}
                Dim Header As String = GetHeaderTableName(DigitalDocumentsEnum.Book.Value)
                If Not String.IsNullOrEmpty(Header) Then
                    Dim Defaults As New EntityObjects.CLS_DigitalDocumentsInfo
                    Dim sqlWhere As New StringBuilder
                    With Additional
                        ' Id is compared as a number and written without quotes. The text fields
                        ' below are quoted and passed through sqlEscape.
                        If .Id <> Defaults.Id Then
                            ' AND is added only after the first predicate, so the clause never
                            ' starts with a separator.
                            If Not String.IsNullOrEmpty(sqlWhere.ToString.Trim) Then
                                sqlWhere.Append(" AND ")
                            End If
                            sqlWhere.Append(String.Format("{0}={1}", DigitalDocumentsEnum.Fields.Id.Value, .Id))
                        End If
                        ' The comparison trims and upper-cases both sides, so a value that differs
                        ' from the default only in case or surrounding spaces adds no filter. When
                        ' a filter is added, the untrimmed value is what goes into it. Trim is
                        ' called on the property, so these string properties must not be Nothing.
                        If Not .ClavePropietario.Trim.ToUpper = Defaults.ClavePropietario.Trim.ToUpper Then
                            If Not String.IsNullOrEmpty(sqlWhere.ToString.Trim) Then
                                sqlWhere.Append(" AND ")
                            End If
                            sqlWhere.Append(String.Format("{0}='{1}'", DigitalDocumentsEnum.Fields.ClavePropietario.Value, sqlEscape(.ClavePropietario)))
                        End If
                        If Not .NoControl.Trim.ToUpper = Defaults.NoControl.Trim.ToUpper Then
                            If Not String.IsNullOrEmpty(sqlWhere.ToString.Trim) Then
                                sqlWhere.Append(" AND ")
                            End If
                            sqlWhere.Append(String.Format("{0}='{1}'", DigitalDocumentsEnum.Fields.NoControl.Value, sqlEscape(.NoControl)))
                        End If
                        If Not .NoOrden.Trim.ToUpper = Defaults.NoOrden.Trim.ToUpper Then
                            If Not String.IsNullOrEmpty(sqlWhere.ToString.Trim) Then
                                sqlWhere.Append(" AND ")
                            End If
                            sqlWhere.Append(String.Format("{0}='{1}'", DigitalDocumentsEnum.Fields.NoOrden.Value, sqlEscape(.NoOrden)))
                        End If
                        If Not .NoRemision.Trim.ToUpper = Defaults.NoRemision.Trim.ToUpper Then
                            If Not String.IsNullOrEmpty(sqlWhere.ToString.Trim) Then
                                sqlWhere.Append(" AND ")
                            End If
                            sqlWhere.Append(String.Format("{0}='{1}'", DigitalDocumentsEnum.Fields.NoRemision.Value, sqlEscape(.NoRemision)))
                        End If
                        If Not .ClavePadre.Trim.ToUpper = Defaults.ClavePadre.Trim.ToUpper Then
                            If Not String.IsNullOrEmpty(sqlWhere.ToString.Trim) Then
                                sqlWhere.Append(" AND ")
                            End If
                            sqlWhere.Append(String.Format("{0}='{1}'", DigitalDocumentsEnum.Fields.ClavePadre.Value, sqlEscape(.ClavePadre)))
                        End If
                        If Not .ClaveDocto.Trim.ToUpper = Defaults.ClaveDocto.Trim.ToUpper Then
                            If Not String.IsNullOrEmpty(sqlWhere.ToString.Trim) Then
                                sqlWhere.Append(" AND ")
                            End If
                            sqlWhere.Append(String.Format("{0}='{1}'", DigitalDocumentsEnum.Fields.ClaveDocto.Value, sqlEscape(.ClaveDocto)))
                        End If
                        If Not .FileFullName.Trim.ToUpper = Defaults.FileFullName.Trim.ToUpper Then
                            If Not String.IsNullOrEmpty(sqlWhere.ToString.Trim) Then
                                sqlWhere.Append(" AND ")
                            End If
                            sqlWhere.Append(String.Format("{0}='{1}'", DigitalDocumentsEnum.Fields.FileFullName.Value, sqlEscape(.FileFullName)))
                        End If
                    End With
                    ' Eliminado=0 is always appended. An all-default Additional therefore returns
                    ' every non-deleted row rather than an empty WHERE.
                    If Not String.IsNullOrEmpty(sqlWhere.ToString) Then
                        sqlWhere.Append(" AND ")
                    End If
                    sqlWhere.Append("Eliminado=0")
                    ' Rows come back with the newest Id first, and the list keeps that order.
                    Dim Table As DataTable = SqlHelper.ExecuteDatatable(String.Format("SELECT * FROM {0} WHERE {1} ORDER BY {2} DESC", Header, sqlWhere.ToString, DigitalDocumentsEnum.Fields.Id.Value), Me.ConnectionString)
                    If Table IsNot Nothing Then
                        If Table.Rows.Count > 0 Then
                            List = New List(Of EntityObjects.CLS_DigitalDocumentsInfo)
                            For Each Row As DataRow In Table.Rows
                                List.Add(Me.GetEntityObject(Row))
                            Next
                        End If
                    End If
                End If
            Else
                Throw New Exception(My.Resources.Errors.ErrorArgumentsEmptyObject)
            End If
        Catch ex As Exception
            ' Every failure, including the empty-argument case, is reported through the
            ' ErrorCheckEntity format resource.
            Dim mess As String = (String.Format(My.Resources.Errors.ErrorCheckEntity, ex.Message))
            Console.WriteLine(mess)
            Throw New Exception(mess)
        End Try
        Return List
    End Function

    Public Function Insert(ByVal DocumentInfo As EntityObjects.CLS_DigitalDocumentsInfo) As Integer
        Dim Fields As List(Of CoreFoundation.Common.DataLayer.CLS_FieldValues) = New List(Of CoreFoundation.Common.DataLayer.CLS_FieldValues)
        Try
            If DocumentInfo IsNot Nothing Then
                With DocumentInfo
                    'Id auto
                    Fields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues(DigitalDocumentsEnum.Fields.ClavePropietario.Value, .ClavePropietario, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Text))
                    Fields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues(DigitalDocumentsEnum.Fields.NoControl.Value, .NoControl, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Numeric))
                    Fields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues(DigitalDocumentsEnum.Fields.NoOrden.Value, .NoOrden, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Numeric))
                    Fields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues(DigitalDocumentsEnum.Fields.NoRemision.Value, .NoRemision, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Numeric))
                    Fields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues(DigitalDocumentsEnum.Fields.ClavePadre.Value, .ClavePadre, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Text))
                    Fields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues(DigitalDocumentsEnum.Fields.ClaveDocto.Value, .ClaveDocto, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Text))
                    Fields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues(DigitalDocumentsEnum.Fields.FileFullName.Value, .FileFullName, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Numeric))
                    'Def Eliminado
                End With
                ' InsertinBook returns the new Id. It is stored on the entity before
                ' AttachFileData runs, because that method's UPDATE targets DocumentInfo.Id.
                Dim Idd As Integer = InsertinBook(DigitalDocumentsEnum.Book.Value, Fields, Nothing, Me.ConnectionString)
                DocumentInfo.Id = Idd
                ' If reading or storing the file fails, the row inserted above remains in the
                ' table but Insert still throws.
                AttachFileData(DocumentInfo)
                Return Idd
            Else
                Throw New Exception(My.Resources.Errors.ErrorArgumentEntity)
            End If
        Catch ex As Exception
            Dim mess As String = (String.Format(My.Resources.Errors.ErrorInsertEntity, ex.Message))
            Console.WriteLine(mess)
            Throw New Exception(mess)
        End Try
    End Function

    ''' <summary>
    ''' Id is sent together with the other fields, and the row is selected by Additional.Id.
    ''' Observaciones is not included, so it changes only through AddComment. FileData is not
    ''' refreshed here even if FileFullName changes. The return value is whatever UpdateinBook
    ''' reports.
    ''' </summary>
    Public Function Update(ByVal Additional As EntityObjects.CLS_DigitalDocumentsInfo) As Integer
        Dim result As Integer
        Try
            If Additional IsNot Nothing Then
                With Additional
                    Dim Fields As List(Of CoreFoundation.Common.DataLayer.CLS_FieldValues) = New List(Of CoreFoundation.Common.DataLayer.CLS_FieldValues)
                    Fields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues(DigitalDocumentsEnum.Fields.Id.Value, .Id, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Number))
                    Fields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues(DigitalDocumentsEnum.Fields.ClavePropietario.Value, .ClavePropietario, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Text))
                    Fields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues(DigitalDocumentsEnum.Fields.NoControl.Value, .NoControl, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Numeric))
                    Fields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues(DigitalDocumentsEnum.Fields.NoOrden.Value, .NoOrden, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Numeric))
                    Fields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues(DigitalDocumentsEnum.Fields.NoRemision.Value, .NoRemision, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Numeric))
                    Fields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues(DigitalDocumentsEnum.Fields.ClavePadre.Value, .ClavePadre, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Text))
                    Fields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues(DigitalDocumentsEnum.Fields.ClaveDocto.Value, .ClaveDocto, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Text))
                    Fields.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues(DigitalDocumentsEnum.Fields.FileFullName.Value, .FileFullName, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Numeric))
                    result = UpdateinBook(DigitalDocumentsEnum.Book.Value, Fields, Nothing, Additional.Id, Me.ConnectionString)
                End With
            Else
                Throw New Exception(My.Resources.Errors.ErrorArgumentEntity)
            End If
        Catch ex As Exception
            Dim mess As String = (String.Format(My.Resources.Errors.ErrorUpdateEntity, ex.Message))
            Console.WriteLine(mess)
            Throw New Exception(mess)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Copies the whole file into the FileData column of the row whose Id is DocumentInfo.Id.
    ''' Nothing is done when FileFullName is empty or the file does not exist. result is never
    ''' assigned, so the return value is 0.
    ''' </summary>
    Private Function AttachFileData(ByVal DocumentInfo As EntityObjects.CLS_DigitalDocumentsInfo) As Integer
        Dim result As Integer
        ' A Nothing FileFullName compares equal to String.Empty in Visual Basic, so it also skips
        ' the block.
        If DocumentInfo.FileFullName <> String.Empty And File.Exists(DocumentInfo.FileFullName) Then
            Dim Maestra As CLS_MAESTRA = New CLS_MAESTRA With {.ConnectionString = Me.ConnectionString}
            Dim Header As String = Maestra.GetHeaderTableName(DigitalDocumentsEnum.Book.Value)
            Dim str As New FileStream(DocumentInfo.FileFullName, FileMode.Open, FileAccess.Read)
            ' A Visual Basic array bound is the last index, so Length-1 gives exactly Length
            ' bytes. A zero-length file gives Data(-1), which is an empty array.
            Dim Data(str.Length - 1) As Byte
            str.Read(Data, 0, Data.Length)
            str.Close()
            ' The binary is passed as a parameter named after the column. AParams and Values are
            ' matched by position, so @FileData-column receives Data.
            Dim sql As String = String.Format("UPDATE {0} SET {1}=@{1} WHERE Id='{2}'", Header, DigitalDocumentsEnum.Fields.FileData.Value, DocumentInfo.Id.ToString)
            Dim AParams() As String = New String() {DigitalDocumentsEnum.Fields.FileData.Value}
            Dim Values() As Object = New Object() {Data}
            Me.ExecuteNonQuery(sql, AParams, Values)
        End If
        Return result
    End Function

    ''' <summary>
    ''' This is a soft delete: the row and its file data stay in the table and drop out only of
    ''' queries that filter on Eliminado=0. DocumentInfo must not be Nothing; otherwise the
    ''' resulting error is wrapped with the message below.
    ''' </summary>
    Public Function Delete(ByVal DocumentInfo As EntityObjects.CLS_DigitalDocumentsInfo) As Integer
        Dim rv As Integer
        Try
            Dim maestra As New CLS_MAESTRA With {.ConnectionString = Me.ConnectionString}
            Dim header = maestra.GetHeaderTableName(DigitalDocumentsEnum.Book.Value)
            Dim sql As String
            sql = String.Format("UPDATE {0} SET Eliminado=1 WHERE Id='{1}'", header, DocumentInfo.Id)
            rv = Me.ExecuteNonQuery(sql)
        Catch ex As Exception
            Throw New Exception(String.Format("ValidaNET.Delete: No se pudo eliminar el documento. {0}", ex.Message))
        End Try
        Return rv
    End Function

    ''' <summary>
    ''' No return type is declared, so the function returns Object holding whatever ExecuteNonQuery
    ''' returned. It overwrites Observaciones instead of appending to it.
    ''' </summary>
    Public Function AddComment(ByVal DocumentInfo As EntityObjects.CLS_DigitalDocumentsInfo)
        Dim result
        Try
            Dim maestra As New CLS_MAESTRA With {.ConnectionString = Me.ConnectionString}
            Dim header = maestra.GetHeaderTableName(DigitalDocumentsEnum.Book.Value)
            Dim sql As String
            ' The text is trimmed and single quotes are doubled, for example "it's ok" becomes
            ' 'it''s ok'. Placeholder {2} is the comment and {1} is the Id.
            sql = String.Format("UPDATE {0} SET Observaciones='{2}'  WHERE Id='{1}'", header, DocumentInfo.Id, Replace(DocumentInfo.Observaciones.Trim(), "'", "''"))
            result = Me.ExecuteNonQuery(sql)
        Catch ex As Exception
            Throw New Exception(String.Format("ValidaNET.Delete: No se pudo agregar comentario. {0}", ex.Message))
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Stores the file through CLS_FileAttach, keyed by IdSec (the document Id) and ProgramSec, and
    ''' replaces any attachment already stored under that key. It returns the document Id on
    ''' success. It returns 0 when Id is not positive, when FileFullName is blank, or when the file
    ''' does not exist.
    ''' </summary>
    Public Function AttachFile(ByVal DigitalDocumentsInfo As EntityObjects.CLS_DigitalDocumentsInfo) As Integer
        Dim result As Integer = Nothing
        Dim AttachInfo As CoreFoundation.eBook.EntityObjects.CLS_FileAttachInfo = New CoreFoundation.eBook.EntityObjects.CLS_FileAttachInfo()
        Dim FileAttachBL As CLS_FileAttach = New CLS_FileAttach()
        Try
            'Id de archivo adjunto existente 
            Dim IdFileAttach As Integer
            ' The same Program value is used both to look up the existing attachment and in the
            ' record that gets saved. Replacement on a later call therefore works only while this
            ' value stays the same.
            Dim Program As String = "20201106"
            Dim IdSec As Integer
            Dim FileFullName As String
            With DigitalDocumentsInfo
                IdSec = .Id
                FileFullName = .FileFullName
                If IdSec > 0 AndAlso Not String.IsNullOrEmpty(FileFullName.Trim) Then
                    Dim FileData As FileInfo = New FileInfo(FileFullName.Trim)
                    If FileData.Exists Then
                        IdFileAttach = 0
                        Dim FileAttachInfories As List(Of CoreFoundation.eBook.EntityObjects.CLS_FileAttachInfo) = New List(Of CoreFoundation.eBook.EntityObjects.CLS_FileAttachInfo)
                        AttachInfo.IdSec = IdSec
                        AttachInfo.ProgramSec = Program
                        ' Only the first match is considered. Any other attachments under the same
                        ' key are left in place.
                        FileAttachInfories = FileAttachBL.SimpleHelpFindBy(AttachInfo)
                        If FileAttachInfories IsNot Nothing AndAlso FileAttachInfories.Count > 0 Then
                            If FileAttachInfories(0).Id > 0 Then
                                IdFileAttach = FileAttachInfories(0).Id
                            End If
                        End If
                        ' OpenOrCreate will not create a file here, because the existence check
                        ' above has already passed.
                        Dim fs As FileStream = New FileStream(FileData.FullName, FileMode.OpenOrCreate, FileAccess.Read)
                        Dim bin() As Byte = New Byte(fs.Length - 1) {}
                        fs.Read(bin, 0, fs.Length)
                        ' Files longer than 3145728 bytes are rejected with ErrorFileDimension.
                        ' The check runs after the read, so the whole file has already been loaded
                        ' by this point.
                        If fs.Length > 3145728 Then
                            Throw New Exception(My.Resources.Errors.ErrorFileDimension)
                        End If
                        AttachInfo.FileName = FileData.Name
                        AttachInfo.FileData = bin
                        ' FileInfo.Extension includes the dot, for example ".pdf", and that string
                        ' is what is stored as ContentType.
                        AttachInfo.ContentType = FileData.Extension
                        AttachInfo.AttachDate = Now()
                        fs.Close()
                        Dim resulta As Integer = 0
                        ' The old attachment is deleted before the new one is saved. A failing
                        ' Save therefore leaves the document with no attachment.
                        If IdFileAttach > 0 Then
                            FileAttachBL.Delete(IdFileAttach)
                            resulta = FileAttachBL.Save(AttachInfo)
                        Else
                            resulta = FileAttachBL.Save(AttachInfo)
                        End If
                        ' Any non-negative Save result counts as success. On success the document
                        ' Id is returned, not the attachment Id.
                        If resulta >= 0 Then
                            result = IdSec
                        End If
                    End If
                End If
            End With
        Catch ex As Exception
            Dim message As String = String.Format("ValidaNET.AttachFile: No se pudo adjuntar el archivo. {0}", ex.Message)
            Console.WriteLine(message)
            Throw New Exception(message)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Joins the documents table with the document catalog twice. CP is an inner join on the owner
    ''' and on DocSec equal to ClavePadre, so when the catalog has no such parent entry the query
    ''' returns no rows at all, and when several catalog rows match, each document appears once per
    ''' match. CF supplies each document's own type description, or 'NN' when there is none. E
    ''' supplies the event count.
    ''' </summary>
    Public Function GetDigitalDocumentsList(ByVal ClavePropietario As String, ByVal NoControl As String, ByVal ClavePadre As String) As DataTable
        Dim result As DataTable
        Try
            Dim Maestra As CLS_MAESTRA = New CLS_MAESTRA With {.ConnectionString = Me.ConnectionString}
            Dim header As String = GetHeaderTableName(DigitalDocumentsEnum.Book.Value)
            Dim Header_Doctos As String = GetHeaderTableName(DocumentsMenu.Book.Value)
            Dim Header_Eventos As String = GetHeaderTableName(DigitalSatEnum.Book.Value)
            Dim sql As String = ""
            sql &= "SELECT "
            sql &= "DD.*, "
            sql &= "ISNULL(CP.DesDocto,'NN') as DesDoctoPadre, "
            sql &= "ISNULL(CF.DesDocto,'NN') as DesDocto, ISNULL(E.NumEventos,0) as NumEventos "
            sql &= "FROM " & header & " DD "
            sql &= "INNER JOIN " & Header_Doctos & " CP ON ( 1=1 AND (CP.ProBanSec=DD.ClavePropietario) AND (CP.DocSec='" & Replace(ClavePadre, "'", "''") & "')) "
            sql &= "LEFT OUTER JOIN " & Header_Doctos & " CF ON ( 1=1 AND (DD.ClaveDocto=CF.DocSec)) "
            ' Event rows are grouped by IdDD before the join, so each document meets at most one
            ' count row. NumEventos falls back to 0 when a document has no events.
            sql &= "LEFT OUTER JOIN (Select IdDD, COUNT(id) as NumEventos FROM " & Header_Eventos & " GROUP BY IdDD) E ON (E.IdDD=DD.Id) "
            sql &= "WHERE ( 1=1 AND (DD.ClavePropietario='" & Replace(ClavePropietario, "'", "''") & "') ) "
            sql &= "AND ( 1= 1 AND (DD.NoControl='" & Replace(NoControl, "'", "''") & "') ) "
            sql &= "AND ( 1= 1 AND (DD.ClavePadre='" & Replace(ClavePadre, "'", "''") & "') ) "
            sql &= "AND (DD.Eliminado=0) "
            sql &= ";"
            result = SqlHelper.ExecuteDatatable(sql, ConnectionString)
        Catch ex As Exception
            Dim mess As String = (String.Format("ValidaNET.GetDigitalDocumentsList: {0}", ex.Message))
            Console.WriteLine(mess)
            Throw New Exception(mess)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Same query as GetDigitalDocumentsList without the event count. The parent-catalog inner join
    ''' gives it the same empty-result behaviour.
    ''' </summary>
    Public Function GetDigitalDocumentListByTypeDoc(ByVal ClavePropietario As String, ByVal NoControl As String, ByVal ClavePadre As String) As DataTable
        Dim result As DataTable
        Try
            Dim Maestra As CLS_MAESTRA = New CLS_MAESTRA With {.ConnectionString = Me.ConnectionString}
            Dim header As String = GetHeaderTableName(DigitalDocumentsEnum.Book.Value)
            Dim Header_Doctos As String = GetHeaderTableName(DocumentsMenu.Book.Value)
            Dim Sql As String = ""
            Sql &= "SELECT "
            Sql &= "DD.*, "
            Sql &= "ISNULL(CP.DesDocto,'NN') as DesDoctoPadre, "
            Sql &= "ISNULL(CF.DesDocto,'NN') as DesDocto "
            Sql &= "FROM " & header & " DD "
            Sql &= "INNER JOIN " & Header_Doctos & " CP ON ( 1=1 AND (CP.ProBanSec=DD.ClavePropietario) AND (CP.DocSec='" & Replace(ClavePadre, "'", "''") & "')) "
            Sql &= "LEFT OUTER JOIN " & Header_Doctos & " CF ON ( 1=1 AND (DD.ClaveDocto=CF.DocSec)) "
            Sql &= "WHERE ( 1=1 AND (DD.ClavePropietario='" & Replace(ClavePropietario, "'", "''") & "') ) "
            Sql &= "AND ( 1=1 AND (DD.NoControl='" & Replace(NoControl, "'", "''") & "') ) "
            Sql &= "AND ( 1= 1 AND (DD.ClavePadre='" & Replace(ClavePadre, "'", "''") & "') ) "
            Sql &= "AND (DD.Eliminado=0) "
            Sql &= ";"
            result = SqlHelper.ExecuteDatatable(Sql, ConnectionString)
        Catch ex As Exception
            Dim mess As String = (String.Format("ValidaNET.GetDigitalDocumentsList: {0}", ex.Message))
            Console.WriteLine(mess)
            Throw New Exception(mess)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Obtiene el binario del archivo especificado por el ID del documento digital
    ''' </summary>
    ''' <returns></returns>
    Public Function GetDocumentFileFromDb(ByVal DocumentInfo As EntityObjects.CLS_DigitalDocumentsInfo) As Byte()
        ' Returns Nothing when no row has this Id or when FileData is null. Soft-deleted rows
        ' still return their data.
        Dim result As Byte() = Nothing
        Try
            Dim Obj As New CLS_MAESTRA With {.ConnectionString = Me.ConnectionString}
            Dim header = Obj.GetHeaderTableName(DigitalDocumentsEnum.Book.Value)
            Dim ColData As String = DigitalDocumentsEnum.Fields.FileData.Value
            Dim sql As String
            sql = String.Format("SELECT {0} FROM {1} WHERE Id='{2}' ORDER BY Id DESC ", ColData, header, DocumentInfo.Id)
            Dim Table As DataTable = Me.ExecuteDatatable(sql)
            If Table.Rows.Count > 0 Then
                If Not IsDBNull(Table.Rows(0)(ColData)) Then
                    ' CType throws if the column holds something other than a byte array. That
                    ' error is rethrown below without a wrapper.
                    Dim bin As Byte() = CType(Table.Rows(0)(ColData), Byte())
                    If bin IsNot Nothing Then
                        Try
                            result = bin
                        Catch ex As Exception
                        End Try
                    End If
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Lists non-deleted documents of one type. Because the catalog join is inner, a document whose
    ''' ClaveDocto has no catalog entry is excluded, so 'NN' appears only when the matched entry's
    ''' DesDocto is null.
    ''' </summary>
    Public Function GetDigitalDocumentListByTypeDoc(ByVal TypeDocument As String) As DataTable
        Dim result As DataTable
        Try
            Dim Maestra As CLS_MAESTRA = New CLS_MAESTRA With {.ConnectionString = Me.ConnectionString}
            Dim header As String = GetHeaderTableName(DigitalDocumentsEnum.Book.Value)
            Dim Header_Doctos As String = GetHeaderTableName(DocumentsMenu.Book.Value)
            Dim DocSec As String = DocumentsMenu.Fields.DocSec.Value
            Dim Sql As String = "SELECT "
            Sql &= "DD.*, "
            Sql &= "ISNULL(CF.DesDocto,'NN') as DesDocto "
            Sql &= "FROM " & header & " DD "
            Sql &= "INNER JOIN " & Header_Doctos & " CF ON ( 1=1 "
            Sql &= "AND (DD.ClaveDocto=CF." & DocSec & ") ) "
            Sql &= "WHERE ( 1=1 AND (DD.ClaveDocto='" & Replace(TypeDocument, "'", "''") & "') ) "
            Sql &= "AND (DD.Eliminado=0) "
            Sql &= ";"
            result = SqlHelper.ExecuteDatatable(Sql, ConnectionString)
        Catch ex As Exception
            Dim mess As String = (String.Format("ValidaNET.GetDigitalDocumentsList: {0}", ex.Message))
            Console.WriteLine(mess)
            Throw New Exception(mess)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Runs the fNumericValueChar script from resources against the system connection string, not
    ''' this instance's connection. Errors are caught and not rethrown, and result is never
    ''' assigned, so the call returns 0 in every path.
    ''' </summary>
    Public Function CreatefGetNumericValueString() As Integer
        Dim result As Integer
        Try
            Dim Field As String
            ' When StoreProcedureExists reports the object named by Value, every occurrence of
            ' that name in the script is replaced with fvValue. Otherwise the name is replaced
            ' with itself, so the script runs unchanged.
            If SqlHelper.StoreProcedureExists(fNumericValueString.Value) Then
                Field = fNumericValueString.fvValue
            Else
                Field = fNumericValueString.Value
            End If
            Dim Sql As String = My.Resources.SqlScripts.fNumericValueChar.Replace(fNumericValueString.Value, Field)
            SqlHelper.ExecuteNonQuery(Sql, CONFIG.SystemConnectionString)
        Catch ex As Exception
        End Try
        Return result
    End Function

End Class
End Namespace
