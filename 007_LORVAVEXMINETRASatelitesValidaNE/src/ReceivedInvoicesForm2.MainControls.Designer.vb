Imports DevExpress.XtraBars.Ribbon
Partial Class ReceivedInvoicesForm2
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm


    Friend WithEvents PreviewBarButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ViewXMLBarButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents CancelBarButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ImportCFDBarButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PrincipalRibbonPage As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents OptionsRibbonPageGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents PreviewPrintBarButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ExportBarButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents LargeImageCollection As DevExpress.Utils.ImageCollection
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents SmallImageCollection As DevExpress.Utils.ImageCollection
    Friend WithEvents MonthLabelControl As DevExpress.XtraEditors.LabelControl
    Friend WithEvents YearLabelControl As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SearchBarButtonItem As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents bbtnAutoFilter As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GridColumnEmail As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnSerie As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnFolio As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnFecha As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents EmisorClaveGridColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnRfc As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnRazonSocial As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnSubtotal As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnIVA As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnTotal As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnCancelado As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnId As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnUsuario As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DigitalizacionBarButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GridColumnBookId As DevExpress.XtraGrid.Columns.GridColumn
    Public WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents CbbBarButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents DigitlizadorRibbonPageGroup As RibbonPageGroup
    Friend WithEvents SearchBarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup1 As RibbonPageGroup
    Friend WithEvents GridColumnIvaRetenido As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnIsrRetenido As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ExportXmlBarButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ExportPdfBarButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents OtrosRibbonPageGroup As RibbonPageGroup
    Friend WithEvents GridColumnFechaAlta As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnUUID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GuardataRibbonPageGroup As RibbonPageGroup
    Friend WithEvents Sent2GuardataBarButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents IsInGuardataGridColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents GridColumnMoneda As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnParidad As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnDepartamento As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CachedRpt_Fctrk_CFDsListado1 As Satelites.Facturak.CachedRpt_Fctrk_CFDsListado
    Friend WithEvents GridColumnDescuento As DevExpress.XtraGrid.Columns.GridColumn
End Class
