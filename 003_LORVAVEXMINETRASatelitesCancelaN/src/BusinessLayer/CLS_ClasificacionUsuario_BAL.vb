Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.CancelaNET.EntityObjects
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess

Namespace BusinessLayer
    ''' <summary>
    ''' Libro de clasificaciones de usuarios: encabezado (Clave, Nombre, Clasificacion) y detalle con los usuarios
    ''' (tabla de encabezados más "Detalle", columna Usuario).
    ''' </summary>
    Partial Public Class CLS_ClasificacionUsuario_BAL
        ''' <summary>
        ''' This name ties together the book structure, the table lookup in Tabla and the header
        ''' lookup in GetUserClassifications, so all of them follow a change to it.
        ''' </summary>
        Public Const BookName As String = "ClasificacionUsuario"

        Public Function GetBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            ' Each field is written as name:type:length. Only Usuario carries the extra D, and
            ' Usuario is the column the other methods read from and write to the Detalle table.
            Return CLS_BookStructure.Create(AssemblyName, BookName, "Clasificación de usuarios", "Clave:CAMPO:50", "Nombre:CAMPO:100", "Clasificacion:CAMPO:100", "Usuario:CAMPO:50:D")
        End Function

        ''' <summary>
        ''' Clasificaciones para elegir una: columnas Id_ y Nombre_.
        ''' </summary>
        Public Function GetSimpleHelpTable() As DataTable
            Try
                ' The Id_ and Nombre_ aliases are the column names this help table exposes, and
                ' the rows are sorted by name.
                Return SqlHelper.ExecuteDatatable(String.Format("SELECT Id AS Id_, Nombre AS Nombre_ FROM {0} ORDER BY Nombre", Tabla), [GLOBAL].CONFIG.SystemConnectionString)
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_ClasificacionUsuario_BAL.GetSimpleHelpTable: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' Clasificación con sus usuarios; Nothing cuando no existe.
        ''' </summary>
        Public Function GetEntityObject(ByVal Id As Integer) As CLS_ClasificacionUsuario_Info
            Try
                Dim cs As String = [GLOBAL].CONFIG.SystemConnectionString
                ' Tabla queries the table name on every access, so this method resolves it twice:
                ' once here and once for the detail query.
                Dim dt As DataTable = SqlHelper.ExecuteDatatable(String.Format("SELECT Id, Clave, Nombre, Clasificacion FROM {0} WHERE Id = @p0", Tabla), cs, Id)
                ' An unknown Id returns Nothing instead of throwing. GetUserClassifications relies
                ' on this to skip missing headers.
                If dt.Rows.Count = 0 Then Return Nothing
                Dim r As DataRow = dt.Rows(0)
                ' Texto turns NULL text columns into empty strings, so the returned object never
                ' holds DBNull.
                Dim Info As New CLS_ClasificacionUsuario_Info With {.Id = CInt(r("Id")), .Clave = Texto(r("Clave")), .Nombre = Texto(r("Nombre")), .Clasificacion = Texto(r("Clasificacion"))}
                ' Ordering by detail Id returns the users in insertion order, which is the order
                ' Save wrote them from Info.Usuarios.
                For Each u As DataRow In SqlHelper.ExecuteDatatable(String.Format("SELECT Usuario FROM {0}Detalle WHERE IdEncabezado = @p0 ORDER BY Id", Tabla), cs, Id).Rows
                    Info.Usuarios.Add(New CLS_ClasificacionUsuario_Info.DetailsInfo With {.Usuario_ = Texto(u("Usuario"))})
                Next
                Return Info
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_ClasificacionUsuario_BAL.GetEntityObject: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' Guarda la clasificación (alta cuando no tiene Id) y deja como sus usuarios exactamente los de Info.Usuarios.
        ''' Regresa su Id.
        ''' </summary>
        Public Function Save(ByVal Info As CLS_ClasificacionUsuario_Info) As Integer
            Try
                Dim cs As String = [GLOBAL].CONFIG.SystemConnectionString
                ' Any Id above zero is treated as an existing row. An Id with no matching header
                ' updates nothing, but its detail rows below are still rewritten under that Id.
                If Info.Id > 0 Then
                    SqlHelper.ExecuteNonQuery(String.Format("UPDATE {0} SET Clave = @p0, Nombre = @p1, Clasificacion = @p2 WHERE Id = @p3", Tabla), cs, Info.Clave, Info.Nombre, Info.Clasificacion, Info.Id)
                Else
                    ' The insert and LAST_INSERT_ID() run in the same command, so they return the
                    ' key of this insert. Writing it back into Info.Id gives the caller's object
                    ' its new Id and feeds it to the detail statements.
                    Info.Id = CInt(SqlHelper.ExecuteScalar(String.Format("INSERT INTO {0} (Clave, Nombre, Clasificacion) VALUES (@p0, @p1, @p2); SELECT LAST_INSERT_ID();", Tabla), cs, Info.Clave, Info.Nombre, Info.Clasificacion))
                End If
                ' The detail is replaced outright: every row is deleted and then each listed user
                ' is inserted. A user dropped from the list therefore disappears, and a user
                ' listed twice is stored twice.
                SqlHelper.ExecuteNonQuery(String.Format("DELETE FROM {0}Detalle WHERE IdEncabezado = @p0", Tabla), cs, Info.Id)
                ' A Nothing Usuarios list counts as empty, so saving then leaves the
                ' classification with no users.
                For Each u As CLS_ClasificacionUsuario_Info.DetailsInfo In If(Info.Usuarios, New List(Of CLS_ClasificacionUsuario_Info.DetailsInfo))
                    SqlHelper.ExecuteNonQuery(String.Format("INSERT INTO {0}Detalle (IdEncabezado, Usuario) VALUES (@p0, @p1)", Tabla), cs, Info.Id, u.Usuario_)
                Next
                Return Info.Id
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_ClasificacionUsuario_BAL.Save: {0}", ex.Message))
            End Try
        End Function

        Private ReadOnly Property Tabla As String
            Get
                ' The table name is not cached, so each read runs another lookup against the
                ' system connection.
                Return CLS_BookStructure.GetTableName(BookName, [GLOBAL].CONFIG.SystemConnectionString)
            End Get
        End Property

        Private Shared Function Texto(ByVal Valor As Object) As String
            ' DBNull becomes an empty string, and any other value is converted with CStr.
            Return If(IsDBNull(Valor), String.Empty, CStr(Valor))
        End Function
    End Class
End Namespace
