Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer

Namespace LORVAVEX.MINETRA.CoreFoundation
    ''' <summary>
    ''' Base de las clases de acceso a datos: la conexión (la del sistema si no se asigna otra) y la ejecución
    ''' de instrucciones y altas o cambios en libros sobre ella.
    ''' </summary>
    Public Class CLS_BaseDataObject
        Private _ConnectionString As String

        Public Property ConnectionString As String
            Get
                Return If(_ConnectionString, [GLOBAL].CONFIG.SystemConnectionString)
            End Get
            Set(value As String)
                _ConnectionString = value
            End Set
        End Property

        Public Function ExecuteNonQuery(ByVal Sql As String) As Integer
            Return SqlHelper.ExecuteNonQuery(Sql, ConnectionString)
        End Function

        ''' <summary>Ejecuta la instrucción con los parámetros @Nombre que dan Nombres y Valores.</summary>
        Public Function ExecuteNonQuery(ByVal Sql As String, ByVal Nombres() As String, ByVal Valores() As Object) As Integer
            Return SqlHelper.ExecuteNonQuery(Sql, ConnectionString, Nombres, Valores)
        End Function

        Public Function ExecuteDatatable(ByVal Sql As String) As DataTable
            Return SqlHelper.ExecuteDatatable(Sql, ConnectionString)
        End Function

        Public Function InsertinBook(ByVal BookName As String, ByVal Campos As List(Of CLS_FieldValues), ByVal Detalle As Object, ByVal ConnectionString As String) As Integer
            Return Common.DataLayer.Functions.InsertinBook(BookName, Campos, Detalle, ConnectionString)
        End Function

        Public Function UpdateinBook(ByVal BookName As String, ByVal Campos As List(Of CLS_FieldValues), ByVal Detalle As Object, ByVal Id As Integer, ByVal ConnectionString As String) As Integer
            Return Common.DataLayer.Functions.UpdateinBook(BookName, Campos, Detalle, Id, ConnectionString)
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
    Partial Public NotInheritable Class Functions
        ''' <summary>Inserta un registro en el libro de la base del sistema y regresa su Id.</summary>
        Public Shared Function InsertinBook(ByVal BookName As String, ByVal Campos As List(Of CLS_FieldValues), ByVal Detalle As Object) As Integer
            Return InsertinBook(BookName, Campos, Detalle, [GLOBAL].CONFIG.SystemConnectionString)
        End Function
    End Class
End Namespace
