Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess

Namespace LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
    ''' <summary>Archivo anexo a un registro de un programa (ProgramSec, IdSec).</summary>
    Public Class CLS_FileAttachInfo
        ''' <summary>
        ''' Filled by the database on insert; Save writes the new value back here, and GetFileData
        ''' and Delete look anexos up by it.
        ''' </summary>
        Public Property Id As Integer
        Public Property ProgramSec As String
        Public Property IdSec As Integer
        Public Property FileName As String
        ''' <summary>
        ''' SimpleHelpFindBy leaves this Nothing because its SELECT omits FileData; the bytes come
        ''' separately from GetFileData(Id).
        ''' </summary>
        Public Property FileData As Byte()
        Public Property ContentType As String
        ''' <summary>
        ''' Date.MinValue when the stored AttachDate is NULL.
        ''' </summary>
        Public Property AttachDate As Date
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer
    ''' <summary>
    ''' Almacén de archivos anexos (libro FileAttach): cada archivo con el programa y el registro al que pertenece.
    ''' </summary>
    Public Class CLS_FileAttach
        Public Const BookName As String = "FileAttach"

        ''' <summary>
        ''' Resolves the physical table behind the FileAttach book on every call, always against the
        ''' system connection, and every query here is built on it.
        ''' </summary>
        Private Shared Function Tabla() As String
            Return CLS_BookStructure.GetTableName(BookName, [GLOBAL].CONFIG.SystemConnectionString)
        End Function

        ''' <summary>Anexos del programa y registro de Filtro (sin el contenido); lista vacía cuando no hay.</summary>
        Public Function SimpleHelpFindBy(ByVal Filtro As eBook.EntityObjects.CLS_FileAttachInfo) As List(Of eBook.EntityObjects.CLS_FileAttachInfo)
            Try
                ' Filtro's ProgramSec and IdSec bind to @p0 and @p1 in argument order; the content
                ' column is left out, so listing never loads file bytes.
                Dim dt As DataTable = SqlHelper.ExecuteDatatable(String.Format("SELECT Id, ProgramSec, IdSec, FileName, ContentType, AttachDate FROM {0} WHERE ProgramSec = @p0 AND IdSec = @p1 ORDER BY Id", Tabla()),
                                                                 [GLOBAL].CONFIG.SystemConnectionString, Filtro.ProgramSec, Filtro.IdSec)
                Return dt.Rows.Cast(Of DataRow).Select(Function(r) New eBook.EntityObjects.CLS_FileAttachInfo With {.Id = CInt(r("Id")), .ProgramSec = CStr(r("ProgramSec")),
                    .IdSec = CInt(r("IdSec")), .FileName = Convert.ToString(r("FileName")), .ContentType = Convert.ToString(r("ContentType")),
                    .AttachDate = If(IsDBNull(r("AttachDate")), Date.MinValue, CDate(r("AttachDate")))}).ToList
            Catch ex As Exception
                ' Only the message survives, prefixed with the method name; the original exception
                ' type is replaced by a plain Exception.
                Throw New Exception(String.Format("CLS_FileAttach.SimpleHelpFindBy: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>Contenido del anexo Id; Nothing cuando no está.</summary>
        Public Function GetFileData(ByVal Id As Integer) As Byte()
            Dim Dato As Object = SqlHelper.ExecuteScalar(String.Format("SELECT FileData FROM {0} WHERE Id = @p0", Tabla()), [GLOBAL].CONFIG.SystemConnectionString, Id)
            ' A result of Nothing and one of DBNull both yield Nothing, so callers check only one
            ' case.
            Return If(Dato Is Nothing OrElse IsDBNull(Dato), Nothing, CType(Dato, Byte()))
        End Function

        Public Function Delete(ByVal Id As Integer) As Integer
            ' Removes by Id alone, whatever ProgramSec or IdSec the anexo belongs to.
            Return SqlHelper.ExecuteNonQuery(String.Format("DELETE FROM {0} WHERE Id = @p0", Tabla()), [GLOBAL].CONFIG.SystemConnectionString, Id)
        End Function

        ''' <summary>Guarda el anexo y regresa su Id.</summary>
        Public Function Save(ByVal Info As eBook.EntityObjects.CLS_FileAttachInfo) As Integer
            Try
                ' The insert and SELECT LAST_INSERT_ID() go in one batch on the same connection,
                ' so the id read back is the one this insert generated; @p0 to @p5 bind to the six
                ' arguments in order.
                Info.Id = CInt(SqlHelper.ExecuteScalar(String.Format("INSERT INTO {0} (ProgramSec, IdSec, FileName, FileData, ContentType, AttachDate) VALUES (@p0, @p1, @p2, @p3, @p4, @p5); SELECT LAST_INSERT_ID();", Tabla()),
                                                       [GLOBAL].CONFIG.SystemConnectionString, Info.ProgramSec, Info.IdSec, Info.FileName, Info.FileData, Info.ContentType, Info.AttachDate))
                Return Info.Id
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_FileAttach.Save: {0}", ex.Message))
            End Try
        End Function
    End Class
End Namespace
