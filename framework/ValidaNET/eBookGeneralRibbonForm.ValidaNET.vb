Namespace LORVAVEX.MINETRA.WinForms
    Partial Public Class eBookGeneralRibbonForm
        ''' <summary>True hasta la primera activación de la ventana (su preparación se hace una vez).</summary>
        Public Property bStart As Boolean = True
    End Class
End Namespace
