Partial Class ReceivedInvoicesForm2
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReceivedInvoicesForm2))
        Dim GridLevelNode5 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem1 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem2 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip2 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem3 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem2 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem2 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem4 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip3 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem5 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem3 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem3 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem6 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip4 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem7 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem4 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem4 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem8 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip5 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem9 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem5 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem5 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem10 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip6 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem11 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem6 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem6 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem12 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Me.PagosGridView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PUUIDGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RelGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.PIdGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.PFechaGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ImporteGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.PSerieGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.PBookGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.FolioNumberGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.IsCancelledGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.PCanceladosRepositoryItemCheckEdit = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumnComplementosPagos = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.GridColumnId = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnTypeDescription = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnSerie = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnFolio = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnFecha = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnRfc = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnUUID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnRazonSocial = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnMetodoPago = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnSubtotal = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnDescuento = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnIVA = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnTotal = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ObservacionesGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnMoneda = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnReferencia = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnDocSap = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnMonSap = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnImporteSap = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ValInternaGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemCheckEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.GridColumnEstatusSat = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnFhaActSat = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnFhaIniXML = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnEstatusIniSat = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnListaNegra = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnMensaje = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnUsuario = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnVersion = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnEmail = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.EmisorClaveGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnCancelado = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.IsCancelledSATGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnIvaRetenido = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnIsrRetenido = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnBookId = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnFechaAlta = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnParidad = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnDepartamento = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnPagadoImage = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemPictureEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.IsInGuardataGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.IsCancelledInGuardataGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.PrincipalRibbonPage = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.OptionsRibbonPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.PreviewBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.ViewXMLBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.CancelBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.ImportCFDBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.HistorialBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.btnValidarContraSAT = New DevExpress.XtraBars.BarButtonItem()
        Me.btnValidacionInterna = New DevExpress.XtraBars.BarButtonItem()
        Me.btnComentarios = New DevExpress.XtraBars.BarButtonItem()
        Me.btnReferencia = New DevExpress.XtraBars.BarButtonItem()
        Me.btnPreviewEntrada = New DevExpress.XtraBars.BarButtonItem()
        Me.btnEnvioAcuse = New DevExpress.XtraBars.BarButtonItem()
        Me.btnRelSap = New DevExpress.XtraBars.BarButtonItem()
        Me.DigitlizadorRibbonPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.iDatosExtras = New DevExpress.XtraBars.BarButtonItem()
        Me.CbbBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.DigitalizacionBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.AdjuntarPDFBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.GuardataRibbonPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.Sent2GuardataBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.EstatusRibbonPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.sbiPagado = New DevExpress.XtraBars.BarSubItem()
        Me.iProgramado = New DevExpress.XtraBars.BarButtonItem()
        Me.iPagado = New DevExpress.XtraBars.BarButtonItem()
        Me.iCancelEstatusPaid = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.PreviewPrintBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.ExportBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.SearchBarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.OtrosRibbonPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.ExportXmlBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.ExportPdfBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.LargeImageCollection = New DevExpress.Utils.ImageCollection(Me.components)
        Me.SmallImageCollection = New DevExpress.Utils.ImageCollection(Me.components)
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.lblUsuario = New DevExpress.XtraEditors.LabelControl()
        Me.MonthLabelControl = New DevExpress.XtraEditors.LabelControl()
        Me.YearLabelControl = New DevExpress.XtraEditors.LabelControl()
        Me.SearchBarButtonItem = New DevExpress.XtraEditors.SimpleButton()
        Me.YearBarEditItem = New DevExpress.XtraEditors.DateEdit()
        Me.MonthBarEditItem = New DevExpress.XtraEditors.DateEdit()
        Me.UsrTextEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.bbtnAutoFilter = New DevExpress.XtraBars.BarButtonItem()
        Me.SplashScreenManager1 = New DevExpress.XtraSplashScreen.SplashScreenManager(Me, GetType(LORVAVEX.MINETRA.WinForms.WaitForm1), True, True)
        Me.CachedRpt_Fctrk_CFDsListado1 = New LORVAVEX.MINETRA.Satelites.Facturak.CachedRpt_Fctrk_CFDsListado()
        Me.XtraProgressControl1 = New LORVAVEX.MINETRA.WinForms.XtraProgressControl()
        Me.CachedRpt_Fctrk_CFDsListado2 = New LORVAVEX.MINETRA.Satelites.Facturak.CachedRpt_Fctrk_CFDsListado()
        Me.GridControl2 = New DevExpress.XtraGrid.GridControl()
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.CachedRpt_Fctrk_CFDsListado3 = New LORVAVEX.MINETRA.Satelites.Facturak.CachedRpt_Fctrk_CFDsListado()
        Me.CachedRpt_Fctrk_CFDsListado4 = New LORVAVEX.MINETRA.Satelites.Facturak.CachedRpt_Fctrk_CFDsListado()
        Me.CachedRpt_Fctrk_CFDsListado5 = New LORVAVEX.MINETRA.Satelites.Facturak.CachedRpt_Fctrk_CFDsListado()
        Me.ProgressPanel1 = New DevExpress.XtraWaitForm.ProgressPanel()
        Me.CachedRpt_Fctrk_Retencion1 = New LORVAVEX.MINETRA.Satelites.Facturak.CachedRpt_Fctrk_Retencion()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClientPanel.SuspendLayout()
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PagosGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PCanceladosRepositoryItemCheckEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LargeImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SmallImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.YearBarEditItem.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YearBarEditItem.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MonthBarEditItem.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MonthBarEditItem.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UsrTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.ApplicationButtonImageOptions.Image = CType(resources.GetObject("RibbonControl.ApplicationButtonImageOptions.Image"), System.Drawing.Image)
        Me.RibbonControl.ExpandCollapseItem.Id = 0
        Me.RibbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.PreviewBarButtonItem, Me.ViewXMLBarButtonItem, Me.CancelBarButtonItem, Me.ImportCFDBarButtonItem, Me.PreviewPrintBarButtonItem, Me.ExportBarButtonItem, Me.DigitalizacionBarButtonItem, Me.CbbBarButtonItem, Me.SearchBarButtonItem1, Me.ExportXmlBarButtonItem, Me.ExportPdfBarButtonItem, Me.Sent2GuardataBarButtonItem, Me.iPagado, Me.HistorialBarButtonItem, Me.sbiPagado, Me.iProgramado, Me.iCancelEstatusPaid, Me.iDatosExtras, Me.btnValidarContraSAT, Me.AdjuntarPDFBarButtonItem, Me.btnValidacionInterna, Me.btnComentarios, Me.btnPreviewEntrada, Me.btnEnvioAcuse, Me.btnRelSap, Me.btnReferencia})
        Me.RibbonControl.LargeImages = Me.LargeImageCollection
        Me.RibbonControl.Margin = New System.Windows.Forms.Padding(6)
        Me.RibbonControl.MaxItemId = 39
        Me.RibbonControl.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.PrincipalRibbonPage})
        Me.RibbonControl.SearchEditItem.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.RibbonControl.SearchEditItem.EditWidth = 150
        Me.RibbonControl.SearchEditItem.Id = -5000
        Me.RibbonControl.SearchEditItem.ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        Me.RibbonControl.Size = New System.Drawing.Size(1465, 204)
        Me.RibbonControl.Toolbar.ShowCustomizeItem = False
        '
        'ClientPanel
        '
        Me.ClientPanel.Controls.Add(Me.ProgressPanel1)
        Me.ClientPanel.Controls.Add(Me.GridControl2)
        Me.ClientPanel.Controls.Add(Me.GridControl1)
        Me.ClientPanel.Controls.Add(Me.PanelControl1)
        Me.ClientPanel.Controls.Add(Me.XtraProgressControl1)
        Me.ClientPanel.Location = New System.Drawing.Point(0, 204)
        Me.ClientPanel.Margin = New System.Windows.Forms.Padding(6)
        Me.ClientPanel.Size = New System.Drawing.Size(1465, 606)
        '
        'GeneralSmallImageCollection
        '
        Me.GeneralSmallImageCollection.ImageStream = CType(resources.GetObject("GeneralSmallImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.GeneralSmallImageCollection.Images.SetKeyName(0, "exit_24_hot.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(1, "user_32.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(2, "win_32_hot.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(3, "Help.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(4, "check_add_32x32.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(5, "check_check_32x32 .png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(6, "check_total_32x32.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(7, "check_delete_32x32.png")
        '
        'PagosGridView
        '
        Me.PagosGridView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.PUUIDGridColumn, Me.RelGridColumn, Me.PIdGridColumn, Me.PFechaGridColumn, Me.ImporteGridColumn, Me.PSerieGridColumn, Me.PBookGridColumn, Me.FolioNumberGridColumn, Me.IsCancelledGridColumn})
        Me.PagosGridView.DetailHeight = 512
        Me.PagosGridView.FixedLineWidth = 3
        Me.PagosGridView.GridControl = Me.GridControl1
        Me.PagosGridView.Name = "PagosGridView"
        '
        'PUUIDGridColumn
        '
        Me.PUUIDGridColumn.Caption = "UUID"
        Me.PUUIDGridColumn.FieldName = "PUUID"
        Me.PUUIDGridColumn.MinWidth = 30
        Me.PUUIDGridColumn.Name = "PUUIDGridColumn"
        Me.PUUIDGridColumn.OptionsColumn.AllowEdit = False
        Me.PUUIDGridColumn.Visible = True
        Me.PUUIDGridColumn.VisibleIndex = 0
        Me.PUUIDGridColumn.Width = 112
        '
        'RelGridColumn
        '
        Me.RelGridColumn.Caption = "Rel"
        Me.RelGridColumn.FieldName = "UUID"
        Me.RelGridColumn.MinWidth = 30
        Me.RelGridColumn.Name = "RelGridColumn"
        Me.RelGridColumn.OptionsColumn.AllowEdit = False
        Me.RelGridColumn.Width = 112
        '
        'PIdGridColumn
        '
        Me.PIdGridColumn.Caption = "Id"
        Me.PIdGridColumn.FieldName = "PId"
        Me.PIdGridColumn.MinWidth = 30
        Me.PIdGridColumn.Name = "PIdGridColumn"
        Me.PIdGridColumn.OptionsColumn.AllowEdit = False
        Me.PIdGridColumn.Width = 112
        '
        'PFechaGridColumn
        '
        Me.PFechaGridColumn.Caption = "Fecha"
        Me.PFechaGridColumn.FieldName = "PFecha"
        Me.PFechaGridColumn.MinWidth = 30
        Me.PFechaGridColumn.Name = "PFechaGridColumn"
        Me.PFechaGridColumn.OptionsColumn.AllowEdit = False
        Me.PFechaGridColumn.Visible = True
        Me.PFechaGridColumn.VisibleIndex = 1
        Me.PFechaGridColumn.Width = 112
        '
        'ImporteGridColumn
        '
        Me.ImporteGridColumn.Caption = "Importe"
        Me.ImporteGridColumn.FieldName = "PImporte"
        Me.ImporteGridColumn.MinWidth = 30
        Me.ImporteGridColumn.Name = "ImporteGridColumn"
        Me.ImporteGridColumn.OptionsColumn.AllowEdit = False
        Me.ImporteGridColumn.Visible = True
        Me.ImporteGridColumn.VisibleIndex = 2
        Me.ImporteGridColumn.Width = 112
        '
        'PSerieGridColumn
        '
        Me.PSerieGridColumn.Caption = "Serie"
        Me.PSerieGridColumn.FieldName = "FolioSeries"
        Me.PSerieGridColumn.MinWidth = 30
        Me.PSerieGridColumn.Name = "PSerieGridColumn"
        Me.PSerieGridColumn.OptionsColumn.AllowEdit = False
        Me.PSerieGridColumn.Visible = True
        Me.PSerieGridColumn.VisibleIndex = 3
        Me.PSerieGridColumn.Width = 112
        '
        'PBookGridColumn
        '
        Me.PBookGridColumn.Caption = "Book"
        Me.PBookGridColumn.FieldName = "PBookId"
        Me.PBookGridColumn.MinWidth = 30
        Me.PBookGridColumn.Name = "PBookGridColumn"
        Me.PBookGridColumn.OptionsColumn.AllowEdit = False
        Me.PBookGridColumn.Width = 112
        '
        'FolioNumberGridColumn
        '
        Me.FolioNumberGridColumn.Caption = "Folio"
        Me.FolioNumberGridColumn.FieldName = "FolioNumber"
        Me.FolioNumberGridColumn.MinWidth = 30
        Me.FolioNumberGridColumn.Name = "FolioNumberGridColumn"
        Me.FolioNumberGridColumn.OptionsColumn.AllowEdit = False
        Me.FolioNumberGridColumn.Visible = True
        Me.FolioNumberGridColumn.VisibleIndex = 4
        Me.FolioNumberGridColumn.Width = 112
        '
        'IsCancelledGridColumn
        '
        Me.IsCancelledGridColumn.Caption = "Cancelado"
        Me.IsCancelledGridColumn.ColumnEdit = Me.PCanceladosRepositoryItemCheckEdit
        Me.IsCancelledGridColumn.FieldName = "IsCancelled"
        Me.IsCancelledGridColumn.MinWidth = 30
        Me.IsCancelledGridColumn.Name = "IsCancelledGridColumn"
        Me.IsCancelledGridColumn.OptionsColumn.AllowEdit = False
        Me.IsCancelledGridColumn.Visible = True
        Me.IsCancelledGridColumn.VisibleIndex = 5
        Me.IsCancelledGridColumn.Width = 112
        '
        'PCanceladosRepositoryItemCheckEdit
        '
        Me.PCanceladosRepositoryItemCheckEdit.AutoHeight = False
        Me.PCanceladosRepositoryItemCheckEdit.ImageOptions.ImageChecked = My.Resources.Resources.Delete
        Me.PCanceladosRepositoryItemCheckEdit.Name = "PCanceladosRepositoryItemCheckEdit"
        '
        'GridControl1
        '
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4)
        GridLevelNode5.LevelTemplate = Me.PagosGridView
        GridLevelNode5.RelationName = "Pagos"
        Me.GridControl1.LevelTree.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {GridLevelNode5})
        Me.GridControl1.Location = New System.Drawing.Point(0, 57)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl1.MenuManager = Me.RibbonControl
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEdit1, Me.RepositoryItemPictureEdit1, Me.RepositoryItemCheckEdit2, Me.PCanceladosRepositoryItemCheckEdit})
        Me.GridControl1.Size = New System.Drawing.Size(1465, 549)
        Me.GridControl1.TabIndex = 1
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1, Me.PagosGridView})
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumnComplementosPagos, Me.GridColumnId, Me.GridColumnTypeDescription, Me.GridColumnSerie, Me.GridColumnFolio, Me.GridColumnFecha, Me.GridColumnRfc, Me.GridColumnUUID, Me.GridColumnRazonSocial, Me.GridColumnMetodoPago, Me.GridColumnSubtotal, Me.GridColumnDescuento, Me.GridColumnIVA, Me.GridColumnTotal, Me.ObservacionesGridColumn, Me.GridColumnMoneda, Me.GridColumnReferencia, Me.GridColumnDocSap, Me.GridColumnMonSap, Me.GridColumnImporteSap, Me.ValInternaGridColumn, Me.GridColumnEstatusSat, Me.GridColumnFhaActSat, Me.GridColumnFhaIniXML, Me.GridColumnEstatusIniSat, Me.GridColumnListaNegra, Me.GridColumnMensaje, Me.GridColumnUsuario, Me.GridColumnVersion, Me.GridColumnEmail, Me.EmisorClaveGridColumn, Me.GridColumnCancelado, Me.IsCancelledSATGridColumn, Me.GridColumnIvaRetenido, Me.GridColumnIsrRetenido, Me.GridColumnBookId, Me.GridColumnFechaAlta, Me.GridColumnParidad, Me.GridColumnDepartamento, Me.GridColumnPagadoImage, Me.IsInGuardataGridColumn, Me.IsCancelledInGuardataGridColumn})
        Me.GridView1.DetailHeight = 512
        Me.GridView1.FixedLineWidth = 3
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.GroupSummary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Sum, "IsInGuardata", Me.IsInGuardataGridColumn, ""), New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Sum, "SubTotal", Me.GridColumnSubtotal, "{0:c2}"), New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Sum, "IVA", Me.GridColumnIVA, "{0:c2}"), New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Sum, "IvaRetenido", Me.GridColumnIvaRetenido, "{0:c2}"), New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Sum, "IsrRetenido", Me.GridColumnIsrRetenido, "{0:c2}"), New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Sum, "Total", Me.GridColumnTotal, "{0:c2}")})
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsNavigation.AutoMoveRowFocus = False
        Me.GridView1.OptionsView.ColumnAutoWidth = False
        Me.GridView1.OptionsView.ShowFooter = True
        '
        'GridColumnComplementosPagos
        '
        Me.GridColumnComplementosPagos.Caption = "Complentos Pagos"
        Me.GridColumnComplementosPagos.ColumnEdit = Me.RepositoryItemCheckEdit1
        Me.GridColumnComplementosPagos.FieldName = "Complementos"
        Me.GridColumnComplementosPagos.MinWidth = 30
        Me.GridColumnComplementosPagos.Name = "GridColumnComplementosPagos"
        Me.GridColumnComplementosPagos.OptionsColumn.AllowEdit = False
        Me.GridColumnComplementosPagos.OptionsColumn.ReadOnly = True
        Me.GridColumnComplementosPagos.Visible = True
        Me.GridColumnComplementosPagos.VisibleIndex = 0
        Me.GridColumnComplementosPagos.Width = 112
        '
        'RepositoryItemCheckEdit1
        '
        Me.RepositoryItemCheckEdit1.AutoHeight = False
        Me.RepositoryItemCheckEdit1.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.UserDefined
        Me.RepositoryItemCheckEdit1.ImageOptions.ImageChecked = My.Resources.Resources.Check
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        Me.RepositoryItemCheckEdit1.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.[Default]
        '
        'GridColumnId
        '
        Me.GridColumnId.Caption = "Id"
        Me.GridColumnId.FieldName = "NUM_DOC"
        Me.GridColumnId.MinWidth = 30
        Me.GridColumnId.Name = "GridColumnId"
        Me.GridColumnId.OptionsColumn.AllowEdit = False
        Me.GridColumnId.OptionsColumn.ReadOnly = True
        Me.GridColumnId.Visible = True
        Me.GridColumnId.VisibleIndex = 1
        Me.GridColumnId.Width = 45
        '
        'GridColumnTypeDescription
        '
        Me.GridColumnTypeDescription.Caption = "Tipo Comprobante"
        Me.GridColumnTypeDescription.FieldName = "TypeDescription"
        Me.GridColumnTypeDescription.MinWidth = 30
        Me.GridColumnTypeDescription.Name = "GridColumnTypeDescription"
        Me.GridColumnTypeDescription.OptionsColumn.AllowEdit = False
        Me.GridColumnTypeDescription.OptionsColumn.ReadOnly = True
        Me.GridColumnTypeDescription.Visible = True
        Me.GridColumnTypeDescription.VisibleIndex = 2
        Me.GridColumnTypeDescription.Width = 112
        '
        'GridColumnSerie
        '
        Me.GridColumnSerie.Caption = "Serie"
        Me.GridColumnSerie.FieldName = "FolioSeries"
        Me.GridColumnSerie.MinWidth = 30
        Me.GridColumnSerie.Name = "GridColumnSerie"
        Me.GridColumnSerie.OptionsColumn.AllowEdit = False
        Me.GridColumnSerie.OptionsColumn.ReadOnly = True
        Me.GridColumnSerie.Visible = True
        Me.GridColumnSerie.VisibleIndex = 3
        Me.GridColumnSerie.Width = 73
        '
        'GridColumnFolio
        '
        Me.GridColumnFolio.Caption = "Folio"
        Me.GridColumnFolio.FieldName = "FolioNumber"
        Me.GridColumnFolio.MinWidth = 30
        Me.GridColumnFolio.Name = "GridColumnFolio"
        Me.GridColumnFolio.OptionsColumn.AllowEdit = False
        Me.GridColumnFolio.OptionsColumn.ReadOnly = True
        Me.GridColumnFolio.Visible = True
        Me.GridColumnFolio.VisibleIndex = 4
        Me.GridColumnFolio.Width = 73
        '
        'GridColumnFecha
        '
        Me.GridColumnFecha.Caption = "F. Facturación"
        Me.GridColumnFecha.FieldName = "InvoiceDate"
        Me.GridColumnFecha.MinWidth = 30
        Me.GridColumnFecha.Name = "GridColumnFecha"
        Me.GridColumnFecha.OptionsColumn.AllowEdit = False
        Me.GridColumnFecha.OptionsColumn.ReadOnly = True
        Me.GridColumnFecha.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Count)})
        Me.GridColumnFecha.Visible = True
        Me.GridColumnFecha.VisibleIndex = 5
        Me.GridColumnFecha.Width = 73
        '
        'GridColumnRfc
        '
        Me.GridColumnRfc.Caption = "R.F.C."
        Me.GridColumnRfc.FieldName = "EmisorRFC"
        Me.GridColumnRfc.MinWidth = 30
        Me.GridColumnRfc.Name = "GridColumnRfc"
        Me.GridColumnRfc.OptionsColumn.AllowEdit = False
        Me.GridColumnRfc.OptionsColumn.ReadOnly = True
        Me.GridColumnRfc.Visible = True
        Me.GridColumnRfc.VisibleIndex = 6
        Me.GridColumnRfc.Width = 73
        '
        'GridColumnUUID
        '
        Me.GridColumnUUID.Caption = "UUID"
        Me.GridColumnUUID.FieldName = "UUID"
        Me.GridColumnUUID.MinWidth = 30
        Me.GridColumnUUID.Name = "GridColumnUUID"
        Me.GridColumnUUID.OptionsColumn.AllowEdit = False
        Me.GridColumnUUID.OptionsColumn.ReadOnly = True
        Me.GridColumnUUID.Visible = True
        Me.GridColumnUUID.VisibleIndex = 7
        Me.GridColumnUUID.Width = 112
        '
        'GridColumnRazonSocial
        '
        Me.GridColumnRazonSocial.Caption = "Razón Social"
        Me.GridColumnRazonSocial.FieldName = "EmisorName"
        Me.GridColumnRazonSocial.MinWidth = 30
        Me.GridColumnRazonSocial.Name = "GridColumnRazonSocial"
        Me.GridColumnRazonSocial.OptionsColumn.AllowEdit = False
        Me.GridColumnRazonSocial.OptionsColumn.ReadOnly = True
        Me.GridColumnRazonSocial.Visible = True
        Me.GridColumnRazonSocial.VisibleIndex = 8
        Me.GridColumnRazonSocial.Width = 94
        '
        'GridColumnMetodoPago
        '
        Me.GridColumnMetodoPago.Caption = "Metodo Pago"
        Me.GridColumnMetodoPago.FieldName = "MetodoPago"
        Me.GridColumnMetodoPago.MinWidth = 30
        Me.GridColumnMetodoPago.Name = "GridColumnMetodoPago"
        Me.GridColumnMetodoPago.OptionsColumn.AllowEdit = False
        Me.GridColumnMetodoPago.OptionsColumn.ReadOnly = True
        Me.GridColumnMetodoPago.Visible = True
        Me.GridColumnMetodoPago.VisibleIndex = 9
        Me.GridColumnMetodoPago.Width = 112
        '
        'GridColumnSubtotal
        '
        Me.GridColumnSubtotal.Caption = "SubTotal"
        Me.GridColumnSubtotal.DisplayFormat.FormatString = "{0:c2}"
        Me.GridColumnSubtotal.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.GridColumnSubtotal.FieldName = "SubTotal"
        Me.GridColumnSubtotal.MinWidth = 30
        Me.GridColumnSubtotal.Name = "GridColumnSubtotal"
        Me.GridColumnSubtotal.OptionsColumn.AllowEdit = False
        Me.GridColumnSubtotal.OptionsColumn.ReadOnly = True
        Me.GridColumnSubtotal.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "SubTotal", "{0:c2}")})
        Me.GridColumnSubtotal.Visible = True
        Me.GridColumnSubtotal.VisibleIndex = 10
        Me.GridColumnSubtotal.Width = 73
        '
        'GridColumnDescuento
        '
        Me.GridColumnDescuento.Caption = "Descuento"
        Me.GridColumnDescuento.DisplayFormat.FormatString = "{0:c2}"
        Me.GridColumnDescuento.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.GridColumnDescuento.FieldName = "Descuento"
        Me.GridColumnDescuento.MinWidth = 30
        Me.GridColumnDescuento.Name = "GridColumnDescuento"
        Me.GridColumnDescuento.OptionsColumn.AllowEdit = False
        Me.GridColumnDescuento.OptionsColumn.ReadOnly = True
        Me.GridColumnDescuento.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "Descuento", "{0:c2}")})
        Me.GridColumnDescuento.Visible = True
        Me.GridColumnDescuento.VisibleIndex = 11
        Me.GridColumnDescuento.Width = 73
        '
        'GridColumnIVA
        '
        Me.GridColumnIVA.Caption = "I.V.A."
        Me.GridColumnIVA.DisplayFormat.FormatString = "{0:c2}"
        Me.GridColumnIVA.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.GridColumnIVA.FieldName = "IVA"
        Me.GridColumnIVA.MinWidth = 30
        Me.GridColumnIVA.Name = "GridColumnIVA"
        Me.GridColumnIVA.OptionsColumn.AllowEdit = False
        Me.GridColumnIVA.OptionsColumn.ReadOnly = True
        Me.GridColumnIVA.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "IVA", "{0:c2}")})
        Me.GridColumnIVA.Visible = True
        Me.GridColumnIVA.VisibleIndex = 12
        Me.GridColumnIVA.Width = 73
        '
        'GridColumnTotal
        '
        Me.GridColumnTotal.Caption = "Total"
        Me.GridColumnTotal.DisplayFormat.FormatString = "{0:c2}"
        Me.GridColumnTotal.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.GridColumnTotal.FieldName = "Total"
        Me.GridColumnTotal.MinWidth = 30
        Me.GridColumnTotal.Name = "GridColumnTotal"
        Me.GridColumnTotal.OptionsColumn.AllowEdit = False
        Me.GridColumnTotal.OptionsColumn.ReadOnly = True
        Me.GridColumnTotal.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "Total", "{0:c2}")})
        Me.GridColumnTotal.Visible = True
        Me.GridColumnTotal.VisibleIndex = 13
        Me.GridColumnTotal.Width = 73
        '
        'ObservacionesGridColumn
        '
        Me.ObservacionesGridColumn.Caption = "Observaciones"
        Me.ObservacionesGridColumn.FieldName = "Observaciones"
        Me.ObservacionesGridColumn.MinWidth = 30
        Me.ObservacionesGridColumn.Name = "ObservacionesGridColumn"
        Me.ObservacionesGridColumn.OptionsColumn.AllowEdit = False
        Me.ObservacionesGridColumn.OptionsColumn.ReadOnly = True
        Me.ObservacionesGridColumn.Visible = True
        Me.ObservacionesGridColumn.VisibleIndex = 14
        Me.ObservacionesGridColumn.Width = 112
        '
        'GridColumnMoneda
        '
        Me.GridColumnMoneda.Caption = "Moneda"
        Me.GridColumnMoneda.FieldName = "Moneda"
        Me.GridColumnMoneda.MinWidth = 30
        Me.GridColumnMoneda.Name = "GridColumnMoneda"
        Me.GridColumnMoneda.OptionsColumn.AllowEdit = False
        Me.GridColumnMoneda.OptionsColumn.ReadOnly = True
        Me.GridColumnMoneda.Visible = True
        Me.GridColumnMoneda.VisibleIndex = 15
        '
        'GridColumnReferencia
        '
        Me.GridColumnReferencia.Caption = "Referencia"
        Me.GridColumnReferencia.FieldName = "Referencia"
        Me.GridColumnReferencia.MinWidth = 30
        Me.GridColumnReferencia.Name = "GridColumnReferencia"
        Me.GridColumnReferencia.OptionsColumn.AllowEdit = False
        Me.GridColumnReferencia.OptionsColumn.ReadOnly = True
        Me.GridColumnReferencia.Visible = True
        Me.GridColumnReferencia.VisibleIndex = 16
        Me.GridColumnReferencia.Width = 112
        '
        'GridColumnDocSap
        '
        Me.GridColumnDocSap.Caption = "DocSap"
        Me.GridColumnDocSap.FieldName = "DocSap"
        Me.GridColumnDocSap.MinWidth = 30
        Me.GridColumnDocSap.Name = "GridColumnDocSap"
        Me.GridColumnDocSap.OptionsColumn.AllowEdit = False
        Me.GridColumnDocSap.OptionsColumn.ReadOnly = True
        Me.GridColumnDocSap.Visible = True
        Me.GridColumnDocSap.VisibleIndex = 17
        Me.GridColumnDocSap.Width = 112
        '
        'GridColumnMonSap
        '
        Me.GridColumnMonSap.Caption = "MonSap"
        Me.GridColumnMonSap.FieldName = "MonSap"
        Me.GridColumnMonSap.MinWidth = 30
        Me.GridColumnMonSap.Name = "GridColumnMonSap"
        Me.GridColumnMonSap.OptionsColumn.AllowEdit = False
        Me.GridColumnMonSap.OptionsColumn.ReadOnly = True
        Me.GridColumnMonSap.Visible = True
        Me.GridColumnMonSap.VisibleIndex = 18
        Me.GridColumnMonSap.Width = 112
        '
        'GridColumnImporteSap
        '
        Me.GridColumnImporteSap.Caption = "Importe Sap"
        Me.GridColumnImporteSap.FieldName = "ImporteSap"
        Me.GridColumnImporteSap.MinWidth = 30
        Me.GridColumnImporteSap.Name = "GridColumnImporteSap"
        Me.GridColumnImporteSap.OptionsColumn.AllowEdit = False
        Me.GridColumnImporteSap.OptionsColumn.ReadOnly = True
        Me.GridColumnImporteSap.Visible = True
        Me.GridColumnImporteSap.VisibleIndex = 19
        Me.GridColumnImporteSap.Width = 112
        '
        'ValInternaGridColumn
        '
        Me.ValInternaGridColumn.Caption = "Validacion Interna"
        Me.ValInternaGridColumn.ColumnEdit = Me.RepositoryItemCheckEdit2
        Me.ValInternaGridColumn.FieldName = "ValInterna"
        Me.ValInternaGridColumn.MinWidth = 30
        Me.ValInternaGridColumn.Name = "ValInternaGridColumn"
        Me.ValInternaGridColumn.OptionsColumn.AllowEdit = False
        Me.ValInternaGridColumn.OptionsColumn.ReadOnly = True
        Me.ValInternaGridColumn.Visible = True
        Me.ValInternaGridColumn.VisibleIndex = 20
        Me.ValInternaGridColumn.Width = 112
        '
        'RepositoryItemCheckEdit2
        '
        Me.RepositoryItemCheckEdit2.AutoHeight = False
        Me.RepositoryItemCheckEdit2.Name = "RepositoryItemCheckEdit2"
        Me.RepositoryItemCheckEdit2.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.[Default]
        Me.RepositoryItemCheckEdit2.ReadOnly = True
        '
        'GridColumnEstatusSat
        '
        Me.GridColumnEstatusSat.Caption = "Estatus Sat"
        Me.GridColumnEstatusSat.FieldName = "EstatusSat"
        Me.GridColumnEstatusSat.MinWidth = 30
        Me.GridColumnEstatusSat.Name = "GridColumnEstatusSat"
        Me.GridColumnEstatusSat.OptionsColumn.AllowEdit = False
        Me.GridColumnEstatusSat.OptionsColumn.ReadOnly = True
        Me.GridColumnEstatusSat.Visible = True
        Me.GridColumnEstatusSat.VisibleIndex = 21
        Me.GridColumnEstatusSat.Width = 112
        '
        'GridColumnFhaActSat
        '
        Me.GridColumnFhaActSat.Caption = "Fecha Act Sat"
        Me.GridColumnFhaActSat.FieldName = "FechaActualizacionSat"
        Me.GridColumnFhaActSat.MinWidth = 30
        Me.GridColumnFhaActSat.Name = "GridColumnFhaActSat"
        Me.GridColumnFhaActSat.OptionsColumn.AllowEdit = False
        Me.GridColumnFhaActSat.OptionsColumn.ReadOnly = True
        Me.GridColumnFhaActSat.Visible = True
        Me.GridColumnFhaActSat.VisibleIndex = 22
        Me.GridColumnFhaActSat.Width = 112
        '
        'GridColumnFhaIniXML
        '
        Me.GridColumnFhaIniXML.Caption = "Fecha Ini XML"
        Me.GridColumnFhaIniXML.FieldName = "FhaInicialXML"
        Me.GridColumnFhaIniXML.MinWidth = 30
        Me.GridColumnFhaIniXML.Name = "GridColumnFhaIniXML"
        Me.GridColumnFhaIniXML.OptionsColumn.AllowEdit = False
        Me.GridColumnFhaIniXML.OptionsColumn.ReadOnly = True
        Me.GridColumnFhaIniXML.Visible = True
        Me.GridColumnFhaIniXML.VisibleIndex = 23
        Me.GridColumnFhaIniXML.Width = 112
        '
        'GridColumnEstatusIniSat
        '
        Me.GridColumnEstatusIniSat.Caption = "Estatus Ini Sat"
        Me.GridColumnEstatusIniSat.FieldName = "EstatusIniSat"
        Me.GridColumnEstatusIniSat.MinWidth = 30
        Me.GridColumnEstatusIniSat.Name = "GridColumnEstatusIniSat"
        Me.GridColumnEstatusIniSat.OptionsColumn.AllowEdit = False
        Me.GridColumnEstatusIniSat.OptionsColumn.ReadOnly = True
        Me.GridColumnEstatusIniSat.Visible = True
        Me.GridColumnEstatusIniSat.VisibleIndex = 24
        Me.GridColumnEstatusIniSat.Width = 112
        '
        'GridColumnListaNegra
        '
        Me.GridColumnListaNegra.Caption = "Lista Negra"
        Me.GridColumnListaNegra.FieldName = "ListaNegra"
        Me.GridColumnListaNegra.MinWidth = 30
        Me.GridColumnListaNegra.Name = "GridColumnListaNegra"
        Me.GridColumnListaNegra.OptionsColumn.AllowEdit = False
        Me.GridColumnListaNegra.OptionsColumn.ReadOnly = True
        Me.GridColumnListaNegra.Visible = True
        Me.GridColumnListaNegra.VisibleIndex = 25
        Me.GridColumnListaNegra.Width = 112
        '
        'GridColumnMensaje
        '
        Me.GridColumnMensaje.Caption = "Mensaje"
        Me.GridColumnMensaje.FieldName = "Mensaje"
        Me.GridColumnMensaje.MinWidth = 30
        Me.GridColumnMensaje.Name = "GridColumnMensaje"
        Me.GridColumnMensaje.OptionsColumn.AllowEdit = False
        Me.GridColumnMensaje.OptionsColumn.ReadOnly = True
        Me.GridColumnMensaje.Visible = True
        Me.GridColumnMensaje.VisibleIndex = 26
        Me.GridColumnMensaje.Width = 112
        '
        'GridColumnUsuario
        '
        Me.GridColumnUsuario.Caption = "Usuario"
        Me.GridColumnUsuario.FieldName = "USUARIO"
        Me.GridColumnUsuario.MinWidth = 30
        Me.GridColumnUsuario.Name = "GridColumnUsuario"
        Me.GridColumnUsuario.OptionsColumn.AllowEdit = False
        Me.GridColumnUsuario.OptionsColumn.ReadOnly = True
        Me.GridColumnUsuario.Visible = True
        Me.GridColumnUsuario.VisibleIndex = 27
        '
        'GridColumnVersion
        '
        Me.GridColumnVersion.Caption = "Version"
        Me.GridColumnVersion.FieldName = "Version"
        Me.GridColumnVersion.MinWidth = 30
        Me.GridColumnVersion.Name = "GridColumnVersion"
        Me.GridColumnVersion.OptionsColumn.AllowEdit = False
        Me.GridColumnVersion.OptionsColumn.ReadOnly = True
        Me.GridColumnVersion.Visible = True
        Me.GridColumnVersion.VisibleIndex = 28
        Me.GridColumnVersion.Width = 112
        '
        'GridColumnEmail
        '
        Me.GridColumnEmail.Caption = "Email"
        Me.GridColumnEmail.FieldName = "Email"
        Me.GridColumnEmail.MinWidth = 30
        Me.GridColumnEmail.Name = "GridColumnEmail"
        Me.GridColumnEmail.Visible = True
        Me.GridColumnEmail.VisibleIndex = 29
        Me.GridColumnEmail.Width = 73
        '
        'EmisorClaveGridColumn
        '
        Me.EmisorClaveGridColumn.Caption = "Clave"
        Me.EmisorClaveGridColumn.FieldName = "EmisorClave"
        Me.EmisorClaveGridColumn.MinWidth = 30
        Me.EmisorClaveGridColumn.Name = "EmisorClaveGridColumn"
        Me.EmisorClaveGridColumn.OptionsColumn.AllowEdit = False
        Me.EmisorClaveGridColumn.OptionsColumn.ReadOnly = True
        Me.EmisorClaveGridColumn.Visible = True
        Me.EmisorClaveGridColumn.VisibleIndex = 30
        Me.EmisorClaveGridColumn.Width = 73
        '
        'GridColumnCancelado
        '
        Me.GridColumnCancelado.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumnCancelado.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumnCancelado.Caption = "Estatus"
        Me.GridColumnCancelado.FieldName = "isCancelled"
        Me.GridColumnCancelado.MinWidth = 30
        Me.GridColumnCancelado.Name = "GridColumnCancelado"
        Me.GridColumnCancelado.OptionsColumn.AllowEdit = False
        Me.GridColumnCancelado.OptionsColumn.ReadOnly = True
        Me.GridColumnCancelado.Width = 63
        '
        'IsCancelledSATGridColumn
        '
        Me.IsCancelledSATGridColumn.Caption = "Cancelado SAT"
        Me.IsCancelledSATGridColumn.ColumnEdit = Me.RepositoryItemCheckEdit1
        Me.IsCancelledSATGridColumn.FieldName = "IsCancelledSAT"
        Me.IsCancelledSATGridColumn.MinWidth = 30
        Me.IsCancelledSATGridColumn.Name = "IsCancelledSATGridColumn"
        Me.IsCancelledSATGridColumn.OptionsColumn.AllowEdit = False
        Me.IsCancelledSATGridColumn.OptionsColumn.ReadOnly = True
        Me.IsCancelledSATGridColumn.Width = 112
        '
        'GridColumnIvaRetenido
        '
        Me.GridColumnIvaRetenido.Caption = "IVA Retenido"
        Me.GridColumnIvaRetenido.DisplayFormat.FormatString = "{0:c2}"
        Me.GridColumnIvaRetenido.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.GridColumnIvaRetenido.FieldName = "IvaRetenido"
        Me.GridColumnIvaRetenido.MinWidth = 30
        Me.GridColumnIvaRetenido.Name = "GridColumnIvaRetenido"
        Me.GridColumnIvaRetenido.OptionsColumn.AllowEdit = False
        Me.GridColumnIvaRetenido.OptionsColumn.ReadOnly = True
        Me.GridColumnIvaRetenido.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "IvaRetenido", "{0:c2}")})
        Me.GridColumnIvaRetenido.Width = 88
        '
        'GridColumnIsrRetenido
        '
        Me.GridColumnIsrRetenido.Caption = "ISR Retenido"
        Me.GridColumnIsrRetenido.DisplayFormat.FormatString = "{0:c2}"
        Me.GridColumnIsrRetenido.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.GridColumnIsrRetenido.FieldName = "IsrRetenido"
        Me.GridColumnIsrRetenido.MinWidth = 30
        Me.GridColumnIsrRetenido.Name = "GridColumnIsrRetenido"
        Me.GridColumnIsrRetenido.OptionsColumn.AllowEdit = False
        Me.GridColumnIsrRetenido.OptionsColumn.ReadOnly = True
        Me.GridColumnIsrRetenido.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "IsrRetenido", "{0:c2}")})
        Me.GridColumnIsrRetenido.Width = 88
        '
        'GridColumnBookId
        '
        Me.GridColumnBookId.Caption = "BookId"
        Me.GridColumnBookId.FieldName = "BookId"
        Me.GridColumnBookId.MinWidth = 30
        Me.GridColumnBookId.Name = "GridColumnBookId"
        Me.GridColumnBookId.OptionsColumn.AllowEdit = False
        Me.GridColumnBookId.OptionsColumn.AllowShowHide = False
        Me.GridColumnBookId.OptionsColumn.AllowSize = False
        Me.GridColumnBookId.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridColumnBookId.OptionsColumn.ReadOnly = True
        Me.GridColumnBookId.Width = 45
        '
        'GridColumnFechaAlta
        '
        Me.GridColumnFechaAlta.Caption = "F. Registro"
        Me.GridColumnFechaAlta.FieldName = "FHA_ALTA"
        Me.GridColumnFechaAlta.MinWidth = 30
        Me.GridColumnFechaAlta.Name = "GridColumnFechaAlta"
        Me.GridColumnFechaAlta.OptionsColumn.AllowEdit = False
        Me.GridColumnFechaAlta.OptionsColumn.ReadOnly = True
        Me.GridColumnFechaAlta.ToolTip = "Fecha Recepción"
        Me.GridColumnFechaAlta.Width = 88
        '
        'GridColumnParidad
        '
        Me.GridColumnParidad.Caption = "Paridad"
        Me.GridColumnParidad.DisplayFormat.FormatString = "{0:c2}"
        Me.GridColumnParidad.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.GridColumnParidad.FieldName = "Paridad"
        Me.GridColumnParidad.MinWidth = 30
        Me.GridColumnParidad.Name = "GridColumnParidad"
        Me.GridColumnParidad.OptionsColumn.AllowEdit = False
        Me.GridColumnParidad.OptionsColumn.ReadOnly = True
        Me.GridColumnParidad.Width = 60
        '
        'GridColumnDepartamento
        '
        Me.GridColumnDepartamento.Caption = "Departamento"
        Me.GridColumnDepartamento.FieldName = "Departamento"
        Me.GridColumnDepartamento.MinWidth = 30
        Me.GridColumnDepartamento.Name = "GridColumnDepartamento"
        Me.GridColumnDepartamento.OptionsColumn.AllowEdit = False
        Me.GridColumnDepartamento.OptionsColumn.ReadOnly = True
        '
        'GridColumnPagadoImage
        '
        Me.GridColumnPagadoImage.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumnPagadoImage.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumnPagadoImage.Caption = "Pagado"
        Me.GridColumnPagadoImage.ColumnEdit = Me.RepositoryItemPictureEdit1
        Me.GridColumnPagadoImage.FieldName = "Image"
        Me.GridColumnPagadoImage.MinWidth = 30
        Me.GridColumnPagadoImage.Name = "GridColumnPagadoImage"
        Me.GridColumnPagadoImage.OptionsColumn.AllowEdit = False
        Me.GridColumnPagadoImage.OptionsColumn.ReadOnly = True
        Me.GridColumnPagadoImage.UnboundType = DevExpress.Data.UnboundColumnType.[Object]
        '
        'RepositoryItemPictureEdit1
        '
        Me.RepositoryItemPictureEdit1.Name = "RepositoryItemPictureEdit1"
        Me.RepositoryItemPictureEdit1.NullText = " "
        '
        'IsInGuardataGridColumn
        '
        Me.IsInGuardataGridColumn.AppearanceHeader.Options.UseTextOptions = True
        Me.IsInGuardataGridColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.IsInGuardataGridColumn.Caption = "Guardata"
        Me.IsInGuardataGridColumn.ColumnEdit = Me.RepositoryItemCheckEdit1
        Me.IsInGuardataGridColumn.FieldName = "IsInGuardata"
        Me.IsInGuardataGridColumn.MinWidth = 30
        Me.IsInGuardataGridColumn.Name = "IsInGuardataGridColumn"
        Me.IsInGuardataGridColumn.OptionsColumn.AllowEdit = False
        Me.IsInGuardataGridColumn.OptionsColumn.ReadOnly = True
        Me.IsInGuardataGridColumn.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum)})
        Me.IsInGuardataGridColumn.Width = 78
        '
        'IsCancelledInGuardataGridColumn
        '
        Me.IsCancelledInGuardataGridColumn.Caption = "Cancelado en Guardata"
        Me.IsCancelledInGuardataGridColumn.ColumnEdit = Me.RepositoryItemCheckEdit1
        Me.IsCancelledInGuardataGridColumn.FieldName = "IsCancelledInGuardata"
        Me.IsCancelledInGuardataGridColumn.MinWidth = 30
        Me.IsCancelledInGuardataGridColumn.Name = "IsCancelledInGuardataGridColumn"
        Me.IsCancelledInGuardataGridColumn.OptionsColumn.AllowEdit = False
        Me.IsCancelledInGuardataGridColumn.OptionsColumn.ReadOnly = True
        Me.IsCancelledInGuardataGridColumn.Width = 112
        '
        'PrincipalRibbonPage
        '
        Me.PrincipalRibbonPage.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.OptionsRibbonPageGroup, Me.DigitlizadorRibbonPageGroup, Me.GuardataRibbonPageGroup, Me.EstatusRibbonPageGroup, Me.RibbonPageGroup1, Me.OtrosRibbonPageGroup})
        Me.PrincipalRibbonPage.Name = "PrincipalRibbonPage"
        Me.PrincipalRibbonPage.Text = "Principal"
        '
        'OptionsRibbonPageGroup
        '
        Me.OptionsRibbonPageGroup.ItemLinks.Add(Me.PreviewBarButtonItem)
        Me.OptionsRibbonPageGroup.ItemLinks.Add(Me.ViewXMLBarButtonItem)
        Me.OptionsRibbonPageGroup.ItemLinks.Add(Me.CancelBarButtonItem)
        Me.OptionsRibbonPageGroup.ItemLinks.Add(Me.ImportCFDBarButtonItem)
        Me.OptionsRibbonPageGroup.ItemLinks.Add(Me.HistorialBarButtonItem)
        Me.OptionsRibbonPageGroup.ItemLinks.Add(Me.btnValidarContraSAT)
        Me.OptionsRibbonPageGroup.ItemLinks.Add(Me.btnValidacionInterna)
        Me.OptionsRibbonPageGroup.ItemLinks.Add(Me.btnComentarios)
        Me.OptionsRibbonPageGroup.ItemLinks.Add(Me.btnReferencia)
        Me.OptionsRibbonPageGroup.ItemLinks.Add(Me.btnPreviewEntrada)
        Me.OptionsRibbonPageGroup.ItemLinks.Add(Me.btnEnvioAcuse)
        Me.OptionsRibbonPageGroup.ItemLinks.Add(Me.btnRelSap)
        Me.OptionsRibbonPageGroup.Name = "OptionsRibbonPageGroup"
        Me.OptionsRibbonPageGroup.Text = "Opciones"
        '
        'PreviewBarButtonItem
        '
        Me.PreviewBarButtonItem.Caption = "Visualizar"
        Me.PreviewBarButtonItem.Id = 7
        Me.PreviewBarButtonItem.ImageOptions.LargeImageIndex = 16
        Me.PreviewBarButtonItem.Name = "PreviewBarButtonItem"
        ToolTipTitleItem1.Text = "Visualización de Factura"
        ToolTipItem1.LeftIndent = 6
        ToolTipItem1.Text = "Muestra en pantalla la factura en su formato de impresión configurada."
        ToolTipTitleItem2.LeftIndent = 6
        ToolTipTitleItem2.Text = "Proveedor Ejemplo"
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        SuperToolTip1.Items.Add(ToolTipItem1)
        SuperToolTip1.Items.Add(ToolTipSeparatorItem1)
        SuperToolTip1.Items.Add(ToolTipTitleItem2)
        Me.PreviewBarButtonItem.SuperTip = SuperToolTip1
        '
        'ViewXMLBarButtonItem
        '
        Me.ViewXMLBarButtonItem.Caption = "Visor XML"
        Me.ViewXMLBarButtonItem.Id = 8
        Me.ViewXMLBarButtonItem.ImageOptions.LargeImageIndex = 17
        Me.ViewXMLBarButtonItem.Name = "ViewXMLBarButtonItem"
        ToolTipTitleItem3.Text = "Visor XML"
        ToolTipItem2.LeftIndent = 6
        ToolTipItem2.Text = "Visualiza el archivo XML de la factura seleccionada."
        ToolTipTitleItem4.LeftIndent = 6
        ToolTipTitleItem4.Text = "Proveedor Ejemplo"
        SuperToolTip2.Items.Add(ToolTipTitleItem3)
        SuperToolTip2.Items.Add(ToolTipItem2)
        SuperToolTip2.Items.Add(ToolTipSeparatorItem2)
        SuperToolTip2.Items.Add(ToolTipTitleItem4)
        Me.ViewXMLBarButtonItem.SuperTip = SuperToolTip2
        '
        'CancelBarButtonItem
        '
        Me.CancelBarButtonItem.Caption = "Cancelar"
        Me.CancelBarButtonItem.Id = 9
        Me.CancelBarButtonItem.ImageOptions.LargeImageIndex = 18
        Me.CancelBarButtonItem.Name = "CancelBarButtonItem"
        ToolTipTitleItem5.Text = "Cancelar Factura"
        ToolTipItem3.LeftIndent = 6
        ToolTipItem3.Text = "Opción para cancelar la factura seleccionada."
        ToolTipTitleItem6.LeftIndent = 6
        ToolTipTitleItem6.Text = "Proveedor Ejemplo"
        SuperToolTip3.Items.Add(ToolTipTitleItem5)
        SuperToolTip3.Items.Add(ToolTipItem3)
        SuperToolTip3.Items.Add(ToolTipSeparatorItem3)
        SuperToolTip3.Items.Add(ToolTipTitleItem6)
        Me.CancelBarButtonItem.SuperTip = SuperToolTip3
        '
        'ImportCFDBarButtonItem
        '
        Me.ImportCFDBarButtonItem.Caption = "Importar CFDs"
        Me.ImportCFDBarButtonItem.Id = 10
        Me.ImportCFDBarButtonItem.ImageOptions.LargeImageIndex = 15
        Me.ImportCFDBarButtonItem.Name = "ImportCFDBarButtonItem"
        ToolTipTitleItem7.Text = "Importar CFD"
        ToolTipItem4.LeftIndent = 6
        ToolTipItem4.Text = "Abrir el módulo de importación de CFDs para las facturas recibidas."
        ToolTipTitleItem8.LeftIndent = 6
        ToolTipTitleItem8.Text = "Proveedor Ejemplo"
        SuperToolTip4.Items.Add(ToolTipTitleItem7)
        SuperToolTip4.Items.Add(ToolTipItem4)
        SuperToolTip4.Items.Add(ToolTipSeparatorItem4)
        SuperToolTip4.Items.Add(ToolTipTitleItem8)
        Me.ImportCFDBarButtonItem.SuperTip = SuperToolTip4
        Me.ImportCFDBarButtonItem.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'HistorialBarButtonItem
        '
        Me.HistorialBarButtonItem.Caption = "Historial"
        Me.HistorialBarButtonItem.Id = 22
        Me.HistorialBarButtonItem.ImageOptions.LargeImageIndex = 29
        Me.HistorialBarButtonItem.Name = "HistorialBarButtonItem"
        Me.HistorialBarButtonItem.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'btnValidarContraSAT
        '
        Me.btnValidarContraSAT.Caption = "Validar en SAT"
        Me.btnValidarContraSAT.Id = 31
        Me.btnValidarContraSAT.ImageOptions.LargeImageIndex = 35
        Me.btnValidarContraSAT.Name = "btnValidarContraSAT"
        '
        'btnValidacionInterna
        '
        Me.btnValidacionInterna.Caption = "Validacion Interna"
        Me.btnValidacionInterna.Id = 33
        Me.btnValidacionInterna.ImageOptions.LargeImageIndex = 36
        Me.btnValidacionInterna.Name = "btnValidacionInterna"
        '
        'btnComentarios
        '
        Me.btnComentarios.Caption = "Agregar Comentario"
        Me.btnComentarios.Id = 34
        Me.btnComentarios.ImageOptions.LargeImageIndex = 9
        Me.btnComentarios.Name = "btnComentarios"
        '
        'btnReferencia
        '
        Me.btnReferencia.Caption = "Agregar Referencia"
        Me.btnReferencia.Id = 38
        Me.btnReferencia.ImageOptions.LargeImageIndex = 9
        Me.btnReferencia.Name = "btnReferencia"
        '
        'btnPreviewEntrada
        '
        Me.btnPreviewEntrada.Caption = "Visualizar PDF Entrada"
        Me.btnPreviewEntrada.Id = 35
        Me.btnPreviewEntrada.ImageOptions.LargeImageIndex = 25
        Me.btnPreviewEntrada.Name = "btnPreviewEntrada"
        '
        'btnEnvioAcuse
        '
        Me.btnEnvioAcuse.Caption = "Enviar Acuse"
        Me.btnEnvioAcuse.Id = 36
        Me.btnEnvioAcuse.ImageOptions.LargeImageIndex = 19
        Me.btnEnvioAcuse.Name = "btnEnvioAcuse"
        '
        'btnRelSap
        '
        Me.btnRelSap.Caption = "Rel SAP"
        Me.btnRelSap.Id = 37
        Me.btnRelSap.ImageOptions.LargeImageIndex = 14
        Me.btnRelSap.Name = "btnRelSap"
        '
        'DigitlizadorRibbonPageGroup
        '
        Me.DigitlizadorRibbonPageGroup.ItemLinks.Add(Me.iDatosExtras)
        Me.DigitlizadorRibbonPageGroup.ItemLinks.Add(Me.CbbBarButtonItem)
        Me.DigitlizadorRibbonPageGroup.ItemLinks.Add(Me.DigitalizacionBarButtonItem)
        Me.DigitlizadorRibbonPageGroup.ItemLinks.Add(Me.AdjuntarPDFBarButtonItem)
        Me.DigitlizadorRibbonPageGroup.Name = "DigitlizadorRibbonPageGroup"
        Me.DigitlizadorRibbonPageGroup.Text = "Digitalizador"
        '
        'iDatosExtras
        '
        Me.iDatosExtras.Caption = "Datos Extras"
        Me.iDatosExtras.Id = 29
        Me.iDatosExtras.ImageOptions.LargeImageIndex = 10
        Me.iDatosExtras.Name = "iDatosExtras"
        '
        'CbbBarButtonItem
        '
        Me.CbbBarButtonItem.Caption = "Ingresar CBB"
        Me.CbbBarButtonItem.Id = 16
        Me.CbbBarButtonItem.ImageOptions.LargeImageIndex = 21
        Me.CbbBarButtonItem.Name = "CbbBarButtonItem"
        Me.CbbBarButtonItem.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'DigitalizacionBarButtonItem
        '
        Me.DigitalizacionBarButtonItem.Caption = "Digitalización"
        Me.DigitalizacionBarButtonItem.Id = 13
        Me.DigitalizacionBarButtonItem.ImageOptions.LargeImageIndex = 20
        Me.DigitalizacionBarButtonItem.Name = "DigitalizacionBarButtonItem"
        '
        'AdjuntarPDFBarButtonItem
        '
        Me.AdjuntarPDFBarButtonItem.Caption = "Adjuntar PDF"
        Me.AdjuntarPDFBarButtonItem.Id = 32
        Me.AdjuntarPDFBarButtonItem.Name = "AdjuntarPDFBarButtonItem"
        '
        'GuardataRibbonPageGroup
        '
        Me.GuardataRibbonPageGroup.ItemLinks.Add(Me.Sent2GuardataBarButtonItem)
        Me.GuardataRibbonPageGroup.Name = "GuardataRibbonPageGroup"
        Me.GuardataRibbonPageGroup.Text = "Guardata"
        Me.GuardataRibbonPageGroup.Visible = False
        '
        'Sent2GuardataBarButtonItem
        '
        Me.Sent2GuardataBarButtonItem.Caption = "Enviar a Guardata"
        Me.Sent2GuardataBarButtonItem.Id = 20
        Me.Sent2GuardataBarButtonItem.ImageOptions.LargeImageIndex = 27
        Me.Sent2GuardataBarButtonItem.Name = "Sent2GuardataBarButtonItem"
        '
        'EstatusRibbonPageGroup
        '
        Me.EstatusRibbonPageGroup.ItemLinks.Add(Me.sbiPagado)
        Me.EstatusRibbonPageGroup.Name = "EstatusRibbonPageGroup"
        Me.EstatusRibbonPageGroup.Text = "Estatus"
        Me.EstatusRibbonPageGroup.Visible = False
        '
        'sbiPagado
        '
        Me.sbiPagado.Caption = "Pagado"
        Me.sbiPagado.Description = "Estado actual dle documento para pago."
        Me.sbiPagado.Hint = "Especifica el estado actual del documento para pago."
        Me.sbiPagado.Id = 24
        Me.sbiPagado.ImageOptions.LargeImageIndex = 31
        Me.sbiPagado.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.iProgramado), New DevExpress.XtraBars.LinkPersistInfo(Me.iPagado), New DevExpress.XtraBars.LinkPersistInfo(Me.iCancelEstatusPaid)})
        Me.sbiPagado.Name = "sbiPagado"
        '
        'iProgramado
        '
        Me.iProgramado.Caption = "Estatus Programado"
        Me.iProgramado.Description = "Establece el estado programado para pago."
        Me.iProgramado.Id = 25
        Me.iProgramado.ImageOptions.ImageIndex = 6
        Me.iProgramado.ImageOptions.LargeImageIndex = 32
        Me.iProgramado.Name = "iProgramado"
        '
        'iPagado
        '
        Me.iPagado.Caption = "Estatus Pagado"
        Me.iPagado.Description = "Establece el estado del documento como pagado."
        Me.iPagado.Id = 21
        Me.iPagado.ImageOptions.ImageIndex = 5
        Me.iPagado.ImageOptions.LargeImageIndex = 33
        Me.iPagado.Name = "iPagado"
        '
        'iCancelEstatusPaid
        '
        Me.iCancelEstatusPaid.Caption = "Remover Estatus"
        Me.iCancelEstatusPaid.Description = "Remueve el estatus programado/pagado"
        Me.iCancelEstatusPaid.Id = 28
        Me.iCancelEstatusPaid.ImageOptions.ImageIndex = 7
        Me.iCancelEstatusPaid.ImageOptions.LargeImageIndex = 34
        Me.iCancelEstatusPaid.Name = "iCancelEstatusPaid"
        '
        'RibbonPageGroup1
        '
        Me.RibbonPageGroup1.ItemLinks.Add(Me.PreviewPrintBarButtonItem)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.ExportBarButtonItem)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.SearchBarButtonItem1)
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        Me.RibbonPageGroup1.Text = "Herramientas"
        '
        'PreviewPrintBarButtonItem
        '
        Me.PreviewPrintBarButtonItem.Caption = "Vista Previa"
        Me.PreviewPrintBarButtonItem.Id = 11
        Me.PreviewPrintBarButtonItem.ImageOptions.LargeImageIndex = 24
        Me.PreviewPrintBarButtonItem.Name = "PreviewPrintBarButtonItem"
        ToolTipTitleItem9.Text = "Previo"
        ToolTipItem5.LeftIndent = 6
        ToolTipItem5.Text = "Enviar los datos del cubo a una vista preeliminar."
        ToolTipTitleItem10.LeftIndent = 6
        ToolTipTitleItem10.Text = "Proveedor Ejemplo"
        SuperToolTip5.Items.Add(ToolTipTitleItem9)
        SuperToolTip5.Items.Add(ToolTipItem5)
        SuperToolTip5.Items.Add(ToolTipSeparatorItem5)
        SuperToolTip5.Items.Add(ToolTipTitleItem10)
        Me.PreviewPrintBarButtonItem.SuperTip = SuperToolTip5
        '
        'ExportBarButtonItem
        '
        Me.ExportBarButtonItem.Caption = "Exportar a Excel"
        Me.ExportBarButtonItem.Id = 12
        Me.ExportBarButtonItem.ImageOptions.LargeImageIndex = 23
        Me.ExportBarButtonItem.Name = "ExportBarButtonItem"
        ToolTipTitleItem11.Text = "Exportar a excel"
        ToolTipItem6.LeftIndent = 6
        ToolTipItem6.Text = "Exportar  la vista actual a un archivo de excel."
        ToolTipTitleItem12.LeftIndent = 6
        ToolTipTitleItem12.Text = "Proveedor Ejemplo"
        SuperToolTip6.Items.Add(ToolTipTitleItem11)
        SuperToolTip6.Items.Add(ToolTipItem6)
        SuperToolTip6.Items.Add(ToolTipSeparatorItem6)
        SuperToolTip6.Items.Add(ToolTipTitleItem12)
        Me.ExportBarButtonItem.SuperTip = SuperToolTip6
        '
        'SearchBarButtonItem1
        '
        Me.SearchBarButtonItem1.Caption = "Buscar"
        Me.SearchBarButtonItem1.Id = 17
        Me.SearchBarButtonItem1.ImageOptions.LargeImageIndex = 22
        Me.SearchBarButtonItem1.Name = "SearchBarButtonItem1"
        '
        'OtrosRibbonPageGroup
        '
        Me.OtrosRibbonPageGroup.ItemLinks.Add(Me.ExportXmlBarButtonItem)
        Me.OtrosRibbonPageGroup.ItemLinks.Add(Me.ExportPdfBarButtonItem)
        Me.OtrosRibbonPageGroup.Name = "OtrosRibbonPageGroup"
        Me.OtrosRibbonPageGroup.Text = "Otras Herramientas"
        '
        'ExportXmlBarButtonItem
        '
        Me.ExportXmlBarButtonItem.Caption = "Exportar XML"
        Me.ExportXmlBarButtonItem.Id = 18
        Me.ExportXmlBarButtonItem.ImageOptions.LargeImageIndex = 26
        Me.ExportXmlBarButtonItem.Name = "ExportXmlBarButtonItem"
        '
        'ExportPdfBarButtonItem
        '
        Me.ExportPdfBarButtonItem.Caption = "Exportar PDF"
        Me.ExportPdfBarButtonItem.Id = 19
        Me.ExportPdfBarButtonItem.ImageOptions.LargeImageIndex = 25
        Me.ExportPdfBarButtonItem.Name = "ExportPdfBarButtonItem"
        '
        'LargeImageCollection
        '
        Me.LargeImageCollection.ImageSize = New System.Drawing.Size(32, 32)
        Me.LargeImageCollection.ImageStream = CType(resources.GetObject("LargeImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.LargeImageCollection.Images.SetKeyName(0, "Report Edit 2.png")
        Me.LargeImageCollection.Images.SetKeyName(1, "Save 2.png")
        Me.LargeImageCollection.Images.SetKeyName(2, "Books 3 Add.png")
        Me.LargeImageCollection.Images.SetKeyName(3, "exit_32_hot.png")
        Me.LargeImageCollection.Images.SetKeyName(4, "Data 0 Sitemap.png")
        Me.LargeImageCollection.Images.SetKeyName(5, "Search-Engines.png")
        Me.LargeImageCollection.Images.SetKeyName(6, "ExcelIcon64.png")
        Me.LargeImageCollection.Images.SetKeyName(7, "Printer.png")
        Me.LargeImageCollection.Images.SetKeyName(8, "Printer Search.png")
        Me.LargeImageCollection.Images.SetKeyName(9, "Document 2 Add.png")
        Me.LargeImageCollection.Images.SetKeyName(10, "Document 2 Edit 2.png")
        Me.LargeImageCollection.Images.SetKeyName(11, "Security Security.png")
        Me.LargeImageCollection.Images.SetKeyName(12, "Security Delete.png")
        Me.LargeImageCollection.Images.SetKeyName(13, "add_24.png")
        Me.LargeImageCollection.Images.SetKeyName(14, "Documents Forward.png")
        Me.LargeImageCollection.Images.SetKeyName(15, "Documents Down.png")
        Me.LargeImageCollection.Images.SetKeyName(16, "Documents Search.png")
        Me.LargeImageCollection.Images.SetKeyName(17, "XML Data 1.png")
        Me.LargeImageCollection.Images.SetKeyName(18, "Documents Delete.png")
        Me.LargeImageCollection.Images.SetKeyName(19, "Email Send.png")
        Me.LargeImageCollection.Images.SetKeyName(20, "scanner_32x32.png")
        Me.LargeImageCollection.Images.SetKeyName(21, "Barcode Progress.png")
        Me.LargeImageCollection.Images.SetKeyName(22, "Search.png")
        Me.LargeImageCollection.Images.SetKeyName(23, "Excel.png")
        Me.LargeImageCollection.Images.SetKeyName(24, "Printer.png")
        Me.LargeImageCollection.Images.SetKeyName(25, "ACP_PDF%202_file_document.png")
        Me.LargeImageCollection.Images.SetKeyName(26, "xml.png")
        Me.LargeImageCollection.Images.SetKeyName(27, "guardata-01.png")
        Me.LargeImageCollection.Images.SetKeyName(28, "Symbol Check.png")
        Me.LargeImageCollection.Images.SetKeyName(29, "1431575904_history.png")
        Me.LargeImageCollection.Images.SetKeyName(30, "Wiki_warning_amber.png")
        Me.LargeImageCollection.Images.SetKeyName(31, "check_add_32x32.png")
        Me.LargeImageCollection.Images.SetKeyName(32, "check_total_32x32.png")
        Me.LargeImageCollection.Images.SetKeyName(33, "check_check_32x32 .png")
        Me.LargeImageCollection.Images.SetKeyName(34, "check_delete_32x32.png")
        Me.LargeImageCollection.Images.SetKeyName(35, "isat.png")
        Me.LargeImageCollection.Images.SetKeyName(36, "Document 2 Check.png")
        '
        'SmallImageCollection
        '
        Me.SmallImageCollection.ImageStream = CType(resources.GetObject("SmallImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.SmallImageCollection.Images.SetKeyName(0, "Search.png")
        Me.SmallImageCollection.Images.SetKeyName(1, "FilterStart_16x16.png")
        Me.SmallImageCollection.Images.SetKeyName(2, "check_add_32x32.png")
        Me.SmallImageCollection.Images.SetKeyName(3, "check_check_32x32 .png")
        Me.SmallImageCollection.Images.SetKeyName(4, "check_total_32x32.png")
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.lblUsuario)
        Me.PanelControl1.Controls.Add(Me.MonthLabelControl)
        Me.PanelControl1.Controls.Add(Me.YearLabelControl)
        Me.PanelControl1.Controls.Add(Me.SearchBarButtonItem)
        Me.PanelControl1.Controls.Add(Me.YearBarEditItem)
        Me.PanelControl1.Controls.Add(Me.MonthBarEditItem)
        Me.PanelControl1.Controls.Add(Me.UsrTextEdit)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl1.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(1465, 57)
        Me.PanelControl1.TabIndex = 0
        '
        'lblUsuario
        '
        Me.lblUsuario.Location = New System.Drawing.Point(14, 15)
        Me.lblUsuario.Margin = New System.Windows.Forms.Padding(4)
        Me.lblUsuario.Name = "lblUsuario"
        Me.lblUsuario.Size = New System.Drawing.Size(60, 19)
        Me.lblUsuario.TabIndex = 12
        Me.lblUsuario.Text = "Usuario:"
        '
        'MonthLabelControl
        '
        Me.MonthLabelControl.Location = New System.Drawing.Point(644, 15)
        Me.MonthLabelControl.Margin = New System.Windows.Forms.Padding(4)
        Me.MonthLabelControl.Name = "MonthLabelControl"
        Me.MonthLabelControl.Size = New System.Drawing.Size(72, 19)
        Me.MonthLabelControl.TabIndex = 10
        Me.MonthLabelControl.Text = "Fecha Fin:"
        '
        'YearLabelControl
        '
        Me.YearLabelControl.Location = New System.Drawing.Point(333, 15)
        Me.YearLabelControl.Margin = New System.Windows.Forms.Padding(4)
        Me.YearLabelControl.Name = "YearLabelControl"
        Me.YearLabelControl.Size = New System.Drawing.Size(90, 19)
        Me.YearLabelControl.TabIndex = 8
        Me.YearLabelControl.Text = "Fecha Inicio:"
        '
        'SearchBarButtonItem
        '
        Me.SearchBarButtonItem.Location = New System.Drawing.Point(938, 9)
        Me.SearchBarButtonItem.Margin = New System.Windows.Forms.Padding(4)
        Me.SearchBarButtonItem.Name = "SearchBarButtonItem"
        Me.SearchBarButtonItem.Size = New System.Drawing.Size(112, 34)
        Me.SearchBarButtonItem.TabIndex = 7
        Me.SearchBarButtonItem.Text = "Buscar"
        '
        'YearBarEditItem
        '
        Me.YearBarEditItem.EditValue = Nothing
        Me.YearBarEditItem.Location = New System.Drawing.Point(434, 10)
        Me.YearBarEditItem.Margin = New System.Windows.Forms.Padding(4)
        Me.YearBarEditItem.Name = "YearBarEditItem"
        Me.YearBarEditItem.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.YearBarEditItem.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.YearBarEditItem.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered
        Me.YearBarEditItem.Properties.Mask.EditMask = "(0[1-9]|[12][0-9]|3[01])-(0[1-9]|1[012])-[0-9][0-9][0-9][0-9]"
        Me.YearBarEditItem.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
        Me.YearBarEditItem.Properties.Mask.ShowPlaceHolders = False
        Me.YearBarEditItem.Size = New System.Drawing.Size(184, 26)
        Me.YearBarEditItem.TabIndex = 9
        '
        'MonthBarEditItem
        '
        Me.MonthBarEditItem.EditValue = Nothing
        Me.MonthBarEditItem.Location = New System.Drawing.Point(728, 10)
        Me.MonthBarEditItem.Margin = New System.Windows.Forms.Padding(4)
        Me.MonthBarEditItem.Name = "MonthBarEditItem"
        Me.MonthBarEditItem.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.MonthBarEditItem.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.MonthBarEditItem.Properties.Mask.EditMask = "(0[1-9]|[12][0-9]|3[01])-(0[1-9]|1[012])-[0-9][0-9][0-9][0-9]"
        Me.MonthBarEditItem.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
        Me.MonthBarEditItem.Properties.Mask.ShowPlaceHolders = False
        Me.MonthBarEditItem.Size = New System.Drawing.Size(201, 26)
        Me.MonthBarEditItem.TabIndex = 11
        '
        'UsrTextEdit
        '
        Me.UsrTextEdit.Location = New System.Drawing.Point(84, 9)
        Me.UsrTextEdit.Margin = New System.Windows.Forms.Padding(4)
        Me.UsrTextEdit.MenuManager = Me.RibbonControl
        Me.UsrTextEdit.Name = "UsrTextEdit"
        Me.UsrTextEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.UsrTextEdit.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("LOGIN", "Usuario")})
        Me.UsrTextEdit.Properties.NullText = ""
        Me.UsrTextEdit.Properties.PopupSizeable = False
        Me.UsrTextEdit.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Me.UsrTextEdit.Size = New System.Drawing.Size(240, 26)
        Me.UsrTextEdit.TabIndex = 13
        '
        'bbtnAutoFilter
        '
        Me.bbtnAutoFilter.Caption = "Filtro"
        Me.bbtnAutoFilter.Id = 30
        Me.bbtnAutoFilter.ImageOptions.ImageIndex = 1
        Me.bbtnAutoFilter.Name = "bbtnAutoFilter"
        '
        'XtraProgressControl1
        '
        Me.XtraProgressControl1.Location = New System.Drawing.Point(472, 194)
        Me.XtraProgressControl1.Margin = New System.Windows.Forms.Padding(6)
        Me.XtraProgressControl1.MaxValue = 100
        Me.XtraProgressControl1.MinValue = 0
        Me.XtraProgressControl1.Name = "XtraProgressControl1"
        Me.XtraProgressControl1.ShowPorcentage = False
        Me.XtraProgressControl1.Size = New System.Drawing.Size(225, 219)
        Me.XtraProgressControl1.Step = 0
        Me.XtraProgressControl1.TabIndex = 7
        Me.XtraProgressControl1.Value = 0
        '
        'GridControl2
        '
        Me.GridControl2.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl2.Location = New System.Drawing.Point(0, 590)
        Me.GridControl2.MainView = Me.GridView2
        Me.GridControl2.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl2.MenuManager = Me.RibbonControl
        Me.GridControl2.Name = "GridControl2"
        Me.GridControl2.Size = New System.Drawing.Size(18, 15)
        Me.GridControl2.TabIndex = 8
        Me.GridControl2.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView2})
        Me.GridControl2.Visible = False
        '
        'GridView2
        '
        Me.GridView2.DetailHeight = 512
        Me.GridView2.FixedLineWidth = 3
        Me.GridView2.GridControl = Me.GridControl2
        Me.GridView2.Name = "GridView2"
        '
        'ProgressPanel1
        '
        Me.ProgressPanel1.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ProgressPanel1.Appearance.Options.UseBackColor = True
        Me.ProgressPanel1.AppearanceCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.ProgressPanel1.AppearanceCaption.Options.UseFont = True
        Me.ProgressPanel1.AppearanceDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ProgressPanel1.AppearanceDescription.Options.UseFont = True
        Me.ProgressPanel1.Caption = "Espere un momento"
        Me.ProgressPanel1.Description = "Validando Facturas ..."
        Me.ProgressPanel1.Location = New System.Drawing.Point(706, 263)
        Me.ProgressPanel1.Margin = New System.Windows.Forms.Padding(4)
        Me.ProgressPanel1.Name = "ProgressPanel1"
        Me.ProgressPanel1.Size = New System.Drawing.Size(468, 98)
        Me.ProgressPanel1.TabIndex = 9
        Me.ProgressPanel1.Text = "ProgressPanel1"
        Me.ProgressPanel1.UseWaitCursor = True
        Me.ProgressPanel1.Visible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'ReceivedInvoicesForm2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 19.0!)
        Me.ClientSize = New System.Drawing.Size(1465, 846)
        Me.IconOptions.Icon = CType(resources.GetObject("xFEC630013.IconOptions.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(6)
        Me.Name = "xFEC630013"
        Me.Text = "Facturas Recibidas"
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClientPanel.ResumeLayout(False)
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PagosGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PCanceladosRepositoryItemCheckEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LargeImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SmallImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        Me.PanelControl1.PerformLayout()
        CType(Me.YearBarEditItem.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YearBarEditItem.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MonthBarEditItem.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MonthBarEditItem.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UsrTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
