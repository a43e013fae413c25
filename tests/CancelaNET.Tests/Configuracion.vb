Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.BusinessLayer

''' <summary>
''' Lee la configuración de conexiones como lo hace el programa al iniciar.
''' </summary>
Public Module Configuracion
    Public Sub Cargar()
        If [GLOBAL].CONFIG Is Nothing Then
            Dim c As New CLS_Config99("Pruebas")
            c.Read()
            [GLOBAL].CONFIG = c
        End If
    End Sub
End Module
