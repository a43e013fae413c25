' Reads and inserts notes attached to a digital document, both through the book named by BookName.
' GetDocumentNotesTable asks CLS_MAESTRA for that book's header table and runs a SELECT filtered
' by owner key and document Id. AddNote builds a field list and hands the insert to
' Functions.InsertinBook. Both methods map ClavePropietario to NUM_EMPRESA and Id to
' Id_Digital_Doc, so notes added for a document are read back by that same pair.
Imports LORVAVEX.MINETRA.CoreFoundation
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.EntityObjects
Imports LORVAVEX.PROCNASA.DataAccess

Namespace DataLayer

    Public Class CLS_DigitalNotesDAL
        Inherits CLS_BaseDataObject

#Region "Constants"

        Public Const BookName As String = "Digital_Notes"

#End Region

#Region "Public Methods"

        Public Function GetDocumentNotesTable(DigitalDocumentInfo As CLS_DigitalDocumentsInfo) As DataTable
            Try

                Dim _Maestra As New CLS_MAESTRA() With {.ConnectionString = Me.ConnectionString}
                Dim tableName As String = _Maestra.GetHeaderTableName(BookName)
                ' A Nothing owner key becomes empty, and single quotes are doubled so the value
                ' stays inside its SQL literal; for example, O'Neil becomes O''Neil.
                Dim ownerKey As String = If(DigitalDocumentInfo.ClavePropietario, String.Empty).Replace("'", "''")
                ' Id is an Integer and goes in unquoted, so owner "01" with Id 5 gives
                ' NUM_EMPRESA='01' AND Id_Digital_Doc=5.
                Dim condition As String = String.Format("NUM_EMPRESA='{0}' AND Id_Digital_Doc={1}", ownerKey, DigitalDocumentInfo.Id)

                ' An empty or Nothing table name means no header table was found for the book, so
                ' the query is not attempted and an exception is raised instead.
                If Not String.IsNullOrEmpty(tableName) Then
                    Dim sqlSentence As String = String.Format("SELECT * FROM {0} WHERE {1}", tableName, condition)

                    Return SqlHelper.ExecuteDatatable(sqlSentence, Me.ConnectionString)
                Else
                    Throw New Exception(String.Format("No se encontró la tabla {0}", BookName))
                End If


            Catch ex As Exception
                Throw New Exception(String.Format("{0}", ex.Message))
            End Try
        End Function

        Public Function AddNote(DigitalDocumentInfo As CLS_DigitalDocumentsInfo) As Integer
            Dim fieldsValues As New List(Of CLS_FieldValues)

            Try
                If Not DigitalDocumentInfo Is Nothing Then
                    With DigitalDocumentInfo
                        'Llave de la tabla encabezado
                        fieldsValues.Add(New CLS_FieldValues("NUM_EMPRESA", .ClavePropietario, ModEnums.FieldType.Key))

                        'Otros campos de la tabla
                        fieldsValues.Add(New CLS_FieldValues("NoControl", .NoControl, ModEnums.FieldType.Char))
                        fieldsValues.Add(New CLS_FieldValues("Id_Digital_Doc", CStr(.Id), ModEnums.FieldType.Number))
                        fieldsValues.Add(New CLS_FieldValues("Observaciones", .Observaciones, ModEnums.FieldType.Char))
                    End With

                    Return Functions.InsertinBook(BookName, fieldsValues, Nothing)
                Else
                    Throw New Exception("No fue posible obtener la información del doucmento digital")
                End If


            Catch ex As Exception
                Throw New Exception(String.Format("{0}", ex.Message))
            End Try
        End Function

#End Region

    End Class

End Namespace
