Imports LORVAVEX.MINETRA.Satelites.Facturak
Imports LORVAVEX.MINETRA.RS
Imports LORVAVEX.MINETRA.WinForms
Imports DevExpress.XtraEditors.Repository

Partial Class ReceivedInvoicesForm2
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

    Friend WithEvents iPagado As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents XtraProgressControl1 As LORVAVEX.MINETRA.WinForms.XtraProgressControl
    Friend WithEvents CachedRpt_Fctrk_CFDsListado2 As LORVAVEX.MINETRA.Satelites.Facturak.CachedRpt_Fctrk_CFDsListado
    Friend WithEvents HistorialBarButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GridControl2 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView2 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents EstatusRibbonPageGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents CachedRpt_Fctrk_CFDsListado3 As LORVAVEX.MINETRA.Satelites.Facturak.CachedRpt_Fctrk_CFDsListado
    Friend WithEvents sbiPagado As DevExpress.XtraBars.BarSubItem
    Friend WithEvents iProgramado As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GridColumnPagadoImage As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemPictureEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
    Friend WithEvents CachedRpt_Fctrk_CFDsListado4 As LORVAVEX.MINETRA.Satelites.Facturak.CachedRpt_Fctrk_CFDsListado
    Friend WithEvents iCancelEstatusPaid As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents CachedRpt_Fctrk_CFDsListado5 As LORVAVEX.MINETRA.Satelites.Facturak.CachedRpt_Fctrk_CFDsListado
    Friend WithEvents iDatosExtras As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents IsCancelledInGuardataGridColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btnValidarContraSAT As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents IsCancelledSATGridColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ProgressPanel1 As DevExpress.XtraWaitForm.ProgressPanel
    Friend WithEvents AdjuntarPDFBarButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents YearBarEditItem As DevExpress.XtraEditors.DateEdit
    Friend WithEvents MonthBarEditItem As DevExpress.XtraEditors.DateEdit
    Friend WithEvents btnValidacionInterna As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnComentarios As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ValInternaGridColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ObservacionesGridColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemCheckEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents btnPreviewEntrada As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GridColumnMetodoPago As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnDocSap As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnMonSap As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnImporteSap As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnEstatusSat As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnFhaActSat As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnFhaIniXML As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnEstatusIniSat As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnListaNegra As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnMensaje As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnVersion As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnTypeDescription As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btnEnvioAcuse As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GridColumnReferencia As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents lblUsuario As DevExpress.XtraEditors.LabelControl
    Friend WithEvents UsrTextEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents btnRelSap As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents CachedRpt_Fctrk_Retencion1 As LORVAVEX.MINETRA.Satelites.Facturak.CachedRpt_Fctrk_Retencion
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents PagosGridView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents PUUIDGridColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RelGridColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents PIdGridColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents PFechaGridColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ImporteGridColumn As DevExpress.XtraGrid.Columns.GridColumn
End Class
