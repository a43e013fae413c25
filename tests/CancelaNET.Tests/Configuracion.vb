Imports System.IO
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.BusinessLayer

''' <summary>
''' Lee la configuración de conexiones como lo hace el programa al iniciar; la carpeta de la copia de trabajo y los
''' correos de su buzón de pruebas.
''' </summary>
Public Module Configuracion
    Public Sub Cargar()
        If [GLOBAL].CONFIG Is Nothing Then
            Dim c As New CLS_Config99("Pruebas")
            c.Read()
            [GLOBAL].CONFIG = c
        End If
    End Sub

    ''' <summary>Carpeta de la copia de trabajo.</summary>
    Public Function Raiz() As String
        Dim Carpeta As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Do Until File.Exists(Path.Combine(Carpeta.FullName, "LORVAVEX.slnx"))
            Carpeta = Carpeta.Parent
        Loop
        Return Carpeta.FullName
    End Function

    ''' <summary>Correos del buzón de pruebas (.data/smtp de la copia de trabajo) que mencionan el texto.</summary>
    Public Function Correos(ByVal Texto As String) As List(Of XElement)
        Return Directory.GetFiles(Path.Combine(Raiz, ".data", "smtp"), "*.xml").Select(Function(f) XElement.Load(f)).Where(Function(m) m.ToString.Contains(Texto)).ToList
    End Function
End Module
