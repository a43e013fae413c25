Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports MySqlConnector
Imports LORVAVEX.PROCNASA.DataAccess

Namespace LORVAVEX.PROCNASA.Clases
    ''' <summary>
    ''' Conexiones y transacciones de un instalador (CHK). Mientras SqlHelper.CHKConnections apunta a este objeto,
    ''' cada llamada de SqlHelper a una base corre en la transacción de esa base (abierta la primera vez que se usa).
    ''' MariaDB confirma al momento los cambios de estructura (CREATE, ALTER, DROP) y con ellos lo pendiente de la
    ''' transacción; por eso van por una segunda conexión y se anota la instrucción que los deshace.
    ''' CloseWithRollBack deshace la transacción y después, en orden inverso, la estructura.
    ''' </summary>
    Public Class CLS_CHKConnections

        Private Class CLS_Base
            Public Cadena As String
            Public Conexion As MySqlConnection
            Public Transaccion As MySqlTransaction
            Public ConexionEstructura As MySqlConnection
        End Class

        Private ReadOnly Bases As New Dictionary(Of String, CLS_Base)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly Reversos As New List(Of KeyValuePair(Of CLS_Base, String))
        Private Shared ReadOnly EsEstructura As New Regex("^\s*(CREATE|ALTER|DROP|RENAME|TRUNCATE)\b", RegexOptions.IgnoreCase)
        Private Shared ReadOnly CreaObjeto As New Regex("^\s*CREATE\s+(?<tipo>TABLE|VIEW|PROCEDURE|FUNCTION)\s+(?<si>IF\s+NOT\s+EXISTS\s+)?(?<nombre>[\w\[\]`]+)", RegexOptions.IgnoreCase)
        Private Shared ReadOnly CambiaColumna As New Regex("^\s*ALTER\s+TABLE\s+(?<tabla>[\w\[\]`]+)\s+(?<accion>ADD|MODIFY)\s+(COLUMN\s+)?(?<columna>[\w\[\]`]+)", RegexOptions.IgnoreCase)

#Region "Propiedades"
        ''' <summary>Transacción en la base del sistema; Nothing mientras no esté abierta.</summary>
        Public ReadOnly Property SystemTransaction As DbTransaction
            Get
                Return TransaccionDe(If([GLOBAL].CONFIG Is Nothing, Nothing, [GLOBAL].CONFIG.SystemConnectionString))
            End Get
        End Property

        ''' <summary>Transacción en la base Estuder; Nothing mientras no esté abierta.</summary>
        Public ReadOnly Property EstuderTransaction As DbTransaction
            Get
                Return TransaccionDe(If([GLOBAL].CONFIG Is Nothing, Nothing, [GLOBAL].CONFIG.EstuderConnectionString))
            End Get
        End Property
#End Region

#Region "Apertura y cierre"
        ''' <summary>
        ''' Abre las transacciones de las bases del sistema y Estuder que la configuración nombra. Sin
        ''' configuración no abre ninguna.
        ''' </summary>
        Public Sub StartConnectionsAndTransactions()
            Try
                If [GLOBAL].CONFIG Is Nothing Then Return
                For Each Cadena As String In {[GLOBAL].CONFIG.SystemConnectionString, [GLOBAL].CONFIG.EstuderConnectionString}
                    If Not String.IsNullOrEmpty(Cadena) Then Base(Cadena)
                Next
            Catch ex As Exception
                Cerrar()
                Throw New Exception(String.Format("CLS_CHKConnections.StartConnectionsAndTransactions: {0}", ex.Message))
            End Try
        End Sub

        ''' <summary>
        ''' Confirma las transacciones y cierra las conexiones.
        ''' </summary>
        Public Sub CloseWithCommit()
            Try
                For Each b As CLS_Base In Bases.Values
                    b.Transaccion.Commit()
                Next
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_CHKConnections.CloseWithCommit: {0}", ex.Message))
            Finally
                Cerrar()
            End Try
        End Sub

        ''' <summary>
        ''' Deshace las transacciones y luego los cambios de estructura, del último al primero. Lo que no se
        ''' puede deshacer se informa en la consola y no detiene lo demás.
        ''' </summary>
        Public Sub CloseWithRollBack()
            Try
                For Each b As CLS_Base In Bases.Values
                    Try
                        b.Transaccion.Rollback()
                    Catch ex As Exception
                        Console.WriteLine("CLS_CHKConnections.CloseWithRollBack: {0}", ex.Message)
                    End Try
                Next
                For i As Integer = Reversos.Count - 1 To 0 Step -1
                    Try
                        Using cmd As MySqlCommand = SqlHelper.CrearComando(Reversos(i).Value, Estructura(Reversos(i).Key), Nothing)
                            cmd.ExecuteNonQuery()
                        End Using
                    Catch ex As Exception
                        Console.WriteLine("CLS_CHKConnections.CloseWithRollBack: {0}: {1}", Reversos(i).Value, ex.Message)
                    End Try
                Next
            Finally
                Cerrar()
            End Try
        End Sub

        Private Sub Cerrar()
            For Each b As CLS_Base In Bases.Values
                b.Conexion.Dispose()
                If b.ConexionEstructura IsNot Nothing Then b.ConexionEstructura.Dispose()
            Next
            Bases.Clear()
            Reversos.Clear()
            If SqlHelper.CHKConnections Is Me Then SqlHelper.CHKConnections = Nothing
        End Sub
#End Region

#Region "Ejecución"
        ''' <summary>
        ''' Ejecuta la acción de SqlHelper en la base de la cadena de conexión: los cambios de estructura en la
        ''' conexión aparte, anotando su reverso; lo demás en la transacción.
        ''' </summary>
        Friend Function Ejecutar(Of T)(ByVal Sql As String, ByVal ConnectionString As String, ByVal Parametros() As Object, ByVal Accion As Func(Of MySqlCommand, T)) As T
            Dim b As CLS_Base = Base(ConnectionString)
            If Not EsEstructura.IsMatch(Sql) Then
                Using cmd As MySqlCommand = SqlHelper.CrearComando(Sql, b.Conexion, Parametros)
                    cmd.Transaction = b.Transaccion
                    Return Accion(cmd)
                End Using
            End If
            Dim Reverso As String = ReversoDe(b, Sql)
            Using cmd As MySqlCommand = SqlHelper.CrearComando(Sql, Estructura(b), Parametros)
                Dim Resultado As T = Accion(cmd)
                If Reverso IsNot Nothing Then Reversos.Add(New KeyValuePair(Of CLS_Base, String)(b, Reverso))
                Return Resultado
            End Using
        End Function

        ''' <summary>
        ''' Instrucción que deshace un CREATE de tabla, vista o rutina, o un ALTER TABLE ... ADD/MODIFY de una
        ''' columna; Nothing cuando no hay nada que deshacer (el objeto ya existía) o la forma no se conoce.
        ''' </summary>
        Private Function ReversoDe(ByVal b As CLS_Base, ByVal Sql As String) As String
            Dim m As Match = CreaObjeto.Match(Sql)
            If m.Success Then
                Dim Tipo As String = m.Groups("tipo").Value.ToUpper
                Dim Nombre As String = m.Groups("nombre").Value.Trim("["c, "]"c, "`"c)
                If m.Groups("si").Success Then
                    Dim Consulta As String = If(Tipo = "PROCEDURE" OrElse Tipo = "FUNCTION",
                        "SELECT COUNT(*) FROM information_schema.ROUTINES WHERE ROUTINE_SCHEMA = DATABASE() AND ROUTINE_NAME = @p0",
                        "SELECT COUNT(*) FROM information_schema.TABLES WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = @p0")
                    If CInt(Consultar(b, Consulta, Nombre)) > 0 Then Return Nothing
                End If
                Return String.Format("DROP {0} {1}", Tipo, Nombre)
            End If
            m = CambiaColumna.Match(Sql)
            If Not m.Success Then Return Nothing
            Dim Tabla As String = m.Groups("tabla").Value.Trim("["c, "]"c, "`"c)
            Dim Columna As String = m.Groups("columna").Value.Trim("["c, "]"c, "`"c)
            If m.Groups("accion").Value.ToUpper = "ADD" Then Return String.Format("ALTER TABLE {0} DROP COLUMN {1}", Tabla, Columna)
            Dim Definicion As Object = Consultar(b, "SELECT CONCAT(COLUMN_TYPE, CASE IS_NULLABLE WHEN 'YES' THEN ' NULL' ELSE ' NOT NULL' END) FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = @p0 AND COLUMN_NAME = @p1", Tabla, Columna)
            If Definicion Is Nothing OrElse IsDBNull(Definicion) Then Return Nothing
            Return String.Format("ALTER TABLE {0} MODIFY {1} {2}", Tabla, Columna, Definicion)
        End Function

        Private Function Consultar(ByVal b As CLS_Base, ByVal Sql As String, ByVal ParamArray Parametros() As Object) As Object
            Using cmd As MySqlCommand = SqlHelper.CrearComando(Sql, b.Conexion, Parametros)
                cmd.Transaction = b.Transaccion
                Return cmd.ExecuteScalar()
            End Using
        End Function

        ''' <summary>
        ''' Conexión y transacción de la base de la cadena de conexión; las abre la primera vez.
        ''' </summary>
        Private Function Base(ByVal ConnectionString As String) As CLS_Base
            Dim Clave As String = ClaveDe(ConnectionString)
            Dim b As CLS_Base = Nothing
            If Bases.TryGetValue(Clave, b) Then Return b
            b = New CLS_Base With {.Cadena = ConnectionString, .Conexion = SqlHelper.AbrirConexion(ConnectionString)}
            b.Transaccion = b.Conexion.BeginTransaction(IsolationLevel.ReadCommitted)
            Bases.Add(Clave, b)
            Return b
        End Function

        ''' <summary>
        ''' Conexión sin transacción para los cambios de estructura. Espera poco un bloqueo: si la transacción
        ''' ya usó la tabla que se quiere cambiar, falla en lugar de esperarse a sí misma.
        ''' </summary>
        Private Function Estructura(ByVal b As CLS_Base) As MySqlConnection
            If b.ConexionEstructura Is Nothing Then
                b.ConexionEstructura = SqlHelper.AbrirConexion(b.Cadena)
                Using cmd As New MySqlCommand("SET SESSION lock_wait_timeout = 10", b.ConexionEstructura)
                    cmd.ExecuteNonQuery()
                End Using
            End If
            Return b.ConexionEstructura
        End Function

        Private Function TransaccionDe(ByVal ConnectionString As String) As DbTransaction
            Dim b As CLS_Base = Nothing
            If String.IsNullOrEmpty(ConnectionString) OrElse Not Bases.TryGetValue(ClaveDe(ConnectionString), b) Then Return Nothing
            Return b.Transaccion
        End Function

        Private Shared Function ClaveDe(ByVal ConnectionString As String) As String
            Dim csb As New MySqlConnectionStringBuilder(ConnectionString)
            Return String.Format("{0}:{1}/{2}", csb.Server, csb.Port, csb.Database)
        End Function
#End Region

    End Class
End Namespace
