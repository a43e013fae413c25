Imports MySqlConnector

Namespace LORVAVEX.PROCNASA.DataAccess
    ''' <summary>
    ''' Lo que las capas de datos de ValidaNET piden a SqlHelper: el nombre de la tabla de un libro, el escape de
    ''' un texto para una literal SQL, la existencia de una rutina y la ejecución con parámetros por nombre.
    ''' </summary>
    Partial Public NotInheritable Class SqlHelper

        ''' <summary>Tabla de encabezados del libro en la base del sistema; vacío cuando no está registrado.</summary>
        Public Shared Function GetHeaderTableName(ByVal BookName As String) As String
            Return New MINETRA.CoreFoundation.eBOOK.DataLayer.CLS_MAESTRA With {.ConnectionString = [GLOBAL].CONFIG.SystemConnectionString}.GetHeaderTableName(BookName)
        End Function

        ''' <summary>Duplica las comillas simples para poner el texto dentro de una literal SQL.</summary>
        Public Shared Function sqlEscape(ByVal Texto As String) As String
            Return If(Texto, String.Empty).Replace("'", "''")
        End Function

        ''' <summary>Indica si existe en la base del sistema el procedimiento o la función con ese nombre.</summary>
        Public Shared Function StoreProcedureExists(ByVal Nombre As String) As Boolean
            Return CInt(ExecuteScalar("SELECT COUNT(*) FROM information_schema.ROUTINES WHERE ROUTINE_SCHEMA = DATABASE() AND ROUTINE_NAME = @p0",
                                      [GLOBAL].CONFIG.SystemConnectionString, Nombre)) > 0
        End Function

        ''' <summary>
        ''' Indica si se cumple la condición de un IF de T-SQL (ver TSql). Se pregunta en una conexión propia, fuera
        ''' de la transacción de una instalación, para no retener la estructura de las tablas que consulta.
        ''' </summary>
        Friend Shared Function Cumple(ByVal Condicion As String, ByVal ConnectionString As String) As Boolean
            Using cn As MySqlConnection = AbrirConexion(ConnectionString)
                Using cmd As MySqlCommand = CrearComando(String.Format("SELECT CASE WHEN {0} THEN 1 ELSE 0 END", Condicion), cn, Nothing)
                    Return CInt(cmd.ExecuteScalar()) = 1
                End Using
            End Using
        End Function

        ''' <summary>
        ''' Ejecuta una instrucción cuyos parámetros van por nombre (@Nombre); regresa las filas afectadas.
        ''' </summary>
        Public Shared Function ExecuteNonQuery(ByVal Sql As String, ByVal ConnectionString As String, ByVal Nombres() As String, ByVal Valores() As Object) As Integer
            Using cn As MySqlConnection = AbrirConexion(ConnectionString)
                Using cmd As MySqlCommand = CrearComando(Sql, cn, Nothing)
                    For i As Integer = 0 To Nombres.Length - 1
                        cmd.Parameters.AddWithValue("@" & Nombres(i).TrimStart("@"c), If(Valores(i), DBNull.Value))
                    Next
                    Return cmd.ExecuteNonQuery()
                End Using
            End Using
        End Function
    End Class
End Namespace
