Imports System.Windows.Forms

Namespace LORVAVEX.MINETRA.WinForms.Common
    ''' <summary>
    ''' Opciones de menú de un satélite: la clave de la opción, sus parámetros (en el orden de la línea de comandos)
    ''' y la ventana desde la que se pidió. Cada satélite decide en PerformOption qué hace cada clave.
    ''' </summary>
    Public MustInherit Class BaseMenuOptions
        Public Property OptionKeys As String
        Public Property ParameterList As New List(Of String)
        ''' <summary>Ventana sobre la que se muestran las ventanas de espera; la activa al crear la opción.</summary>
        Public Property ParentForm As Form

        Public Sub New(ByVal sKeys As String)
            OptionKeys = If(sKeys, String.Empty)
            ParentForm = Form.ActiveForm
        End Sub

        Public MustOverride Sub PerformOption()
    End Class
End Namespace
