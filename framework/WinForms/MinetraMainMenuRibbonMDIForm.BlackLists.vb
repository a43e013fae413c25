Imports DevExpress.XtraBars.Alerter

Namespace LORVAVEX.MINETRA.WinForms
    Partial Public Class MinetraMainMenuRibbonMDIForm
        ''' <summary>Avisos del menú principal (por ejemplo, que las listas no se han descargado en días).</summary>
        Public MainAlertControl As New AlertControl
    End Class
End Namespace
