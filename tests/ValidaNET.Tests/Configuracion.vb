Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.BusinessLayer
Imports LORVAVEX.PROCNASA.DataAccess

''' <summary>
''' Lee la configuración de conexiones como lo hace el programa al iniciar y firma al usuario de las pruebas.
''' </summary>
Public Module Configuracion
    Public Sub Cargar()
        If [GLOBAL].CONFIG Is Nothing Then
            Dim c As New CLS_Config99("Pruebas")
            c.Read()
            [GLOBAL].CONFIG = c
        End If
        If [GLOBAL].gUsuario Is Nothing Then [GLOBAL].gUsuario = Classes.CLS_USUARIO.GetUsuaurioByLogin_("ADMIN")
    End Sub

    ''' <summary>Carpeta raíz del repositorio (la de .data, donde los stand-ins guardan lo que reciben).</summary>
    Public Function RaizDelRepositorio() As String
        Dim d As DirectoryInfo = New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Do Until d Is Nothing OrElse Directory.Exists(Path.Combine(d.FullName, ".data"))
            d = d.Parent
        Loop
        Return d.FullName
    End Function

    Public Function Sistema(ByVal Sql As String, ParamArray Valores() As Object) As Object
        Return SqlHelper.ExecuteScalar(Sql, [GLOBAL].CONFIG.SystemConnectionString, Valores)
    End Function

    Public Function Estuder(ByVal Sql As String, ParamArray Valores() As Object) As Object
        Return SqlHelper.ExecuteScalar(Sql, [GLOBAL].CONFIG.EstuderConnectionString, Valores)
    End Function
End Module
