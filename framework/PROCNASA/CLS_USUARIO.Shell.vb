Imports LORVAVEX.PROCNASA.DataAccess

Namespace LORVAVEX.PROCNASA.Classes
    ''' <summary>
    ''' Usuarios del sistema: tabla cat_usuarios de Estuder (db/40_usuarios.sql).
    ''' </summary>
    Partial Public Class CLS_USUARIO
#Region "Propiedades"
        Public Property ID As Integer
        Public Property Password As String = String.Empty
        Public Property Nombre As String = String.Empty
        ''' <summary>Iniciales: la clave con la que el usuario aparece en clasificaciones y archivos.</summary>
        Public Property Iniciales As String = String.Empty
#End Region

#Region "Consultas"
        ''' <summary>
        ''' Indica si existe el usuario con esa clave y esa contraseña.
        ''' </summary>
        Public Shared Function ExistUsuario_(ByVal Login As String, ByVal Password As String) As Boolean
            Try
                Return CInt(SqlHelper.ExecuteScalar("SELECT COUNT(*) FROM cat_usuarios WHERE usu_USULogin = @p0 AND usu_USUPassword = @p1",
                                                    [GLOBAL].CONFIG.EstuderConnectionString, Login, Password)) > 0
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_USUARIO.ExistUsuario_: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' Regresa el usuario con esa clave, o Nothing.
        ''' </summary>
        Public Shared Function GetUsuaurioByLogin_(ByVal Login As String) As CLS_USUARIO
            Try
                Dim dt As DataTable = SqlHelper.ExecuteDatatable("SELECT usu_USUId, usu_USULogin, usu_USUPassword, usu_USUNombre, usu_USUIniciales FROM cat_usuarios WHERE usu_USULogin = @p0",
                                                                 [GLOBAL].CONFIG.EstuderConnectionString, Login)
                If dt.Rows.Count = 0 Then Return Nothing
                Dim r As DataRow = dt.Rows(0)
                Return New CLS_USUARIO With {.ID = CInt(r(0)), .Login = CStr(r(1)), .Password = CStr(r(2)), .Nombre = CStr(r(3)), .Iniciales = CStr(r(4))}
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_USUARIO.GetUsuaurioByLogin_: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' Todos los usuarios para las ayudas: Usuario_ (iniciales), Nombre_, LOGIN e ID.
        ''' </summary>
        Public Shared Function GetAllUsuario_() As DataTable
            Try
                Return SqlHelper.ExecuteDatatable("SELECT usu_USUIniciales AS Usuario_, usu_USUNombre AS Nombre_, usu_USULogin AS LOGIN, usu_USUId AS ID FROM cat_usuarios ORDER BY usu_USUNombre",
                                                  [GLOBAL].CONFIG.EstuderConnectionString)
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_USUARIO.GetAllUsuario_: {0}", ex.Message))
            End Try
        End Function
#End Region
    End Class
End Namespace
