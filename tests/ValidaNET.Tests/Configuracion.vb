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
        ' Como quien usa ValidaNET, las pruebas empiezan con su estructura instalada (DCV), sea cual sea su orden.
        If Not Instalado Then
            Dim Anterior As String = Environment.CurrentDirectory
            Environment.CurrentDirectory = CarpetaConInstaladores()
            Call New LORVAVEX.MINETRA.Satelites.ValidaNET.BusinessLayer.AssemblyStructures.CLS_ChkValidaNet().ExecuteAssemblyBookStructure()
            Environment.CurrentDirectory = Anterior
            Instalado = True
        End If
    End Sub

    Private Instalado As Boolean

    ''' <summary>Carpeta con los instaladores de OpenSSL que el paso pide (programas que no hacen nada).</summary>
    Public Function CarpetaConInstaladores() As String
        Dim Carpeta As String = Path.Combine(Path.GetTempPath(), "validanet_chk")
        Directory.CreateDirectory(Carpeta)
        For Each Nombre As String In {"vcredist_x86.exe", "Win32OpenSSL_Light-0_9_8i.exe"}
            File.WriteAllText(Path.Combine(Carpeta, Nombre), "#!/bin/sh" & vbLf & "exit 0" & vbLf)
            Process.Start("chmod", "+x """ & Path.Combine(Carpeta, Nombre) & """").WaitForExit()
        Next
        Return Carpeta
    End Function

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
