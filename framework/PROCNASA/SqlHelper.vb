Imports MySqlConnector

Namespace LORVAVEX.PROCNASA.DataAccess
    ''' <summary>
    ''' Acceso a las bases de datos del sistema. El servidor SQL es MariaDB en modo MSSQL.
    ''' </summary>
    Partial Public NotInheritable Class SqlHelper

#Region "Conexión"
        ''' <summary>
        ''' Conexiones y transacciones de la instalación en curso. Mientras está asignada, cada llamada se
        ''' ejecuta en ellas (ver CLS_CHKConnections); CloseWithCommit y CloseWithRollBack la regresan a Nothing.
        ''' </summary>
        Public Shared Property CHKConnections As Clases.CLS_CHKConnections

        ''' <summary>
        ''' Arma la cadena de conexión a una base de datos.
        ''' </summary>
        Public Shared Function BuildSQLConnectionString(ByVal Server As String, ByVal User As String, ByVal Password As String, ByVal Database As String) As String
            Dim csb As New MySqlConnectionStringBuilder With {.Server = Server, .UserID = User, .Password = Password, .Database = Database}
            Return csb.ConnectionString
        End Function

        ''' <summary>
        ''' Indica si la base de datos de la cadena de conexión responde.
        ''' </summary>
        Public Shared Function VerifyDatabaseConnection(ByVal ConnectionString As String) As Boolean
            Try
                Using cn As MySqlConnection = AbrirConexion(ConnectionString)
                    Return cn.State = ConnectionState.Open
                End Using
            Catch ex As Exception
                Return False
            End Try
        End Function

        Friend Shared Function AbrirConexion(ByVal ConnectionString As String) As MySqlConnection
            Dim csb As New MySqlConnectionStringBuilder(ConnectionString)
            If csb.ConnectionTimeout > 5 Then csb.ConnectionTimeout = 5
            Dim cn As New MySqlConnection(csb.ConnectionString)
            cn.Open()
            Using cmd As New MySqlCommand("SET SESSION sql_mode = 'MSSQL'", cn)
                cmd.ExecuteNonQuery()
            End Using
            Return cn
        End Function

        Friend Shared Function CrearComando(ByVal Sql As String, ByVal cn As MySqlConnection, ByVal Parametros() As Object) As MySqlCommand
            Dim cmd As New MySqlCommand(Sql, cn)
            If Parametros IsNot Nothing Then
                For i As Integer = 0 To Parametros.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, If(Parametros(i), DBNull.Value))
                Next
            End If
            Return cmd
        End Function

        ''' <summary>
        ''' Ejecuta la acción con el comando armado: en las conexiones de CHKConnections cuando está asignada,
        ''' si no en una conexión propia.
        ''' </summary>
        Private Shared Function Ejecutar(Of T)(ByVal Sql As String, ByVal ConnectionString As String, ByVal Parametros() As Object, ByVal Accion As Func(Of MySqlCommand, T)) As T
            Sql = TSql.Rewrite(Sql, Function(c) Cumple(c, ConnectionString))
            If CHKConnections IsNot Nothing Then Return CHKConnections.Ejecutar(Sql, ConnectionString, Parametros, Accion)
            Using cn As MySqlConnection = AbrirConexion(ConnectionString)
                Using cmd As MySqlCommand = CrearComando(Sql, cn, Parametros)
                    Return Accion(cmd)
                End Using
            End Using
        End Function
#End Region

#Region "Ejecución"
        ''' <summary>
        ''' Ejecuta una consulta y regresa sus filas. Los valores van como @p0, @p1, ...
        ''' </summary>
        Public Shared Function ExecuteDatatable(ByVal Sql As String, ByVal ConnectionString As String, ByVal ParamArray Parametros() As Object) As DataTable
            Return Ejecutar(Sql, ConnectionString, Parametros,
                            Function(cmd)
                                Dim dt As New DataTable
                                Using rd As MySqlDataReader = cmd.ExecuteReader()
                                    dt.Load(rd)
                                End Using
                                Return dt
                            End Function)
        End Function

        ''' <summary>
        ''' Ejecuta una instrucción y regresa las filas afectadas.
        ''' </summary>
        Public Shared Function ExecuteNonQuery(ByVal Sql As String, ByVal ConnectionString As String, ByVal ParamArray Parametros() As Object) As Integer
            Return Ejecutar(Sql, ConnectionString, Parametros, Function(cmd) cmd.ExecuteNonQuery())
        End Function

        ''' <summary>
        ''' Ejecuta una consulta y regresa el primer valor; Nothing cuando no hay filas.
        ''' </summary>
        Public Shared Function ExecuteScalar(ByVal Sql As String, ByVal ConnectionString As String, ByVal ParamArray Parametros() As Object) As Object
            Return Ejecutar(Sql, ConnectionString, Parametros, Function(cmd) cmd.ExecuteScalar())
        End Function
#End Region

    End Class
End Namespace
