Imports DevExpress.XtraGrid
Imports LORVAVEX.MINETRA.WinForms
Imports LORVAVEX.MINETRA.Satelites.Facturak

Partial Class ReceivedInvoicesForm
    Inherits eBookGeneralRibbonForm

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReceivedInvoicesForm))
        Dim GridLevelNode1 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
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
        GridView3 = New DevExpress.XtraGrid.Views.Grid.GridView()
        PUUIDGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        RelGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        PIdGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        PFechaGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        ImporteGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        PSerieGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        PBookGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        FolioNumberGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        IsCancelledGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        PCanceladosRepositoryItemCheckEdit = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        GridControl1 = New DevExpress.XtraGrid.GridControl()
        GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        GridColumnEmail = New DevExpress.XtraGrid.Columns.GridColumn()
        GridColumnSerie = New DevExpress.XtraGrid.Columns.GridColumn()
        GridColumnFolio = New DevExpress.XtraGrid.Columns.GridColumn()
        GridColumnFecha = New DevExpress.XtraGrid.Columns.GridColumn()
        EmisorClaveGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        GridColumnRfc = New DevExpress.XtraGrid.Columns.GridColumn()
        GridColumnRazonSocial = New DevExpress.XtraGrid.Columns.GridColumn()
        GridColumnSubtotal = New DevExpress.XtraGrid.Columns.GridColumn()
        GridColumnDescuento = New DevExpress.XtraGrid.Columns.GridColumn()
        GridColumnIVA = New DevExpress.XtraGrid.Columns.GridColumn()
        GridColumnIvaRetenido = New DevExpress.XtraGrid.Columns.GridColumn()
        GridColumnIsrRetenido = New DevExpress.XtraGrid.Columns.GridColumn()
        GridColumnTotal = New DevExpress.XtraGrid.Columns.GridColumn()
        GridColumnCancelado = New DevExpress.XtraGrid.Columns.GridColumn()
        IsCancelledSATGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        GridColumnId = New DevExpress.XtraGrid.Columns.GridColumn()
        GridColumnUsuario = New DevExpress.XtraGrid.Columns.GridColumn()
        GridColumnBookId = New DevExpress.XtraGrid.Columns.GridColumn()
        GridColumnFechaAlta = New DevExpress.XtraGrid.Columns.GridColumn()
        GridColumnUUID = New DevExpress.XtraGrid.Columns.GridColumn()
        GridColumnMoneda = New DevExpress.XtraGrid.Columns.GridColumn()
        GridColumnParidad = New DevExpress.XtraGrid.Columns.GridColumn()
        GridColumnDepartamento = New DevExpress.XtraGrid.Columns.GridColumn()
        GridColumnPagadoImage = New DevExpress.XtraGrid.Columns.GridColumn()
        IsInGuardataGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        IsCancelledInGuardataGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        GridColumnSucursal = New DevExpress.XtraGrid.Columns.GridColumn()
        LayoutView1 = New DevExpress.XtraGrid.Views.Layout.LayoutView()
        LayoutViewColumn1 = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        layoutViewField_PUUIDGridColumn = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        LayoutViewColumn2 = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        layoutViewField_RelGridColumn = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        LayoutViewColumn3 = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        layoutViewField_PIdGridColumn = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        LayoutViewColumn4 = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        layoutViewField_PFechaGridColumn = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        LayoutViewColumn5 = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        layoutViewField_ImporteGridColumn = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        LayoutViewColumn6 = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        layoutViewField_PSerieGridColumn = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        LayoutViewColumn7 = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        layoutViewField_PBookGridColumn = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        LayoutViewColumn8 = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        layoutViewField_FolioNumberGridColumn = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        LayoutViewColumn9 = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        layoutViewField_IsCancelledGridColumn = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        LayoutViewCard1 = New DevExpress.XtraGrid.Views.Layout.LayoutViewCard()
        AdvBandedGridView1 = New DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView()
        GridBand1 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        BandedGridColumn1 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        BandedGridColumn2 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        BandedGridColumn3 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        BandedGridColumn4 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        BandedGridColumn5 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        BandedGridColumn6 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        BandedGridColumn7 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        BandedGridColumn8 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        BandedGridColumn9 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        BandedGridView1 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridView()
        GridBand2 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        BandedGridColumn10 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        BandedGridColumn11 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        BandedGridColumn12 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        BandedGridColumn13 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        BandedGridColumn14 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        BandedGridColumn15 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        BandedGridColumn16 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        BandedGridColumn17 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        BandedGridColumn18 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        GridView4 = New DevExpress.XtraGrid.Views.Grid.GridView()
        GridColumn1 = New DevExpress.XtraGrid.Columns.GridColumn()
        GridColumn2 = New DevExpress.XtraGrid.Columns.GridColumn()
        GridColumn3 = New DevExpress.XtraGrid.Columns.GridColumn()
        GridColumn4 = New DevExpress.XtraGrid.Columns.GridColumn()
        GridColumn5 = New DevExpress.XtraGrid.Columns.GridColumn()
        GridColumn6 = New DevExpress.XtraGrid.Columns.GridColumn()
        GridColumn7 = New DevExpress.XtraGrid.Columns.GridColumn()
        GridColumn8 = New DevExpress.XtraGrid.Columns.GridColumn()
        GridColumn9 = New DevExpress.XtraGrid.Columns.GridColumn()
        PagadoImageCollection = New DevExpress.Utils.ImageCollection(components)
        RepositoryItemPictureEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        SmallImageCollection = New DevExpress.Utils.ImageCollection(components)
        PrincipalRibbonPage = New DevExpress.XtraBars.Ribbon.RibbonPage()
        OptionsRibbonPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        PreviewBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        ViewXMLBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        CancelBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        ImportCFDBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        HistorialBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        btnValidarContraSAT = New DevExpress.XtraBars.BarButtonItem()
        EnviaAcuseBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        DigitlizadorRibbonPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        iDatosExtras = New DevExpress.XtraBars.BarButtonItem()
        CbbBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        DigitalizacionBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        AdjuntarPDFBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        GuardataRibbonPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Sent2GuardataBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        EstatusRibbonPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        sbiPagado = New DevExpress.XtraBars.BarSubItem()
        iProgramado = New DevExpress.XtraBars.BarButtonItem()
        iPagado = New DevExpress.XtraBars.BarButtonItem()
        iCancelEstatusPaid = New DevExpress.XtraBars.BarButtonItem()
        RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        PreviewPrintBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        ExportBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        SearchBarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        OtrosRibbonPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        ExportXmlBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        ExportPdfBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        LargeImageCollection = New DevExpress.Utils.ImageCollection(components)
        PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        MonthBarEditItem = New DevExpress.XtraEditors.ComboBoxEdit()
        MonthLabelControl = New DevExpress.XtraEditors.LabelControl()
        YearBarEditItem = New DevExpress.XtraEditors.SpinEdit()
        YearLabelControl = New DevExpress.XtraEditors.LabelControl()
        SearchBarButtonItem = New DevExpress.XtraEditors.SimpleButton()
        bbtnAutoFilter = New DevExpress.XtraBars.BarButtonItem()
        SplashScreenManager1 = New DevExpress.XtraSplashScreen.SplashScreenManager(Me, GetType(LORVAVEX.MINETRA.WinForms.WaitForm1), True, True)
        CachedRpt_Fctrk_CFDsListado1 = New CachedRpt_Fctrk_CFDsListado()
        XtraProgressControl1 = New XtraProgressControl()
        CachedRpt_Fctrk_CFDsListado2 = New CachedRpt_Fctrk_CFDsListado()
        GridControl2 = New DevExpress.XtraGrid.GridControl()
        GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        CachedRpt_Fctrk_CFDsListado3 = New CachedRpt_Fctrk_CFDsListado()
        CachedRpt_Fctrk_CFDsListado4 = New CachedRpt_Fctrk_CFDsListado()
        CachedRpt_Fctrk_CFDsListado5 = New CachedRpt_Fctrk_CFDsListado()
        ProgressPanel1 = New DevExpress.XtraWaitForm.ProgressPanel()
        CType(RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(ClientPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        ClientPanel.SuspendLayout()
        CType(GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(GridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(PCanceladosRepositoryItemCheckEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(LayoutView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(layoutViewField_PUUIDGridColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(layoutViewField_RelGridColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(layoutViewField_PIdGridColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(layoutViewField_PFechaGridColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(layoutViewField_ImporteGridColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(layoutViewField_PSerieGridColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(layoutViewField_PBookGridColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(layoutViewField_FolioNumberGridColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(layoutViewField_IsCancelledGridColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(LayoutViewCard1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(AdvBandedGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(BandedGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(GridView4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(PagadoImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(SmallImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(LargeImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        PanelControl1.SuspendLayout()
        CType(MonthBarEditItem.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(YearBarEditItem.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(GridControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' RibbonControl
        ' 
        RibbonControl.ApplicationButtonImageOptions.Image = CType(resources.GetObject("RibbonControl.ApplicationButtonImageOptions.Image"), System.Drawing.Image)
        RibbonControl.ExpandCollapseItem.Id = 0
        RibbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {PreviewBarButtonItem, ViewXMLBarButtonItem, CancelBarButtonItem, ImportCFDBarButtonItem, PreviewPrintBarButtonItem, ExportBarButtonItem, DigitalizacionBarButtonItem, CbbBarButtonItem, SearchBarButtonItem1, ExportXmlBarButtonItem, ExportPdfBarButtonItem, Sent2GuardataBarButtonItem, iPagado, HistorialBarButtonItem, sbiPagado, iProgramado, iCancelEstatusPaid, iDatosExtras, btnValidarContraSAT, AdjuntarPDFBarButtonItem, EnviaAcuseBarButtonItem})
        RibbonControl.LargeImages = LargeImageCollection
        RibbonControl.Margin = New Padding(6)
        RibbonControl.MaxItemId = 34
        RibbonControl.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {PrincipalRibbonPage})
        RibbonControl.SearchEditItem.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Far
        RibbonControl.SearchEditItem.EditWidth = 150
        RibbonControl.SearchEditItem.Id = -5000
        RibbonControl.SearchEditItem.ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        RibbonControl.Size = New Size(1789, 204)
        RibbonControl.Toolbar.ShowCustomizeItem = False
        ' 
        ' ClientPanel
        ' 
        ClientPanel.Controls.Add(ProgressPanel1)
        ClientPanel.Controls.Add(GridControl2)
        ClientPanel.Controls.Add(GridControl1)
        ClientPanel.Controls.Add(PanelControl1)
        ClientPanel.Controls.Add(XtraProgressControl1)
        ClientPanel.Location = New Point(0, 204)
        ClientPanel.Margin = New Padding(6)
        ClientPanel.Size = New Size(1789, 610)
        ' 
        ' GeneralSmallImageCollection
        ' 
        GeneralSmallImageCollection.ImageStream = CType(resources.GetObject("GeneralSmallImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        GeneralSmallImageCollection.Images.SetKeyName(0, "exit_24_hot.png")
        GeneralSmallImageCollection.Images.SetKeyName(1, "user_32.png")
        GeneralSmallImageCollection.Images.SetKeyName(2, "win_32_hot.png")
        GeneralSmallImageCollection.Images.SetKeyName(3, "Help.png")
        GeneralSmallImageCollection.Images.SetKeyName(4, "check_add_32x32.png")
        GeneralSmallImageCollection.Images.SetKeyName(5, "check_check_32x32 .png")
        GeneralSmallImageCollection.Images.SetKeyName(6, "check_total_32x32.png")
        GeneralSmallImageCollection.Images.SetKeyName(7, "check_delete_32x32.png")
        ' 
        ' GridView3
        ' 
        GridView3.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {PUUIDGridColumn, RelGridColumn, PIdGridColumn, PFechaGridColumn, ImporteGridColumn, PSerieGridColumn, PBookGridColumn, FolioNumberGridColumn, IsCancelledGridColumn})
        GridView3.DetailHeight = 512
        GridView3.FixedLineWidth = 3
        GridView3.GridControl = GridControl1
        GridView3.Name = "GridView3"
        ' 
        ' PUUIDGridColumn
        ' 
        PUUIDGridColumn.Caption = "UUID"
        PUUIDGridColumn.FieldName = "PUUID"
        PUUIDGridColumn.MinWidth = 30
        PUUIDGridColumn.Name = "PUUIDGridColumn"
        PUUIDGridColumn.OptionsColumn.AllowEdit = False
        PUUIDGridColumn.Visible = True
        PUUIDGridColumn.VisibleIndex = 0
        PUUIDGridColumn.Width = 112
        ' 
        ' RelGridColumn
        ' 
        RelGridColumn.Caption = "UUIDRel"
        RelGridColumn.FieldName = "UUID"
        RelGridColumn.MinWidth = 30
        RelGridColumn.Name = "RelGridColumn"
        RelGridColumn.OptionsColumn.AllowEdit = False
        RelGridColumn.Width = 112
        ' 
        ' PIdGridColumn
        ' 
        PIdGridColumn.Caption = "Id"
        PIdGridColumn.FieldName = "PId"
        PIdGridColumn.MinWidth = 30
        PIdGridColumn.Name = "PIdGridColumn"
        PIdGridColumn.OptionsColumn.AllowEdit = False
        PIdGridColumn.Width = 112
        ' 
        ' PFechaGridColumn
        ' 
        PFechaGridColumn.Caption = "Fecha"
        PFechaGridColumn.FieldName = "PFecha"
        PFechaGridColumn.MinWidth = 30
        PFechaGridColumn.Name = "PFechaGridColumn"
        PFechaGridColumn.OptionsColumn.AllowEdit = False
        PFechaGridColumn.Visible = True
        PFechaGridColumn.VisibleIndex = 1
        PFechaGridColumn.Width = 112
        ' 
        ' ImporteGridColumn
        ' 
        ImporteGridColumn.Caption = "Importe"
        ImporteGridColumn.FieldName = "PImporte"
        ImporteGridColumn.MinWidth = 30
        ImporteGridColumn.Name = "ImporteGridColumn"
        ImporteGridColumn.OptionsColumn.AllowEdit = False
        ImporteGridColumn.Visible = True
        ImporteGridColumn.VisibleIndex = 2
        ImporteGridColumn.Width = 112
        ' 
        ' PSerieGridColumn
        ' 
        PSerieGridColumn.Caption = "Serie"
        PSerieGridColumn.FieldName = "FolioSeries"
        PSerieGridColumn.MinWidth = 30
        PSerieGridColumn.Name = "PSerieGridColumn"
        PSerieGridColumn.OptionsColumn.AllowEdit = False
        PSerieGridColumn.Visible = True
        PSerieGridColumn.VisibleIndex = 3
        PSerieGridColumn.Width = 112
        ' 
        ' PBookGridColumn
        ' 
        PBookGridColumn.Caption = "BookID"
        PBookGridColumn.FieldName = "PBookId"
        PBookGridColumn.MinWidth = 30
        PBookGridColumn.Name = "PBookGridColumn"
        PBookGridColumn.OptionsColumn.AllowEdit = False
        PBookGridColumn.Width = 112
        ' 
        ' FolioNumberGridColumn
        ' 
        FolioNumberGridColumn.Caption = "Folio"
        FolioNumberGridColumn.FieldName = "FolioNumber"
        FolioNumberGridColumn.MinWidth = 30
        FolioNumberGridColumn.Name = "FolioNumberGridColumn"
        FolioNumberGridColumn.OptionsColumn.AllowEdit = False
        FolioNumberGridColumn.Visible = True
        FolioNumberGridColumn.VisibleIndex = 4
        FolioNumberGridColumn.Width = 112
        ' 
        ' IsCancelledGridColumn
        ' 
        IsCancelledGridColumn.Caption = "Cancelado"
        IsCancelledGridColumn.ColumnEdit = PCanceladosRepositoryItemCheckEdit
        IsCancelledGridColumn.FieldName = "IsCancelled"
        IsCancelledGridColumn.MinWidth = 30
        IsCancelledGridColumn.Name = "IsCancelledGridColumn"
        IsCancelledGridColumn.OptionsColumn.AllowEdit = False
        IsCancelledGridColumn.Visible = True
        IsCancelledGridColumn.VisibleIndex = 5
        IsCancelledGridColumn.Width = 112
        ' 
        ' PCanceladosRepositoryItemCheckEdit
        ' 
        PCanceladosRepositoryItemCheckEdit.AutoHeight = False
        PCanceladosRepositoryItemCheckEdit.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Style16
        PCanceladosRepositoryItemCheckEdit.ImageOptions.ImageChecked = My.Resources.Resources.Delete
        PCanceladosRepositoryItemCheckEdit.Name = "PCanceladosRepositoryItemCheckEdit"
        ' 
        ' GridControl1
        ' 
        GridControl1.Dock = DockStyle.Fill
        GridControl1.EmbeddedNavigator.Margin = New Padding(4)
        GridLevelNode1.LevelTemplate = GridView3
        GridLevelNode1.RelationName = "Pagos"
        GridControl1.LevelTree.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {GridLevelNode1})
        GridControl1.Location = New Point(0, 57)
        GridControl1.MainView = GridView1
        GridControl1.Margin = New Padding(4)
        GridControl1.MenuManager = RibbonControl
        GridControl1.Name = "GridControl1"
        GridControl1.Size = New Size(1789, 553)
        GridControl1.TabIndex = 1
        GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {GridView1, LayoutView1, AdvBandedGridView1, BandedGridView1, GridView4, GridView3})
        ' 
        ' GridView1
        ' 
        GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {GridColumnEmail, GridColumnSerie, GridColumnFolio, GridColumnFecha, EmisorClaveGridColumn, GridColumnRfc, GridColumnRazonSocial, GridColumnSubtotal, GridColumnDescuento, GridColumnIVA, GridColumnIvaRetenido, GridColumnIsrRetenido, GridColumnTotal, GridColumnCancelado, IsCancelledSATGridColumn, GridColumnId, GridColumnUsuario, GridColumnBookId, GridColumnFechaAlta, GridColumnUUID, GridColumnMoneda, GridColumnParidad, GridColumnDepartamento, GridColumnPagadoImage, IsInGuardataGridColumn, IsCancelledInGuardataGridColumn, GridColumnSucursal})
        GridView1.DetailHeight = 512
        GridView1.FixedLineWidth = 3
        GridView1.GridControl = GridControl1
        GridView1.GroupSummary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Sum, "IsInGuardata", IsInGuardataGridColumn, ""), New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Sum, "SubTotal", GridColumnSubtotal, "{0:c2}"), New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Sum, "IVA", GridColumnIVA, "{0:c2}"), New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Sum, "IvaRetenido", GridColumnIvaRetenido, "{0:c2}"), New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Sum, "IsrRetenido", GridColumnIsrRetenido, "{0:c2}"), New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Sum, "Total", GridColumnTotal, "{0:c2}")})
        GridView1.Name = "GridView1"
        GridView1.OptionsView.ShowFooter = True
        ' 
        ' GridColumnEmail
        ' 
        GridColumnEmail.Caption = "Email"
        GridColumnEmail.FieldName = "Email"
        GridColumnEmail.MinWidth = 30
        GridColumnEmail.Name = "GridColumnEmail"
        GridColumnEmail.Visible = True
        GridColumnEmail.VisibleIndex = 0
        GridColumnEmail.Width = 73
        ' 
        ' GridColumnSerie
        ' 
        GridColumnSerie.Caption = "Serie"
        GridColumnSerie.FieldName = "FolioSeries"
        GridColumnSerie.MinWidth = 30
        GridColumnSerie.Name = "GridColumnSerie"
        GridColumnSerie.OptionsColumn.AllowEdit = False
        GridColumnSerie.OptionsColumn.ReadOnly = True
        GridColumnSerie.Visible = True
        GridColumnSerie.VisibleIndex = 1
        GridColumnSerie.Width = 73
        ' 
        ' GridColumnFolio
        ' 
        GridColumnFolio.Caption = "Folio"
        GridColumnFolio.FieldName = "FolioNumber"
        GridColumnFolio.MinWidth = 30
        GridColumnFolio.Name = "GridColumnFolio"
        GridColumnFolio.OptionsColumn.AllowEdit = False
        GridColumnFolio.OptionsColumn.ReadOnly = True
        GridColumnFolio.Visible = True
        GridColumnFolio.VisibleIndex = 2
        GridColumnFolio.Width = 73
        ' 
        ' GridColumnFecha
        ' 
        GridColumnFecha.Caption = "F. Facturación"
        GridColumnFecha.FieldName = "InvoiceDate"
        GridColumnFecha.MinWidth = 30
        GridColumnFecha.Name = "GridColumnFecha"
        GridColumnFecha.OptionsColumn.AllowEdit = False
        GridColumnFecha.OptionsColumn.ReadOnly = True
        GridColumnFecha.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Count)})
        GridColumnFecha.Visible = True
        GridColumnFecha.VisibleIndex = 3
        GridColumnFecha.Width = 73
        ' 
        ' EmisorClaveGridColumn
        ' 
        EmisorClaveGridColumn.Caption = "Clave"
        EmisorClaveGridColumn.FieldName = "EmisorClave"
        EmisorClaveGridColumn.MinWidth = 30
        EmisorClaveGridColumn.Name = "EmisorClaveGridColumn"
        EmisorClaveGridColumn.OptionsColumn.AllowEdit = False
        EmisorClaveGridColumn.OptionsColumn.ReadOnly = True
        EmisorClaveGridColumn.Visible = True
        EmisorClaveGridColumn.VisibleIndex = 4
        EmisorClaveGridColumn.Width = 73
        ' 
        ' GridColumnRfc
        ' 
        GridColumnRfc.Caption = "R.F.C."
        GridColumnRfc.FieldName = "EmisorRFC"
        GridColumnRfc.MinWidth = 30
        GridColumnRfc.Name = "GridColumnRfc"
        GridColumnRfc.OptionsColumn.AllowEdit = False
        GridColumnRfc.OptionsColumn.ReadOnly = True
        GridColumnRfc.Visible = True
        GridColumnRfc.VisibleIndex = 5
        GridColumnRfc.Width = 73
        ' 
        ' GridColumnRazonSocial
        ' 
        GridColumnRazonSocial.Caption = "Razón Social"
        GridColumnRazonSocial.FieldName = "EmisorName"
        GridColumnRazonSocial.MinWidth = 30
        GridColumnRazonSocial.Name = "GridColumnRazonSocial"
        GridColumnRazonSocial.OptionsColumn.AllowEdit = False
        GridColumnRazonSocial.OptionsColumn.ReadOnly = True
        GridColumnRazonSocial.Visible = True
        GridColumnRazonSocial.VisibleIndex = 6
        GridColumnRazonSocial.Width = 94
        ' 
        ' GridColumnSubtotal
        ' 
        GridColumnSubtotal.Caption = "SubTotal"
        GridColumnSubtotal.DisplayFormat.FormatString = "{0:c2}"
        GridColumnSubtotal.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        GridColumnSubtotal.FieldName = "SubTotal"
        GridColumnSubtotal.MinWidth = 30
        GridColumnSubtotal.Name = "GridColumnSubtotal"
        GridColumnSubtotal.OptionsColumn.AllowEdit = False
        GridColumnSubtotal.OptionsColumn.ReadOnly = True
        GridColumnSubtotal.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "SubTotal", "{0:c2}")})
        GridColumnSubtotal.Visible = True
        GridColumnSubtotal.VisibleIndex = 7
        GridColumnSubtotal.Width = 73
        ' 
        ' GridColumnDescuento
        ' 
        GridColumnDescuento.Caption = "Descuento"
        GridColumnDescuento.DisplayFormat.FormatString = "{0:c2}"
        GridColumnDescuento.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        GridColumnDescuento.FieldName = "Descuento"
        GridColumnDescuento.MinWidth = 30
        GridColumnDescuento.Name = "GridColumnDescuento"
        GridColumnDescuento.OptionsColumn.AllowEdit = False
        GridColumnDescuento.OptionsColumn.ReadOnly = True
        GridColumnDescuento.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "Descuento", "{0:c2}")})
        GridColumnDescuento.Visible = True
        GridColumnDescuento.VisibleIndex = 8
        GridColumnDescuento.Width = 73
        ' 
        ' GridColumnIVA
        ' 
        GridColumnIVA.Caption = "I.V.A."
        GridColumnIVA.DisplayFormat.FormatString = "{0:c2}"
        GridColumnIVA.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        GridColumnIVA.FieldName = "IVA"
        GridColumnIVA.MinWidth = 30
        GridColumnIVA.Name = "GridColumnIVA"
        GridColumnIVA.OptionsColumn.AllowEdit = False
        GridColumnIVA.OptionsColumn.ReadOnly = True
        GridColumnIVA.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "IVA", "{0:c2}")})
        GridColumnIVA.Visible = True
        GridColumnIVA.VisibleIndex = 9
        GridColumnIVA.Width = 73
        ' 
        ' GridColumnIvaRetenido
        ' 
        GridColumnIvaRetenido.Caption = "IVA Retenido"
        GridColumnIvaRetenido.DisplayFormat.FormatString = "{0:c2}"
        GridColumnIvaRetenido.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        GridColumnIvaRetenido.FieldName = "IvaRetenido"
        GridColumnIvaRetenido.MinWidth = 30
        GridColumnIvaRetenido.Name = "GridColumnIvaRetenido"
        GridColumnIvaRetenido.OptionsColumn.AllowEdit = False
        GridColumnIvaRetenido.OptionsColumn.ReadOnly = True
        GridColumnIvaRetenido.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "IvaRetenido", "{0:c2}")})
        GridColumnIvaRetenido.Width = 88
        ' 
        ' GridColumnIsrRetenido
        ' 
        GridColumnIsrRetenido.Caption = "ISR Retenido"
        GridColumnIsrRetenido.DisplayFormat.FormatString = "{0:c2}"
        GridColumnIsrRetenido.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        GridColumnIsrRetenido.FieldName = "IsrRetenido"
        GridColumnIsrRetenido.MinWidth = 30
        GridColumnIsrRetenido.Name = "GridColumnIsrRetenido"
        GridColumnIsrRetenido.OptionsColumn.AllowEdit = False
        GridColumnIsrRetenido.OptionsColumn.ReadOnly = True
        GridColumnIsrRetenido.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "IsrRetenido", "{0:c2}")})
        GridColumnIsrRetenido.Width = 88
        ' 
        ' GridColumnTotal
        ' 
        GridColumnTotal.Caption = "Total"
        GridColumnTotal.DisplayFormat.FormatString = "{0:c2}"
        GridColumnTotal.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        GridColumnTotal.FieldName = "Total"
        GridColumnTotal.MinWidth = 30
        GridColumnTotal.Name = "GridColumnTotal"
        GridColumnTotal.OptionsColumn.AllowEdit = False
        GridColumnTotal.OptionsColumn.ReadOnly = True
        GridColumnTotal.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "Total", "{0:c2}")})
        GridColumnTotal.Visible = True
        GridColumnTotal.VisibleIndex = 10
        GridColumnTotal.Width = 73
        ' 
        ' GridColumnCancelado
        ' 
        GridColumnCancelado.AppearanceHeader.Options.UseTextOptions = True
        GridColumnCancelado.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        GridColumnCancelado.Caption = "Estatus"
        GridColumnCancelado.FieldName = "isCancelled"
        GridColumnCancelado.MinWidth = 30
        GridColumnCancelado.Name = "GridColumnCancelado"
        GridColumnCancelado.OptionsColumn.AllowEdit = False
        GridColumnCancelado.OptionsColumn.ReadOnly = True
        GridColumnCancelado.Visible = True
        GridColumnCancelado.VisibleIndex = 11
        GridColumnCancelado.Width = 63
        ' 
        ' IsCancelledSATGridColumn
        ' 
        IsCancelledSATGridColumn.Caption = "Cancelado SAT"
        IsCancelledSATGridColumn.ColumnEdit = RepositoryItemCheckEdit1
        IsCancelledSATGridColumn.FieldName = "IsCancelledSAT"
        IsCancelledSATGridColumn.MinWidth = 30
        IsCancelledSATGridColumn.Name = "IsCancelledSATGridColumn"
        IsCancelledSATGridColumn.OptionsColumn.AllowEdit = False
        IsCancelledSATGridColumn.OptionsColumn.ReadOnly = True
        IsCancelledSATGridColumn.Visible = True
        IsCancelledSATGridColumn.VisibleIndex = 15
        IsCancelledSATGridColumn.Width = 112
        ' 
        ' RepositoryItemCheckEdit1
        ' 
        RepositoryItemCheckEdit1.AutoHeight = False
        RepositoryItemCheckEdit1.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Style16
        RepositoryItemCheckEdit1.ImageOptions.ImageChecked = My.Resources.Resources.Check
        RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        RepositoryItemCheckEdit1.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.Unchecked
        ' 
        ' GridColumnId
        ' 
        GridColumnId.Caption = "Id"
        GridColumnId.FieldName = "NUM_DOC"
        GridColumnId.MinWidth = 30
        GridColumnId.Name = "GridColumnId"
        GridColumnId.Width = 45
        ' 
        ' GridColumnUsuario
        ' 
        GridColumnUsuario.Caption = "Usuario"
        GridColumnUsuario.FieldName = "USUARIO"
        GridColumnUsuario.MinWidth = 30
        GridColumnUsuario.Name = "GridColumnUsuario"
        ' 
        ' GridColumnBookId
        ' 
        GridColumnBookId.Caption = "BookId"
        GridColumnBookId.FieldName = "BookId"
        GridColumnBookId.MinWidth = 30
        GridColumnBookId.Name = "GridColumnBookId"
        GridColumnBookId.OptionsColumn.AllowEdit = False
        GridColumnBookId.OptionsColumn.AllowShowHide = False
        GridColumnBookId.OptionsColumn.AllowSize = False
        GridColumnBookId.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        GridColumnBookId.OptionsColumn.ReadOnly = True
        GridColumnBookId.Width = 45
        ' 
        ' GridColumnFechaAlta
        ' 
        GridColumnFechaAlta.Caption = "F. Registro"
        GridColumnFechaAlta.FieldName = "FHA_ALTA"
        GridColumnFechaAlta.MinWidth = 30
        GridColumnFechaAlta.Name = "GridColumnFechaAlta"
        GridColumnFechaAlta.OptionsColumn.AllowEdit = False
        GridColumnFechaAlta.OptionsColumn.ReadOnly = True
        GridColumnFechaAlta.ToolTip = "Fecha Recepción"
        GridColumnFechaAlta.Width = 88
        ' 
        ' GridColumnUUID
        ' 
        GridColumnUUID.Caption = "UUID"
        GridColumnUUID.FieldName = "UUID"
        GridColumnUUID.MinWidth = 30
        GridColumnUUID.Name = "GridColumnUUID"
        GridColumnUUID.OptionsColumn.AllowEdit = False
        GridColumnUUID.OptionsColumn.ReadOnly = True
        GridColumnUUID.Width = 112
        ' 
        ' GridColumnMoneda
        ' 
        GridColumnMoneda.Caption = "Moneda"
        GridColumnMoneda.FieldName = "Moneda"
        GridColumnMoneda.MinWidth = 30
        GridColumnMoneda.Name = "GridColumnMoneda"
        GridColumnMoneda.OptionsColumn.AllowEdit = False
        GridColumnMoneda.OptionsColumn.ReadOnly = True
        ' 
        ' GridColumnParidad
        ' 
        GridColumnParidad.Caption = "Paridad"
        GridColumnParidad.DisplayFormat.FormatString = "{0:c2}"
        GridColumnParidad.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        GridColumnParidad.FieldName = "Paridad"
        GridColumnParidad.MinWidth = 30
        GridColumnParidad.Name = "GridColumnParidad"
        GridColumnParidad.OptionsColumn.AllowEdit = False
        GridColumnParidad.OptionsColumn.ReadOnly = True
        GridColumnParidad.Width = 60
        ' 
        ' GridColumnDepartamento
        ' 
        GridColumnDepartamento.Caption = "Departamento"
        GridColumnDepartamento.FieldName = "Departamento"
        GridColumnDepartamento.MinWidth = 30
        GridColumnDepartamento.Name = "GridColumnDepartamento"
        GridColumnDepartamento.OptionsColumn.AllowEdit = False
        GridColumnDepartamento.OptionsColumn.ReadOnly = True
        ' 
        ' GridColumnPagadoImage
        ' 
        GridColumnPagadoImage.AppearanceHeader.Options.UseTextOptions = True
        GridColumnPagadoImage.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        GridColumnPagadoImage.Caption = "Pagado"
        GridColumnPagadoImage.FieldName = "Image"
        GridColumnPagadoImage.MinWidth = 30
        GridColumnPagadoImage.Name = "GridColumnPagadoImage"
        GridColumnPagadoImage.OptionsColumn.AllowEdit = False
        GridColumnPagadoImage.OptionsColumn.ReadOnly = True
        GridColumnPagadoImage.UnboundType = DevExpress.Data.UnboundColumnType.[Integer]
        GridColumnPagadoImage.Visible = True
        GridColumnPagadoImage.VisibleIndex = 13
        ' 
        ' IsInGuardataGridColumn
        ' 
        IsInGuardataGridColumn.AppearanceHeader.Options.UseTextOptions = True
        IsInGuardataGridColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        IsInGuardataGridColumn.Caption = "Guardata"
        IsInGuardataGridColumn.ColumnEdit = RepositoryItemCheckEdit1
        IsInGuardataGridColumn.FieldName = "IsInGuardata"
        IsInGuardataGridColumn.MinWidth = 30
        IsInGuardataGridColumn.Name = "IsInGuardataGridColumn"
        IsInGuardataGridColumn.OptionsColumn.AllowEdit = False
        IsInGuardataGridColumn.OptionsColumn.ReadOnly = True
        IsInGuardataGridColumn.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum)})
        IsInGuardataGridColumn.Visible = True
        IsInGuardataGridColumn.VisibleIndex = 12
        IsInGuardataGridColumn.Width = 78
        ' 
        ' IsCancelledInGuardataGridColumn
        ' 
        IsCancelledInGuardataGridColumn.Caption = "Cancelado en Guardata"
        IsCancelledInGuardataGridColumn.ColumnEdit = RepositoryItemCheckEdit1
        IsCancelledInGuardataGridColumn.FieldName = "IsCancelledInGuardata"
        IsCancelledInGuardataGridColumn.MinWidth = 30
        IsCancelledInGuardataGridColumn.Name = "IsCancelledInGuardataGridColumn"
        IsCancelledInGuardataGridColumn.OptionsColumn.AllowEdit = False
        IsCancelledInGuardataGridColumn.OptionsColumn.ReadOnly = True
        IsCancelledInGuardataGridColumn.Visible = True
        IsCancelledInGuardataGridColumn.VisibleIndex = 14
        IsCancelledInGuardataGridColumn.Width = 112
        ' 
        ' GridColumnSucursal
        ' 
        GridColumnSucursal.Caption = "Sucursal"
        GridColumnSucursal.FieldName = "Sucursal"
        GridColumnSucursal.MinWidth = 30
        GridColumnSucursal.Name = "GridColumnSucursal"
        GridColumnSucursal.OptionsColumn.AllowEdit = False
        GridColumnSucursal.OptionsColumn.ReadOnly = True
        GridColumnSucursal.Visible = True
        GridColumnSucursal.VisibleIndex = 16
        GridColumnSucursal.Width = 112
        ' 
        ' LayoutView1
        ' 
        LayoutView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.LayoutViewColumn() {LayoutViewColumn1, LayoutViewColumn2, LayoutViewColumn3, LayoutViewColumn4, LayoutViewColumn5, LayoutViewColumn6, LayoutViewColumn7, LayoutViewColumn8, LayoutViewColumn9})
        LayoutView1.DetailHeight = 512
        LayoutView1.GridControl = GridControl1
        LayoutView1.Name = "LayoutView1"
        LayoutView1.TemplateCard = LayoutViewCard1
        ' 
        ' LayoutViewColumn1
        ' 
        LayoutViewColumn1.Caption = "UUID"
        LayoutViewColumn1.FieldName = "PUUID"
        LayoutViewColumn1.LayoutViewField = layoutViewField_PUUIDGridColumn
        LayoutViewColumn1.MinWidth = 30
        LayoutViewColumn1.Name = "LayoutViewColumn1"
        LayoutViewColumn1.OptionsColumn.AllowEdit = False
        LayoutViewColumn1.Width = 112
        ' 
        ' layoutViewField_PUUIDGridColumn
        ' 
        layoutViewField_PUUIDGridColumn.EditorPreferredWidth = 211
        layoutViewField_PUUIDGridColumn.Location = New Point(0, 0)
        layoutViewField_PUUIDGridColumn.Name = "layoutViewField_PUUIDGridColumn"
        layoutViewField_PUUIDGridColumn.Size = New Size(203, 20)
        layoutViewField_PUUIDGridColumn.TextSize = New Size(78, 19)
        ' 
        ' LayoutViewColumn2
        ' 
        LayoutViewColumn2.Caption = "UUIDRel"
        LayoutViewColumn2.FieldName = "UUID"
        LayoutViewColumn2.LayoutViewField = layoutViewField_RelGridColumn
        LayoutViewColumn2.MinWidth = 30
        LayoutViewColumn2.Name = "LayoutViewColumn2"
        LayoutViewColumn2.OptionsColumn.AllowEdit = False
        LayoutViewColumn2.Width = 112
        ' 
        ' layoutViewField_RelGridColumn
        ' 
        layoutViewField_RelGridColumn.EditorPreferredWidth = 211
        layoutViewField_RelGridColumn.Location = New Point(0, 20)
        layoutViewField_RelGridColumn.Name = "layoutViewField_RelGridColumn"
        layoutViewField_RelGridColumn.Size = New Size(203, 20)
        layoutViewField_RelGridColumn.TextSize = New Size(78, 19)
        ' 
        ' LayoutViewColumn3
        ' 
        LayoutViewColumn3.Caption = "Id"
        LayoutViewColumn3.FieldName = "PId"
        LayoutViewColumn3.LayoutViewField = layoutViewField_PIdGridColumn
        LayoutViewColumn3.MinWidth = 30
        LayoutViewColumn3.Name = "LayoutViewColumn3"
        LayoutViewColumn3.OptionsColumn.AllowEdit = False
        LayoutViewColumn3.Width = 112
        ' 
        ' layoutViewField_PIdGridColumn
        ' 
        layoutViewField_PIdGridColumn.EditorPreferredWidth = 211
        layoutViewField_PIdGridColumn.Location = New Point(0, 40)
        layoutViewField_PIdGridColumn.Name = "layoutViewField_PIdGridColumn"
        layoutViewField_PIdGridColumn.Size = New Size(203, 20)
        layoutViewField_PIdGridColumn.TextSize = New Size(78, 19)
        ' 
        ' LayoutViewColumn4
        ' 
        LayoutViewColumn4.Caption = "Fecha"
        LayoutViewColumn4.FieldName = "PFecha"
        LayoutViewColumn4.LayoutViewField = layoutViewField_PFechaGridColumn
        LayoutViewColumn4.MinWidth = 30
        LayoutViewColumn4.Name = "LayoutViewColumn4"
        LayoutViewColumn4.OptionsColumn.AllowEdit = False
        LayoutViewColumn4.Width = 112
        ' 
        ' layoutViewField_PFechaGridColumn
        ' 
        layoutViewField_PFechaGridColumn.EditorPreferredWidth = 211
        layoutViewField_PFechaGridColumn.Location = New Point(0, 60)
        layoutViewField_PFechaGridColumn.Name = "layoutViewField_PFechaGridColumn"
        layoutViewField_PFechaGridColumn.Size = New Size(203, 20)
        layoutViewField_PFechaGridColumn.TextSize = New Size(78, 19)
        ' 
        ' LayoutViewColumn5
        ' 
        LayoutViewColumn5.Caption = "Importe"
        LayoutViewColumn5.FieldName = "PImporte"
        LayoutViewColumn5.LayoutViewField = layoutViewField_ImporteGridColumn
        LayoutViewColumn5.MinWidth = 30
        LayoutViewColumn5.Name = "LayoutViewColumn5"
        LayoutViewColumn5.OptionsColumn.AllowEdit = False
        LayoutViewColumn5.Width = 112
        ' 
        ' layoutViewField_ImporteGridColumn
        ' 
        layoutViewField_ImporteGridColumn.EditorPreferredWidth = 211
        layoutViewField_ImporteGridColumn.Location = New Point(0, 80)
        layoutViewField_ImporteGridColumn.Name = "layoutViewField_ImporteGridColumn"
        layoutViewField_ImporteGridColumn.Size = New Size(203, 20)
        layoutViewField_ImporteGridColumn.TextSize = New Size(78, 19)
        ' 
        ' LayoutViewColumn6
        ' 
        LayoutViewColumn6.Caption = "Serie"
        LayoutViewColumn6.FieldName = "FolioSeries"
        LayoutViewColumn6.LayoutViewField = layoutViewField_PSerieGridColumn
        LayoutViewColumn6.MinWidth = 30
        LayoutViewColumn6.Name = "LayoutViewColumn6"
        LayoutViewColumn6.OptionsColumn.AllowEdit = False
        LayoutViewColumn6.Width = 112
        ' 
        ' layoutViewField_PSerieGridColumn
        ' 
        layoutViewField_PSerieGridColumn.EditorPreferredWidth = 211
        layoutViewField_PSerieGridColumn.Location = New Point(0, 100)
        layoutViewField_PSerieGridColumn.Name = "layoutViewField_PSerieGridColumn"
        layoutViewField_PSerieGridColumn.Size = New Size(203, 20)
        layoutViewField_PSerieGridColumn.TextSize = New Size(78, 19)
        ' 
        ' LayoutViewColumn7
        ' 
        LayoutViewColumn7.Caption = "BookID"
        LayoutViewColumn7.FieldName = "PBookId"
        LayoutViewColumn7.LayoutViewField = layoutViewField_PBookGridColumn
        LayoutViewColumn7.MinWidth = 30
        LayoutViewColumn7.Name = "LayoutViewColumn7"
        LayoutViewColumn7.OptionsColumn.AllowEdit = False
        LayoutViewColumn7.Width = 112
        ' 
        ' layoutViewField_PBookGridColumn
        ' 
        layoutViewField_PBookGridColumn.EditorPreferredWidth = 211
        layoutViewField_PBookGridColumn.Location = New Point(0, 120)
        layoutViewField_PBookGridColumn.Name = "layoutViewField_PBookGridColumn"
        layoutViewField_PBookGridColumn.Size = New Size(203, 20)
        layoutViewField_PBookGridColumn.TextSize = New Size(78, 19)
        ' 
        ' LayoutViewColumn8
        ' 
        LayoutViewColumn8.Caption = "Folio"
        LayoutViewColumn8.FieldName = "FolioNumber"
        LayoutViewColumn8.LayoutViewField = layoutViewField_FolioNumberGridColumn
        LayoutViewColumn8.MinWidth = 30
        LayoutViewColumn8.Name = "LayoutViewColumn8"
        LayoutViewColumn8.OptionsColumn.AllowEdit = False
        LayoutViewColumn8.Width = 112
        ' 
        ' layoutViewField_FolioNumberGridColumn
        ' 
        layoutViewField_FolioNumberGridColumn.EditorPreferredWidth = 211
        layoutViewField_FolioNumberGridColumn.Location = New Point(0, 140)
        layoutViewField_FolioNumberGridColumn.Name = "layoutViewField_FolioNumberGridColumn"
        layoutViewField_FolioNumberGridColumn.Size = New Size(203, 20)
        layoutViewField_FolioNumberGridColumn.TextSize = New Size(78, 19)
        ' 
        ' LayoutViewColumn9
        ' 
        LayoutViewColumn9.Caption = "Cancelado"
        LayoutViewColumn9.FieldName = "IsCancelled"
        LayoutViewColumn9.LayoutViewField = layoutViewField_IsCancelledGridColumn
        LayoutViewColumn9.MinWidth = 30
        LayoutViewColumn9.Name = "LayoutViewColumn9"
        LayoutViewColumn9.OptionsColumn.AllowEdit = False
        LayoutViewColumn9.Width = 112
        ' 
        ' layoutViewField_IsCancelledGridColumn
        ' 
        layoutViewField_IsCancelledGridColumn.EditorPreferredWidth = 211
        layoutViewField_IsCancelledGridColumn.Location = New Point(0, 160)
        layoutViewField_IsCancelledGridColumn.Name = "layoutViewField_IsCancelledGridColumn"
        layoutViewField_IsCancelledGridColumn.Size = New Size(203, 20)
        layoutViewField_IsCancelledGridColumn.TextSize = New Size(78, 19)
        ' 
        ' LayoutViewCard1
        ' 
        LayoutViewCard1.HeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.AfterText
        LayoutViewCard1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {layoutViewField_PUUIDGridColumn, layoutViewField_RelGridColumn, layoutViewField_PIdGridColumn, layoutViewField_PFechaGridColumn, layoutViewField_ImporteGridColumn, layoutViewField_PSerieGridColumn, layoutViewField_PBookGridColumn, layoutViewField_FolioNumberGridColumn, layoutViewField_IsCancelledGridColumn})
        LayoutViewCard1.Name = "layoutViewTemplateCard"
        ' 
        ' AdvBandedGridView1
        ' 
        AdvBandedGridView1.Bands.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {GridBand1})
        AdvBandedGridView1.Columns.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn() {BandedGridColumn1, BandedGridColumn2, BandedGridColumn3, BandedGridColumn4, BandedGridColumn5, BandedGridColumn6, BandedGridColumn7, BandedGridColumn8, BandedGridColumn9})
        AdvBandedGridView1.DetailHeight = 512
        AdvBandedGridView1.FixedLineWidth = 3
        AdvBandedGridView1.GridControl = GridControl1
        AdvBandedGridView1.Name = "AdvBandedGridView1"
        ' 
        ' GridBand1
        ' 
        GridBand1.Caption = "GridBand1"
        GridBand1.Columns.Add(BandedGridColumn1)
        GridBand1.Columns.Add(BandedGridColumn2)
        GridBand1.Columns.Add(BandedGridColumn3)
        GridBand1.Columns.Add(BandedGridColumn4)
        GridBand1.Columns.Add(BandedGridColumn5)
        GridBand1.Columns.Add(BandedGridColumn6)
        GridBand1.Columns.Add(BandedGridColumn7)
        GridBand1.Columns.Add(BandedGridColumn8)
        GridBand1.Columns.Add(BandedGridColumn9)
        GridBand1.MinWidth = 15
        GridBand1.Name = "GridBand1"
        GridBand1.VisibleIndex = 0
        GridBand1.Width = 1012
        ' 
        ' BandedGridColumn1
        ' 
        BandedGridColumn1.Caption = "UUID"
        BandedGridColumn1.FieldName = "PUUID"
        BandedGridColumn1.MinWidth = 30
        BandedGridColumn1.Name = "BandedGridColumn1"
        BandedGridColumn1.OptionsColumn.AllowEdit = False
        BandedGridColumn1.Visible = True
        BandedGridColumn1.Width = 112
        ' 
        ' BandedGridColumn2
        ' 
        BandedGridColumn2.Caption = "UUIDRel"
        BandedGridColumn2.FieldName = "UUID"
        BandedGridColumn2.MinWidth = 30
        BandedGridColumn2.Name = "BandedGridColumn2"
        BandedGridColumn2.OptionsColumn.AllowEdit = False
        BandedGridColumn2.Visible = True
        BandedGridColumn2.Width = 112
        ' 
        ' BandedGridColumn3
        ' 
        BandedGridColumn3.Caption = "Id"
        BandedGridColumn3.FieldName = "PId"
        BandedGridColumn3.MinWidth = 30
        BandedGridColumn3.Name = "BandedGridColumn3"
        BandedGridColumn3.OptionsColumn.AllowEdit = False
        BandedGridColumn3.Visible = True
        BandedGridColumn3.Width = 112
        ' 
        ' BandedGridColumn4
        ' 
        BandedGridColumn4.Caption = "Fecha"
        BandedGridColumn4.FieldName = "PFecha"
        BandedGridColumn4.MinWidth = 30
        BandedGridColumn4.Name = "BandedGridColumn4"
        BandedGridColumn4.OptionsColumn.AllowEdit = False
        BandedGridColumn4.Visible = True
        BandedGridColumn4.Width = 112
        ' 
        ' BandedGridColumn5
        ' 
        BandedGridColumn5.Caption = "Importe"
        BandedGridColumn5.FieldName = "PImporte"
        BandedGridColumn5.MinWidth = 30
        BandedGridColumn5.Name = "BandedGridColumn5"
        BandedGridColumn5.OptionsColumn.AllowEdit = False
        BandedGridColumn5.Visible = True
        BandedGridColumn5.Width = 112
        ' 
        ' BandedGridColumn6
        ' 
        BandedGridColumn6.Caption = "Serie"
        BandedGridColumn6.FieldName = "FolioSeries"
        BandedGridColumn6.MinWidth = 30
        BandedGridColumn6.Name = "BandedGridColumn6"
        BandedGridColumn6.OptionsColumn.AllowEdit = False
        BandedGridColumn6.Visible = True
        BandedGridColumn6.Width = 112
        ' 
        ' BandedGridColumn7
        ' 
        BandedGridColumn7.Caption = "BookID"
        BandedGridColumn7.FieldName = "PBookId"
        BandedGridColumn7.MinWidth = 30
        BandedGridColumn7.Name = "BandedGridColumn7"
        BandedGridColumn7.OptionsColumn.AllowEdit = False
        BandedGridColumn7.Visible = True
        BandedGridColumn7.Width = 112
        ' 
        ' BandedGridColumn8
        ' 
        BandedGridColumn8.Caption = "Folio"
        BandedGridColumn8.FieldName = "FolioNumber"
        BandedGridColumn8.MinWidth = 30
        BandedGridColumn8.Name = "BandedGridColumn8"
        BandedGridColumn8.OptionsColumn.AllowEdit = False
        BandedGridColumn8.Visible = True
        BandedGridColumn8.Width = 112
        ' 
        ' BandedGridColumn9
        ' 
        BandedGridColumn9.Caption = "Cancelado"
        BandedGridColumn9.FieldName = "IsCancelled"
        BandedGridColumn9.MinWidth = 30
        BandedGridColumn9.Name = "BandedGridColumn9"
        BandedGridColumn9.OptionsColumn.AllowEdit = False
        BandedGridColumn9.Visible = True
        BandedGridColumn9.Width = 112
        ' 
        ' BandedGridView1
        ' 
        BandedGridView1.Bands.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {GridBand2})
        BandedGridView1.Columns.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn() {BandedGridColumn10, BandedGridColumn11, BandedGridColumn12, BandedGridColumn13, BandedGridColumn14, BandedGridColumn15, BandedGridColumn16, BandedGridColumn17, BandedGridColumn18})
        BandedGridView1.DetailHeight = 512
        BandedGridView1.FixedLineWidth = 3
        BandedGridView1.GridControl = GridControl1
        BandedGridView1.Name = "BandedGridView1"
        ' 
        ' GridBand2
        ' 
        GridBand2.Caption = "GridBand1"
        GridBand2.Columns.Add(BandedGridColumn10)
        GridBand2.Columns.Add(BandedGridColumn11)
        GridBand2.Columns.Add(BandedGridColumn12)
        GridBand2.Columns.Add(BandedGridColumn13)
        GridBand2.Columns.Add(BandedGridColumn14)
        GridBand2.Columns.Add(BandedGridColumn15)
        GridBand2.Columns.Add(BandedGridColumn16)
        GridBand2.Columns.Add(BandedGridColumn17)
        GridBand2.Columns.Add(BandedGridColumn18)
        GridBand2.MinWidth = 15
        GridBand2.Name = "GridBand2"
        GridBand2.VisibleIndex = 0
        GridBand2.Width = 1012
        ' 
        ' BandedGridColumn10
        ' 
        BandedGridColumn10.Caption = "UUID"
        BandedGridColumn10.FieldName = "PUUID"
        BandedGridColumn10.MinWidth = 30
        BandedGridColumn10.Name = "BandedGridColumn10"
        BandedGridColumn10.OptionsColumn.AllowEdit = False
        BandedGridColumn10.Visible = True
        BandedGridColumn10.Width = 112
        ' 
        ' BandedGridColumn11
        ' 
        BandedGridColumn11.Caption = "UUIDRel"
        BandedGridColumn11.FieldName = "UUID"
        BandedGridColumn11.MinWidth = 30
        BandedGridColumn11.Name = "BandedGridColumn11"
        BandedGridColumn11.OptionsColumn.AllowEdit = False
        BandedGridColumn11.Visible = True
        BandedGridColumn11.Width = 112
        ' 
        ' BandedGridColumn12
        ' 
        BandedGridColumn12.Caption = "Id"
        BandedGridColumn12.FieldName = "PId"
        BandedGridColumn12.MinWidth = 30
        BandedGridColumn12.Name = "BandedGridColumn12"
        BandedGridColumn12.OptionsColumn.AllowEdit = False
        BandedGridColumn12.Visible = True
        BandedGridColumn12.Width = 112
        ' 
        ' BandedGridColumn13
        ' 
        BandedGridColumn13.Caption = "Fecha"
        BandedGridColumn13.FieldName = "PFecha"
        BandedGridColumn13.MinWidth = 30
        BandedGridColumn13.Name = "BandedGridColumn13"
        BandedGridColumn13.OptionsColumn.AllowEdit = False
        BandedGridColumn13.Visible = True
        BandedGridColumn13.Width = 112
        ' 
        ' BandedGridColumn14
        ' 
        BandedGridColumn14.Caption = "Importe"
        BandedGridColumn14.FieldName = "PImporte"
        BandedGridColumn14.MinWidth = 30
        BandedGridColumn14.Name = "BandedGridColumn14"
        BandedGridColumn14.OptionsColumn.AllowEdit = False
        BandedGridColumn14.Visible = True
        BandedGridColumn14.Width = 112
        ' 
        ' BandedGridColumn15
        ' 
        BandedGridColumn15.Caption = "Serie"
        BandedGridColumn15.FieldName = "FolioSeries"
        BandedGridColumn15.MinWidth = 30
        BandedGridColumn15.Name = "BandedGridColumn15"
        BandedGridColumn15.OptionsColumn.AllowEdit = False
        BandedGridColumn15.Visible = True
        BandedGridColumn15.Width = 112
        ' 
        ' BandedGridColumn16
        ' 
        BandedGridColumn16.Caption = "BookID"
        BandedGridColumn16.FieldName = "PBookId"
        BandedGridColumn16.MinWidth = 30
        BandedGridColumn16.Name = "BandedGridColumn16"
        BandedGridColumn16.OptionsColumn.AllowEdit = False
        BandedGridColumn16.Visible = True
        BandedGridColumn16.Width = 112
        ' 
        ' BandedGridColumn17
        ' 
        BandedGridColumn17.Caption = "Folio"
        BandedGridColumn17.FieldName = "FolioNumber"
        BandedGridColumn17.MinWidth = 30
        BandedGridColumn17.Name = "BandedGridColumn17"
        BandedGridColumn17.OptionsColumn.AllowEdit = False
        BandedGridColumn17.Visible = True
        BandedGridColumn17.Width = 112
        ' 
        ' BandedGridColumn18
        ' 
        BandedGridColumn18.Caption = "Cancelado"
        BandedGridColumn18.FieldName = "IsCancelled"
        BandedGridColumn18.MinWidth = 30
        BandedGridColumn18.Name = "BandedGridColumn18"
        BandedGridColumn18.OptionsColumn.AllowEdit = False
        BandedGridColumn18.Visible = True
        BandedGridColumn18.Width = 112
        ' 
        ' GridView4
        ' 
        GridView4.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {GridColumn1, GridColumn2, GridColumn3, GridColumn4, GridColumn5, GridColumn6, GridColumn7, GridColumn8, GridColumn9})
        GridView4.DetailHeight = 512
        GridView4.FixedLineWidth = 3
        GridView4.GridControl = GridControl1
        GridView4.Name = "GridView4"
        ' 
        ' GridColumn1
        ' 
        GridColumn1.Caption = "UUID"
        GridColumn1.FieldName = "PUUID"
        GridColumn1.MinWidth = 30
        GridColumn1.Name = "GridColumn1"
        GridColumn1.OptionsColumn.AllowEdit = False
        GridColumn1.Visible = True
        GridColumn1.VisibleIndex = 0
        GridColumn1.Width = 112
        ' 
        ' GridColumn2
        ' 
        GridColumn2.Caption = "UUIDRel"
        GridColumn2.FieldName = "UUID"
        GridColumn2.MinWidth = 30
        GridColumn2.Name = "GridColumn2"
        GridColumn2.OptionsColumn.AllowEdit = False
        GridColumn2.Visible = True
        GridColumn2.VisibleIndex = 1
        GridColumn2.Width = 112
        ' 
        ' GridColumn3
        ' 
        GridColumn3.Caption = "Id"
        GridColumn3.FieldName = "PId"
        GridColumn3.MinWidth = 30
        GridColumn3.Name = "GridColumn3"
        GridColumn3.OptionsColumn.AllowEdit = False
        GridColumn3.Visible = True
        GridColumn3.VisibleIndex = 2
        GridColumn3.Width = 112
        ' 
        ' GridColumn4
        ' 
        GridColumn4.Caption = "Fecha"
        GridColumn4.FieldName = "PFecha"
        GridColumn4.MinWidth = 30
        GridColumn4.Name = "GridColumn4"
        GridColumn4.OptionsColumn.AllowEdit = False
        GridColumn4.Visible = True
        GridColumn4.VisibleIndex = 3
        GridColumn4.Width = 112
        ' 
        ' GridColumn5
        ' 
        GridColumn5.Caption = "Importe"
        GridColumn5.FieldName = "PImporte"
        GridColumn5.MinWidth = 30
        GridColumn5.Name = "GridColumn5"
        GridColumn5.OptionsColumn.AllowEdit = False
        GridColumn5.Visible = True
        GridColumn5.VisibleIndex = 4
        GridColumn5.Width = 112
        ' 
        ' GridColumn6
        ' 
        GridColumn6.Caption = "Serie"
        GridColumn6.FieldName = "FolioSeries"
        GridColumn6.MinWidth = 30
        GridColumn6.Name = "GridColumn6"
        GridColumn6.OptionsColumn.AllowEdit = False
        GridColumn6.Visible = True
        GridColumn6.VisibleIndex = 5
        GridColumn6.Width = 112
        ' 
        ' GridColumn7
        ' 
        GridColumn7.Caption = "BookID"
        GridColumn7.FieldName = "PBookId"
        GridColumn7.MinWidth = 30
        GridColumn7.Name = "GridColumn7"
        GridColumn7.OptionsColumn.AllowEdit = False
        GridColumn7.Visible = True
        GridColumn7.VisibleIndex = 6
        GridColumn7.Width = 112
        ' 
        ' GridColumn8
        ' 
        GridColumn8.Caption = "Folio"
        GridColumn8.FieldName = "FolioNumber"
        GridColumn8.MinWidth = 30
        GridColumn8.Name = "GridColumn8"
        GridColumn8.OptionsColumn.AllowEdit = False
        GridColumn8.Visible = True
        GridColumn8.VisibleIndex = 7
        GridColumn8.Width = 112
        ' 
        ' GridColumn9
        ' 
        GridColumn9.Caption = "Cancelado"
        GridColumn9.FieldName = "IsCancelled"
        GridColumn9.MinWidth = 30
        GridColumn9.Name = "GridColumn9"
        GridColumn9.OptionsColumn.AllowEdit = False
        GridColumn9.Visible = True
        GridColumn9.VisibleIndex = 8
        GridColumn9.Width = 112
        ' 
        ' PagadoImageCollection
        ' 
        PagadoImageCollection.ImageStream = CType(resources.GetObject("PagadoImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        PagadoImageCollection.Images.SetKeyName(0, "Pag.png")
        PagadoImageCollection.Images.SetKeyName(1, "Prog.png")
        ' 
        ' RepositoryItemPictureEdit1
        ' 
        RepositoryItemPictureEdit1.Name = "RepositoryItemPictureEdit1"
        RepositoryItemPictureEdit1.NullText = " "
        ' 
        ' SmallImageCollection
        ' 
        SmallImageCollection.ImageStream = CType(resources.GetObject("SmallImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        SmallImageCollection.Images.SetKeyName(0, "Search.png")
        SmallImageCollection.Images.SetKeyName(1, "FilterStart_16x16.png")
        SmallImageCollection.Images.SetKeyName(2, "check_add_32x32.png")
        SmallImageCollection.Images.SetKeyName(3, "check_check_32x32 .png")
        SmallImageCollection.Images.SetKeyName(4, "check_total_32x32.png")
        ' 
        ' PrincipalRibbonPage
        ' 
        PrincipalRibbonPage.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {OptionsRibbonPageGroup, DigitlizadorRibbonPageGroup, GuardataRibbonPageGroup, EstatusRibbonPageGroup, RibbonPageGroup1, OtrosRibbonPageGroup})
        PrincipalRibbonPage.Name = "PrincipalRibbonPage"
        PrincipalRibbonPage.Text = "Principal"
        ' 
        ' OptionsRibbonPageGroup
        ' 
        OptionsRibbonPageGroup.ItemLinks.Add(PreviewBarButtonItem)
        OptionsRibbonPageGroup.ItemLinks.Add(ViewXMLBarButtonItem)
        OptionsRibbonPageGroup.ItemLinks.Add(CancelBarButtonItem)
        OptionsRibbonPageGroup.ItemLinks.Add(ImportCFDBarButtonItem)
        OptionsRibbonPageGroup.ItemLinks.Add(HistorialBarButtonItem)
        OptionsRibbonPageGroup.ItemLinks.Add(btnValidarContraSAT)
        OptionsRibbonPageGroup.ItemLinks.Add(EnviaAcuseBarButtonItem)
        OptionsRibbonPageGroup.Name = "OptionsRibbonPageGroup"
        OptionsRibbonPageGroup.Text = "Opciones"
        ' 
        ' PreviewBarButtonItem
        ' 
        PreviewBarButtonItem.Caption = "Visualizar"
        PreviewBarButtonItem.Id = 7
        PreviewBarButtonItem.ImageOptions.LargeImageIndex = 16
        PreviewBarButtonItem.Name = "PreviewBarButtonItem"
        ToolTipTitleItem1.Text = "Visualización de Factura"
        ToolTipItem1.LeftIndent = 6
        ToolTipItem1.Text = "Muestra en pantalla la factura en su formato de impresión configurada."
        ToolTipTitleItem2.LeftIndent = 6
        ToolTipTitleItem2.Text = "Rallenia"
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        SuperToolTip1.Items.Add(ToolTipItem1)
        SuperToolTip1.Items.Add(ToolTipSeparatorItem1)
        SuperToolTip1.Items.Add(ToolTipTitleItem2)
        PreviewBarButtonItem.SuperTip = SuperToolTip1
        ' 
        ' ViewXMLBarButtonItem
        ' 
        ViewXMLBarButtonItem.Caption = "Visor XML"
        ViewXMLBarButtonItem.Id = 8
        ViewXMLBarButtonItem.ImageOptions.LargeImageIndex = 17
        ViewXMLBarButtonItem.Name = "ViewXMLBarButtonItem"
        ToolTipTitleItem3.Text = "Visor XML"
        ToolTipItem2.LeftIndent = 6
        ToolTipItem2.Text = "Visualiza el archivo XML de la factura seleccionada."
        ToolTipTitleItem4.LeftIndent = 6
        ToolTipTitleItem4.Text = "Rallenia"
        SuperToolTip2.Items.Add(ToolTipTitleItem3)
        SuperToolTip2.Items.Add(ToolTipItem2)
        SuperToolTip2.Items.Add(ToolTipSeparatorItem2)
        SuperToolTip2.Items.Add(ToolTipTitleItem4)
        ViewXMLBarButtonItem.SuperTip = SuperToolTip2
        ' 
        ' CancelBarButtonItem
        ' 
        CancelBarButtonItem.Caption = "Cancelar"
        CancelBarButtonItem.Id = 9
        CancelBarButtonItem.ImageOptions.LargeImageIndex = 18
        CancelBarButtonItem.Name = "CancelBarButtonItem"
        ToolTipTitleItem5.Text = "Cancelar Factura"
        ToolTipItem3.LeftIndent = 6
        ToolTipItem3.Text = "Opción para cancelar la factura seleccionada."
        ToolTipTitleItem6.LeftIndent = 6
        ToolTipTitleItem6.Text = "Rallenia"
        SuperToolTip3.Items.Add(ToolTipTitleItem5)
        SuperToolTip3.Items.Add(ToolTipItem3)
        SuperToolTip3.Items.Add(ToolTipSeparatorItem3)
        SuperToolTip3.Items.Add(ToolTipTitleItem6)
        CancelBarButtonItem.SuperTip = SuperToolTip3
        ' 
        ' ImportCFDBarButtonItem
        ' 
        ImportCFDBarButtonItem.Caption = "Importar CFDs"
        ImportCFDBarButtonItem.Id = 10
        ImportCFDBarButtonItem.ImageOptions.LargeImageIndex = 15
        ImportCFDBarButtonItem.Name = "ImportCFDBarButtonItem"
        ToolTipTitleItem7.Text = "Importar CFD"
        ToolTipItem4.LeftIndent = 6
        ToolTipItem4.Text = "Abrir el módulo de importación de CFDs para las facturas recibidas."
        ToolTipTitleItem8.LeftIndent = 6
        ToolTipTitleItem8.Text = "Rallenia"
        SuperToolTip4.Items.Add(ToolTipTitleItem7)
        SuperToolTip4.Items.Add(ToolTipItem4)
        SuperToolTip4.Items.Add(ToolTipSeparatorItem4)
        SuperToolTip4.Items.Add(ToolTipTitleItem8)
        ImportCFDBarButtonItem.SuperTip = SuperToolTip4
        ' 
        ' HistorialBarButtonItem
        ' 
        HistorialBarButtonItem.Caption = "Historial"
        HistorialBarButtonItem.Id = 22
        HistorialBarButtonItem.ImageOptions.LargeImageIndex = 29
        HistorialBarButtonItem.Name = "HistorialBarButtonItem"
        ' 
        ' btnValidarContraSAT
        ' 
        btnValidarContraSAT.Caption = "Validar en SAT"
        btnValidarContraSAT.Id = 31
        btnValidarContraSAT.ImageOptions.LargeImageIndex = 35
        btnValidarContraSAT.Name = "btnValidarContraSAT"
        ' 
        ' EnviaAcuseBarButtonItem
        ' 
        EnviaAcuseBarButtonItem.Caption = "Envía Acuse"
        EnviaAcuseBarButtonItem.Enabled = False
        EnviaAcuseBarButtonItem.Id = 33
        EnviaAcuseBarButtonItem.ImageOptions.LargeImageIndex = 19
        EnviaAcuseBarButtonItem.Name = "EnviaAcuseBarButtonItem"
        ' 
        ' DigitlizadorRibbonPageGroup
        ' 
        DigitlizadorRibbonPageGroup.ItemLinks.Add(iDatosExtras)
        DigitlizadorRibbonPageGroup.ItemLinks.Add(CbbBarButtonItem)
        DigitlizadorRibbonPageGroup.ItemLinks.Add(DigitalizacionBarButtonItem)
        DigitlizadorRibbonPageGroup.ItemLinks.Add(AdjuntarPDFBarButtonItem)
        DigitlizadorRibbonPageGroup.Name = "DigitlizadorRibbonPageGroup"
        DigitlizadorRibbonPageGroup.Text = "Digitalizador"
        ' 
        ' iDatosExtras
        ' 
        iDatosExtras.Caption = "Datos Extras"
        iDatosExtras.Id = 29
        iDatosExtras.ImageOptions.LargeImageIndex = 10
        iDatosExtras.Name = "iDatosExtras"
        ' 
        ' CbbBarButtonItem
        ' 
        CbbBarButtonItem.Caption = "Ingresar CBB"
        CbbBarButtonItem.Id = 16
        CbbBarButtonItem.ImageOptions.LargeImageIndex = 21
        CbbBarButtonItem.Name = "CbbBarButtonItem"
        ' 
        ' DigitalizacionBarButtonItem
        ' 
        DigitalizacionBarButtonItem.Caption = "Digitalización"
        DigitalizacionBarButtonItem.Id = 13
        DigitalizacionBarButtonItem.ImageOptions.LargeImageIndex = 20
        DigitalizacionBarButtonItem.Name = "DigitalizacionBarButtonItem"
        ' 
        ' AdjuntarPDFBarButtonItem
        ' 
        AdjuntarPDFBarButtonItem.Caption = "Adjuntar PDF"
        AdjuntarPDFBarButtonItem.Id = 32
        AdjuntarPDFBarButtonItem.Name = "AdjuntarPDFBarButtonItem"
        ' 
        ' GuardataRibbonPageGroup
        ' 
        GuardataRibbonPageGroup.ItemLinks.Add(Sent2GuardataBarButtonItem)
        GuardataRibbonPageGroup.Name = "GuardataRibbonPageGroup"
        GuardataRibbonPageGroup.Text = "Guardata"
        GuardataRibbonPageGroup.Visible = False
        ' 
        ' Sent2GuardataBarButtonItem
        ' 
        Sent2GuardataBarButtonItem.Caption = "Enviar a Guardata"
        Sent2GuardataBarButtonItem.Id = 20
        Sent2GuardataBarButtonItem.ImageOptions.LargeImageIndex = 27
        Sent2GuardataBarButtonItem.Name = "Sent2GuardataBarButtonItem"
        ' 
        ' EstatusRibbonPageGroup
        ' 
        EstatusRibbonPageGroup.ItemLinks.Add(sbiPagado)
        EstatusRibbonPageGroup.Name = "EstatusRibbonPageGroup"
        EstatusRibbonPageGroup.Text = "Estatus"
        EstatusRibbonPageGroup.Visible = False
        ' 
        ' sbiPagado
        ' 
        sbiPagado.Caption = "Pagado"
        sbiPagado.Description = "Estado actual dle documento para pago."
        sbiPagado.Hint = "Especifica el estado actual del documento para pago."
        sbiPagado.Id = 24
        sbiPagado.ImageOptions.LargeImageIndex = 31
        sbiPagado.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(iProgramado), New DevExpress.XtraBars.LinkPersistInfo(iPagado), New DevExpress.XtraBars.LinkPersistInfo(iCancelEstatusPaid)})
        sbiPagado.Name = "sbiPagado"
        ' 
        ' iProgramado
        ' 
        iProgramado.Caption = "Estatus Programado"
        iProgramado.Description = "Establece el estado programado para pago."
        iProgramado.Id = 25
        iProgramado.ImageOptions.ImageIndex = 6
        iProgramado.ImageOptions.LargeImageIndex = 32
        iProgramado.Name = "iProgramado"
        ' 
        ' iPagado
        ' 
        iPagado.Caption = "Estatus Pagado"
        iPagado.Description = "Establece el estado del documento como pagado."
        iPagado.Id = 21
        iPagado.ImageOptions.ImageIndex = 5
        iPagado.ImageOptions.LargeImageIndex = 33
        iPagado.Name = "iPagado"
        ' 
        ' iCancelEstatusPaid
        ' 
        iCancelEstatusPaid.Caption = "Remover Estatus"
        iCancelEstatusPaid.Description = "Remueve el estatus programado/pagado"
        iCancelEstatusPaid.Id = 28
        iCancelEstatusPaid.ImageOptions.ImageIndex = 7
        iCancelEstatusPaid.ImageOptions.LargeImageIndex = 34
        iCancelEstatusPaid.Name = "iCancelEstatusPaid"
        ' 
        ' RibbonPageGroup1
        ' 
        RibbonPageGroup1.ItemLinks.Add(PreviewPrintBarButtonItem)
        RibbonPageGroup1.ItemLinks.Add(ExportBarButtonItem)
        RibbonPageGroup1.ItemLinks.Add(SearchBarButtonItem1)
        RibbonPageGroup1.Name = "RibbonPageGroup1"
        RibbonPageGroup1.Text = "Herramientas"
        ' 
        ' PreviewPrintBarButtonItem
        ' 
        PreviewPrintBarButtonItem.Caption = "Vista Previa"
        PreviewPrintBarButtonItem.Id = 11
        PreviewPrintBarButtonItem.ImageOptions.LargeImageIndex = 24
        PreviewPrintBarButtonItem.Name = "PreviewPrintBarButtonItem"
        ToolTipTitleItem9.Text = "Previo"
        ToolTipItem5.LeftIndent = 6
        ToolTipItem5.Text = "Enviar los datos del cubo a una vista preeliminar."
        ToolTipTitleItem10.LeftIndent = 6
        ToolTipTitleItem10.Text = "Rallenia"
        SuperToolTip5.Items.Add(ToolTipTitleItem9)
        SuperToolTip5.Items.Add(ToolTipItem5)
        SuperToolTip5.Items.Add(ToolTipSeparatorItem5)
        SuperToolTip5.Items.Add(ToolTipTitleItem10)
        PreviewPrintBarButtonItem.SuperTip = SuperToolTip5
        ' 
        ' ExportBarButtonItem
        ' 
        ExportBarButtonItem.Caption = "Exportar a Excel"
        ExportBarButtonItem.Id = 12
        ExportBarButtonItem.ImageOptions.LargeImageIndex = 23
        ExportBarButtonItem.Name = "ExportBarButtonItem"
        ToolTipTitleItem11.Text = "Exportar a excel"
        ToolTipItem6.LeftIndent = 6
        ToolTipItem6.Text = "Exportar  la vista actual a un archivo de excel."
        ToolTipTitleItem12.LeftIndent = 6
        ToolTipTitleItem12.Text = "Rallenia"
        SuperToolTip6.Items.Add(ToolTipTitleItem11)
        SuperToolTip6.Items.Add(ToolTipItem6)
        SuperToolTip6.Items.Add(ToolTipSeparatorItem6)
        SuperToolTip6.Items.Add(ToolTipTitleItem12)
        ExportBarButtonItem.SuperTip = SuperToolTip6
        ' 
        ' SearchBarButtonItem1
        ' 
        SearchBarButtonItem1.Caption = "Buscar"
        SearchBarButtonItem1.Id = 17
        SearchBarButtonItem1.ImageOptions.LargeImageIndex = 22
        SearchBarButtonItem1.Name = "SearchBarButtonItem1"
        ' 
        ' OtrosRibbonPageGroup
        ' 
        OtrosRibbonPageGroup.ItemLinks.Add(ExportXmlBarButtonItem)
        OtrosRibbonPageGroup.ItemLinks.Add(ExportPdfBarButtonItem)
        OtrosRibbonPageGroup.Name = "OtrosRibbonPageGroup"
        OtrosRibbonPageGroup.Text = "Otras Herramientas"
        ' 
        ' ExportXmlBarButtonItem
        ' 
        ExportXmlBarButtonItem.Caption = "Exportar XML"
        ExportXmlBarButtonItem.Id = 18
        ExportXmlBarButtonItem.ImageOptions.LargeImageIndex = 26
        ExportXmlBarButtonItem.Name = "ExportXmlBarButtonItem"
        ' 
        ' ExportPdfBarButtonItem
        ' 
        ExportPdfBarButtonItem.Caption = "Exportar PDF"
        ExportPdfBarButtonItem.Id = 19
        ExportPdfBarButtonItem.ImageOptions.LargeImageIndex = 25
        ExportPdfBarButtonItem.Name = "ExportPdfBarButtonItem"
        ' 
        ' LargeImageCollection
        ' 
        LargeImageCollection.ImageSize = New Size(32, 32)
        LargeImageCollection.ImageStream = CType(resources.GetObject("LargeImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        LargeImageCollection.Images.SetKeyName(0, "Report Edit 2.png")
        LargeImageCollection.Images.SetKeyName(1, "Save 2.png")
        LargeImageCollection.Images.SetKeyName(2, "Books 3 Add.png")
        LargeImageCollection.Images.SetKeyName(3, "exit_32_hot.png")
        LargeImageCollection.Images.SetKeyName(4, "Data 0 Sitemap.png")
        LargeImageCollection.Images.SetKeyName(5, "Search-Engines.png")
        LargeImageCollection.Images.SetKeyName(6, "ExcelIcon64.png")
        LargeImageCollection.Images.SetKeyName(7, "Printer.png")
        LargeImageCollection.Images.SetKeyName(8, "Printer Search.png")
        LargeImageCollection.Images.SetKeyName(9, "Document 2 Add.png")
        LargeImageCollection.Images.SetKeyName(10, "Document 2 Edit 2.png")
        LargeImageCollection.Images.SetKeyName(11, "Security Security.png")
        LargeImageCollection.Images.SetKeyName(12, "Security Delete.png")
        LargeImageCollection.Images.SetKeyName(13, "add_24.png")
        LargeImageCollection.Images.SetKeyName(14, "Documents Forward.png")
        LargeImageCollection.Images.SetKeyName(15, "Documents Down.png")
        LargeImageCollection.Images.SetKeyName(16, "Documents Search.png")
        LargeImageCollection.Images.SetKeyName(17, "XML Data 1.png")
        LargeImageCollection.Images.SetKeyName(18, "Documents Delete.png")
        LargeImageCollection.Images.SetKeyName(19, "Email Send.png")
        LargeImageCollection.Images.SetKeyName(20, "scanner_32x32.png")
        LargeImageCollection.Images.SetKeyName(21, "Barcode Progress.png")
        LargeImageCollection.Images.SetKeyName(22, "Search.png")
        LargeImageCollection.Images.SetKeyName(23, "Excel.png")
        LargeImageCollection.Images.SetKeyName(24, "Printer.png")
        LargeImageCollection.Images.SetKeyName(25, "ACP_PDF%202_file_document.png")
        LargeImageCollection.Images.SetKeyName(26, "xml.png")
        LargeImageCollection.Images.SetKeyName(27, "guardata-01.png")
        LargeImageCollection.Images.SetKeyName(28, "Symbol Check.png")
        LargeImageCollection.Images.SetKeyName(29, "1431575904_history.png")
        LargeImageCollection.Images.SetKeyName(30, "Wiki_warning_amber.png")
        LargeImageCollection.Images.SetKeyName(31, "check_add_32x32.png")
        LargeImageCollection.Images.SetKeyName(32, "check_total_32x32.png")
        LargeImageCollection.Images.SetKeyName(33, "check_check_32x32 .png")
        LargeImageCollection.Images.SetKeyName(34, "check_delete_32x32.png")
        LargeImageCollection.Images.SetKeyName(35, "isat.png")
        ' 
        ' PanelControl1
        ' 
        PanelControl1.Controls.Add(MonthBarEditItem)
        PanelControl1.Controls.Add(MonthLabelControl)
        PanelControl1.Controls.Add(YearBarEditItem)
        PanelControl1.Controls.Add(YearLabelControl)
        PanelControl1.Controls.Add(SearchBarButtonItem)
        PanelControl1.Dock = DockStyle.Top
        PanelControl1.Location = New Point(0, 0)
        PanelControl1.Margin = New Padding(4)
        PanelControl1.Name = "PanelControl1"
        PanelControl1.Size = New Size(1789, 57)
        PanelControl1.TabIndex = 0
        ' 
        ' MonthBarEditItem
        ' 
        MonthBarEditItem.Location = New Point(206, 10)
        MonthBarEditItem.Margin = New Padding(4)
        MonthBarEditItem.Name = "MonthBarEditItem"
        MonthBarEditItem.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        MonthBarEditItem.Properties.Items.AddRange(New Object() {"Enero", "Febrero", "Marzo", "Abril", "Mayo", "Junio", "Julio", "Agosto", "Septiembre", "Octubre", "Noviembre", "Diciembre"})
        MonthBarEditItem.Size = New Size(150, 26)
        MonthBarEditItem.TabIndex = 11
        ' 
        ' MonthLabelControl
        ' 
        MonthLabelControl.Location = New Point(162, 15)
        MonthLabelControl.Margin = New Padding(4)
        MonthLabelControl.Name = "MonthLabelControl"
        MonthLabelControl.Size = New Size(33, 19)
        MonthLabelControl.TabIndex = 10
        MonthLabelControl.Text = "Mes:"
        ' 
        ' YearBarEditItem
        ' 
        YearBarEditItem.EditValue = 2000D
        YearBarEditItem.Location = New Point(62, 10)
        YearBarEditItem.Margin = New Padding(4)
        YearBarEditItem.Name = "YearBarEditItem"
        YearBarEditItem.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        YearBarEditItem.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        YearBarEditItem.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        YearBarEditItem.Properties.IsFloatValue = False
        YearBarEditItem.Properties.Mask.EditMask = "N00"
        YearBarEditItem.Properties.MaxLength = 4
        YearBarEditItem.Properties.MaxValue = New Decimal(New Integer() {2100, 0, 0, 0})
        YearBarEditItem.Properties.MinValue = New Decimal(New Integer() {2000, 0, 0, 0})
        YearBarEditItem.Size = New Size(92, 28)
        YearBarEditItem.TabIndex = 9
        ' 
        ' YearLabelControl
        ' 
        YearLabelControl.Location = New Point(18, 15)
        YearLabelControl.Margin = New Padding(4)
        YearLabelControl.Name = "YearLabelControl"
        YearLabelControl.Size = New Size(35, 19)
        YearLabelControl.TabIndex = 8
        YearLabelControl.Text = "Año:"
        ' 
        ' SearchBarButtonItem
        ' 
        SearchBarButtonItem.Location = New Point(364, 9)
        SearchBarButtonItem.Margin = New Padding(4)
        SearchBarButtonItem.Name = "SearchBarButtonItem"
        SearchBarButtonItem.Size = New Size(112, 34)
        SearchBarButtonItem.TabIndex = 7
        SearchBarButtonItem.Text = "Buscar"
        ' 
        ' bbtnAutoFilter
        ' 
        bbtnAutoFilter.Caption = "Filtro"
        bbtnAutoFilter.Id = 30
        bbtnAutoFilter.ImageOptions.ImageIndex = 1
        bbtnAutoFilter.Name = "bbtnAutoFilter"
        ' 
        ' XtraProgressControl1
        ' 
        XtraProgressControl1.Location = New Point(472, 194)
        XtraProgressControl1.Margin = New Padding(6)
        XtraProgressControl1.MaxValue = 100
        XtraProgressControl1.MinValue = 0
        XtraProgressControl1.Name = "XtraProgressControl1"
        XtraProgressControl1.ShowPorcentage = False
        XtraProgressControl1.Size = New Size(225, 219)
        XtraProgressControl1.Step = 0
        XtraProgressControl1.TabIndex = 7
        XtraProgressControl1.Value = 0
        ' 
        ' GridControl2
        ' 
        GridControl2.EmbeddedNavigator.Margin = New Padding(4)
        GridControl2.Location = New Point(0, 590)
        GridControl2.MainView = GridView2
        GridControl2.Margin = New Padding(4)
        GridControl2.MenuManager = RibbonControl
        GridControl2.Name = "GridControl2"
        GridControl2.Size = New Size(18, 15)
        GridControl2.TabIndex = 8
        GridControl2.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {GridView2})
        GridControl2.Visible = False
        ' 
        ' GridView2
        ' 
        GridView2.DetailHeight = 512
        GridView2.FixedLineWidth = 3
        GridView2.GridControl = GridControl2
        GridView2.Name = "GridView2"
        ' 
        ' ProgressPanel1
        ' 
        ProgressPanel1.Appearance.BackColor = Color.Transparent
        ProgressPanel1.Appearance.Options.UseBackColor = True
        ProgressPanel1.AppearanceCaption.Font = New Font("Microsoft Sans Serif", 12F)
        ProgressPanel1.AppearanceCaption.Options.UseFont = True
        ProgressPanel1.AppearanceDescription.Font = New Font("Microsoft Sans Serif", 8.25F)
        ProgressPanel1.AppearanceDescription.Options.UseFont = True
        ProgressPanel1.Caption = "Espere un momento"
        ProgressPanel1.Description = "Validando Facturas ..."
        ProgressPanel1.Location = New Point(706, 263)
        ProgressPanel1.Margin = New Padding(4)
        ProgressPanel1.Name = "ProgressPanel1"
        ProgressPanel1.Size = New Size(468, 98)
        ProgressPanel1.TabIndex = 9
        ProgressPanel1.Text = "ProgressPanel1"
        ProgressPanel1.UseWaitCursor = True
        ProgressPanel1.Visible = False
        ' 
        ' ReceivedInvoicesForm
        ' 
        AutoScaleDimensions = New SizeF(9F, 19F)
        ClientSize = New Size(1789, 846)
        IconOptions.Icon = CType(resources.GetObject("xFEC630011.IconOptions.Icon"), System.Drawing.Icon)
        Margin = New Padding(6)
        Name = "xFEC630011"
        Text = "Facturas Recibidas"
        CType(RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ClientPanel, System.ComponentModel.ISupportInitialize).EndInit()
        ClientPanel.ResumeLayout(False)
        CType(GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(GridView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PCanceladosRepositoryItemCheckEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(LayoutView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(layoutViewField_PUUIDGridColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(layoutViewField_RelGridColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(layoutViewField_PIdGridColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(layoutViewField_PFechaGridColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(layoutViewField_ImporteGridColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(layoutViewField_PSerieGridColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(layoutViewField_PBookGridColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(layoutViewField_FolioNumberGridColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(layoutViewField_IsCancelledGridColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(LayoutViewCard1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(AdvBandedGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(BandedGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(GridView4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PagadoImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(SmallImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(LargeImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        PanelControl1.ResumeLayout(False)
        PanelControl1.PerformLayout()
        CType(MonthBarEditItem.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(YearBarEditItem.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(GridControl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub

End Class
