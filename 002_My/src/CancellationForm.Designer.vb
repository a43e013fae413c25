<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CancellationForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CancellationForm))
        Dim GridLevelNode1 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipTitleItem2 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip2 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem3 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem2 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipTitleItem4 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip3 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem5 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem3 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipTitleItem6 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip4 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem7 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem4 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipTitleItem8 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip5 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem9 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem5 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipTitleItem10 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip6 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem11 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem6 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipTitleItem12 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Me.DetailView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.DateColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.TypeColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.NumberColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.StatusColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RfcColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ProjectColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.InvoiceGrid = New DevExpress.XtraGrid.GridControl()
        Me.MainView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.UuidColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.IssuerColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ReceiverColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.FolioColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DateTimeColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.TotalColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CheckedColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ValueColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ReadOnlyColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.SumColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CountColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.SubtotalColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.TaxColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.NoteColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.HighlightColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.SerialColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CreatedColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.AdditionalColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ExpiryColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.EditFormColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ProductionColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CheckRepository = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.StyledCheckRepository = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.PlainCheckRepository = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.MainPage = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.ActionsGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.SendButton = New DevExpress.XtraBars.BarButtonItem()
        Me.ExportGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.SendMenu = New DevExpress.XtraBars.BarSubItem()
        Me.GuardataButton = New DevExpress.XtraBars.BarButtonItem()
        Me.ViewInvoiceButton = New DevExpress.XtraBars.BarButtonItem()
        Me.ReviewButton = New DevExpress.XtraBars.BarButtonItem()
        Me.ExportExcelButton = New DevExpress.XtraBars.BarButtonItem()
        Me.ResponseGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.AcceptButton = New DevExpress.XtraBars.BarButtonItem()
        Me.RejectButton = New DevExpress.XtraBars.BarButtonItem()
        Me.SearchGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.FindButton = New DevExpress.XtraBars.BarButtonItem()
        Me.ButtonImages = New DevExpress.Utils.ImageCollection(Me.components)
        Me.LayoutHost = New DevExpress.XtraLayout.LayoutControl()
        Me.CompanyLabel = New DevExpress.XtraEditors.LabelControl()
        Me.LastVerifyLabel = New DevExpress.XtraEditors.LabelControl()
        Me.RootGroup = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.GridItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.VerifyItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.CompanyItem = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClientPanel.SuspendLayout()
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DetailView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InvoiceGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MainView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckRepository, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StyledCheckRepository, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PlainCheckRepository, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ButtonImages, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutHost, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutHost.SuspendLayout()
        CType(Me.RootGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VerifyItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CompanyItem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.ApplicationButtonImageOptions.Image = CType(resources.GetObject(StringTable.ze(-1043526258)), System.Drawing.Image)
        Me.RibbonControl.ExpandCollapseItem.Id = 0
        Me.RibbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.ViewInvoiceButton, Me.AcceptButton, Me.RejectButton, Me.FindButton, Me.SendButton, Me.ReviewButton, Me.GuardataButton, Me.SendMenu, Me.ExportExcelButton})
        Me.RibbonControl.LargeImages = Me.ButtonImages
        Me.RibbonControl.MaxItemId = 27
        Me.RibbonControl.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.MainPage})
        Me.RibbonControl.SearchEditItem.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.RibbonControl.SearchEditItem.EditWidth = 150
        Me.RibbonControl.SearchEditItem.Id = -5000
        Me.RibbonControl.SearchEditItem.ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        Me.RibbonControl.Size = New System.Drawing.Size(790, 141)
        Me.RibbonControl.Toolbar.ShowCustomizeItem = False
        '
        'ClientPanel
        '
        Me.ClientPanel.Controls.Add(Me.LayoutHost)
        Me.ClientPanel.Location = New System.Drawing.Point(0, 141)
        Me.ClientPanel.Size = New System.Drawing.Size(790, 434)
        '
        'GeneralSmallImageCollection
        '
        Me.GeneralSmallImageCollection.ImageStream = CType(resources.GetObject(StringTable.ze(-1043521293)), DevExpress.Utils.ImageCollectionStreamer)
        '
        'DetailView
        '
        Me.DetailView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.DateColumn, Me.TypeColumn, Me.NumberColumn, Me.StatusColumn, Me.RfcColumn, Me.ProjectColumn})
        Me.DetailView.GridControl = Me.InvoiceGrid
        Me.DetailView.Name = StringTable.ze(-1043497012)
        Me.DetailView.OptionsBehavior.Editable = False
        Me.DetailView.OptionsBehavior.ReadOnly = True
        Me.DetailView.OptionsView.ShowGroupPanel = False
        '
        'DateColumn
        '
        Me.DateColumn.Caption = StringTable.ze(-1043497181)
        Me.DateColumn.DisplayFormat.FormatString = StringTable.ze(-1043502268)
        Me.DateColumn.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DateColumn.FieldName = StringTable.ze(-1043497161)
        Me.DateColumn.Name = StringTable.ze(-1043497204)
        Me.DateColumn.Visible = True
        Me.DateColumn.VisibleIndex = 0
        '
        'TypeColumn
        '
        Me.TypeColumn.Caption = StringTable.ze(-1043522080)
        Me.TypeColumn.FieldName = StringTable.ze(-1043497117)
        Me.TypeColumn.Name = StringTable.ze(-1043497102)
        Me.TypeColumn.Visible = True
        Me.TypeColumn.VisibleIndex = 1
        '
        'NumberColumn
        '
        Me.NumberColumn.Caption = StringTable.ze(-1043502121)
        Me.NumberColumn.FieldName = StringTable.ze(-1043497141)
        Me.NumberColumn.Name = StringTable.ze(-1043498843)
        Me.NumberColumn.Visible = True
        Me.NumberColumn.VisibleIndex = 2
        '
        'StatusColumn
        '
        Me.StatusColumn.Caption = StringTable.ze(-1043502277)
        Me.StatusColumn.FieldName = StringTable.ze(-1043498823)
        Me.StatusColumn.Name = StringTable.ze(-1043498860)
        Me.StatusColumn.Visible = True
        Me.StatusColumn.VisibleIndex = 3
        '
        'RfcColumn
        '
        Me.RfcColumn.Caption = StringTable.ze(-1043504107)
        Me.RfcColumn.FieldName = StringTable.ze(-1043498775)
        Me.RfcColumn.Name = StringTable.ze(-1043498755)
        Me.RfcColumn.Visible = True
        Me.RfcColumn.VisibleIndex = 4
        '
        'ProjectColumn
        '
        Me.ProjectColumn.Caption = StringTable.ze(-1043523399)
        Me.ProjectColumn.FieldName = StringTable.ze(-1043498805)
        Me.ProjectColumn.Name = StringTable.ze(-1043498790)
        '
        'InvoiceGrid
        '
        GridLevelNode1.LevelTemplate = Me.DetailView
        GridLevelNode1.RelationName = StringTable.ze(-1043498957)
        Me.InvoiceGrid.LevelTree.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {GridLevelNode1})
        Me.InvoiceGrid.Location = New System.Drawing.Point(2, 19)
        Me.InvoiceGrid.MainView = Me.MainView
        Me.InvoiceGrid.MenuManager = Me.RibbonControl
        Me.InvoiceGrid.Name = StringTable.ze(-1043498998)
        Me.InvoiceGrid.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.StyledCheckRepository, Me.PlainCheckRepository, Me.CheckRepository})
        Me.InvoiceGrid.Size = New System.Drawing.Size(786, 413)
        Me.InvoiceGrid.TabIndex = 7
        Me.InvoiceGrid.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.MainView, Me.DetailView})
        '
        'MainView
        '
        Me.MainView.Appearance.Preview.Font = New System.Drawing.Font(StringTable.ze(-1043514686), 9.0!, System.Drawing.FontStyle.Italic)
        Me.MainView.Appearance.Preview.ForeColor = System.Drawing.Color.Black
        Me.MainView.Appearance.Preview.Options.UseFont = True
        Me.MainView.Appearance.Preview.Options.UseForeColor = True
        Me.MainView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.UuidColumn, Me.IssuerColumn, Me.ReceiverColumn, Me.FolioColumn, Me.DateTimeColumn, Me.TotalColumn, Me.CheckedColumn, Me.ValueColumn, Me.ReadOnlyColumn, Me.SumColumn, Me.CountColumn, Me.SubtotalColumn, Me.TaxColumn, Me.NoteColumn, Me.HighlightColumn, Me.SerialColumn, Me.CreatedColumn, Me.AdditionalColumn, Me.ExpiryColumn, Me.EditFormColumn, Me.ProductionColumn})
        Me.MainView.GridControl = Me.InvoiceGrid
        Me.MainView.Name = StringTable.ze(-1043498900)
        Me.MainView.OptionsBehavior.Editable = False
        Me.MainView.OptionsSelection.CheckBoxSelectorColumnWidth = 60
        Me.MainView.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.MainView.OptionsSelection.MultiSelect = True
        Me.MainView.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.MainView.OptionsSelection.ShowCheckBoxSelectorInColumnHeader = DevExpress.Utils.DefaultBoolean.[True]
        Me.MainView.OptionsSelection.ShowCheckBoxSelectorInGroupRow = DevExpress.Utils.DefaultBoolean.[True]
        Me.MainView.OptionsView.AutoCalcPreviewLineCount = True
        Me.MainView.OptionsView.BestFitMode = DevExpress.XtraGrid.Views.Grid.GridBestFitMode.Full
        Me.MainView.OptionsView.ColumnAutoWidth = False
        Me.MainView.OptionsView.ShowFooter = True
        Me.MainView.OptionsView.ShowPreview = True
        Me.MainView.OptionsView.ShowPreviewRowLines = DevExpress.Utils.DefaultBoolean.[False]
        Me.MainView.OptionsView.ShowViewCaption = True
        Me.MainView.PreviewFieldName = StringTable.ze(-1043498885)
        Me.MainView.ViewCaption = StringTable.ze(-1043498935)
        '
        'UuidColumn
        '
        Me.UuidColumn.Caption = StringTable.ze(-1043498920)
        Me.UuidColumn.FieldName = StringTable.ze(-1043498569)
        Me.UuidColumn.Name = StringTable.ze(-1043498566)
        '
        'IssuerColumn
        '
        Me.IssuerColumn.Caption = StringTable.ze(-1043498598)
        Me.IssuerColumn.FieldName = StringTable.ze(-1043506253)
        Me.IssuerColumn.Name = StringTable.ze(-1043502260)
        Me.IssuerColumn.Visible = True
        Me.IssuerColumn.VisibleIndex = 4
        Me.IssuerColumn.Width = 86
        '
        'ReceiverColumn
        '
        Me.ReceiverColumn.Caption = StringTable.ze(-1043498506)
        Me.ReceiverColumn.FieldName = StringTable.ze(-1043506290)
        Me.ReceiverColumn.Name = StringTable.ze(-1043502304)
        Me.ReceiverColumn.Visible = True
        Me.ReceiverColumn.VisibleIndex = 5
        Me.ReceiverColumn.Width = 62
        '
        'FolioColumn
        '
        Me.FolioColumn.Caption = StringTable.ze(-1043498502)
        Me.FolioColumn.FieldName = StringTable.ze(-1043506273)
        Me.FolioColumn.Name = StringTable.ze(-1043502315)
        Me.FolioColumn.Visible = True
        Me.FolioColumn.VisibleIndex = 6
        Me.FolioColumn.Width = 71
        '
        'DateTimeColumn
        '
        Me.DateTimeColumn.Caption = StringTable.ze(-1043498551)
        Me.DateTimeColumn.FieldName = StringTable.ze(-1043506199)
        Me.DateTimeColumn.Name = StringTable.ze(-1043503925)
        Me.DateTimeColumn.Visible = True
        Me.DateTimeColumn.VisibleIndex = 7
        Me.DateTimeColumn.Width = 113
        '
        'TotalColumn
        '
        Me.TotalColumn.Caption = StringTable.ze(-1043498720)
        Me.TotalColumn.FieldName = StringTable.ze(-1043506233)
        Me.TotalColumn.Name = StringTable.ze(-1043498703)
        Me.TotalColumn.Visible = True
        Me.TotalColumn.VisibleIndex = 8
        Me.TotalColumn.Width = 94
        '
        'CheckedColumn
        '
        Me.CheckedColumn.Caption = StringTable.ze(-1043498741)
        Me.CheckedColumn.FieldName = StringTable.ze(-1043506217)
        Me.CheckedColumn.Name = StringTable.ze(-1043498683)
        Me.CheckedColumn.OptionsColumn.AllowEdit = False
        Me.CheckedColumn.Visible = True
        Me.CheckedColumn.VisibleIndex = 9
        '
        'ValueColumn
        '
        Me.ValueColumn.Caption = StringTable.ze(-1043498329)
        Me.ValueColumn.FieldName = StringTable.ze(-1043506385)
        Me.ValueColumn.Name = StringTable.ze(-1043498318)
        Me.ValueColumn.Visible = True
        Me.ValueColumn.VisibleIndex = 10
        Me.ValueColumn.Width = 94
        '
        'ReadOnlyColumn
        '
        Me.ReadOnlyColumn.Caption = StringTable.ze(-1043498346)
        Me.ReadOnlyColumn.FieldName = StringTable.ze(-1043506375)
        Me.ReadOnlyColumn.Name = StringTable.ze(-1043498292)
        Me.ReadOnlyColumn.OptionsColumn.AllowEdit = False
        Me.ReadOnlyColumn.Visible = True
        Me.ReadOnlyColumn.VisibleIndex = 11
        '
        'SumColumn
        '
        Me.SumColumn.Caption = StringTable.ze(-1043504107)
        Me.SumColumn.FieldName = StringTable.ze(-1043504107)
        Me.SumColumn.Name = StringTable.ze(-1043504104)
        Me.SumColumn.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Count, StringTable.ze(-1043504107), StringTable.ze(-1043497561))})
        Me.SumColumn.Visible = True
        Me.SumColumn.VisibleIndex = 12
        Me.SumColumn.Width = 94
        '
        'CountColumn
        '
        Me.CountColumn.Caption = StringTable.ze(-1043504085)
        Me.CountColumn.DisplayFormat.FormatString = StringTable.ze(-1043498456)
        Me.CountColumn.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.CountColumn.FieldName = StringTable.ze(-1043506413)
        Me.CountColumn.Name = StringTable.ze(-1043504065)
        Me.CountColumn.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, StringTable.ze(-1043504085), StringTable.ze(-1043498456))})
        Me.CountColumn.Visible = True
        Me.CountColumn.VisibleIndex = 13
        Me.CountColumn.Width = 94
        '
        'SubtotalColumn
        '
        Me.SubtotalColumn.Caption = StringTable.ze(-1043513025)
        Me.SubtotalColumn.DisplayFormat.FormatString = StringTable.ze(-1043502268)
        Me.SubtotalColumn.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.SubtotalColumn.FieldName = StringTable.ze(-1043506329)
        Me.SubtotalColumn.Name = StringTable.ze(-1043503970)
        Me.SubtotalColumn.Visible = True
        Me.SubtotalColumn.VisibleIndex = 2
        Me.SubtotalColumn.Width = 94
        '
        'TaxColumn
        '
        Me.TaxColumn.Caption = StringTable.ze(-1043498485)
        Me.TaxColumn.DisplayFormat.FormatString = StringTable.ze(-1043502268)
        Me.TaxColumn.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.TaxColumn.FieldName = StringTable.ze(-1043506308)
        Me.TaxColumn.Name = StringTable.ze(-1043498374)
        Me.TaxColumn.Visible = True
        Me.TaxColumn.VisibleIndex = 3
        Me.TaxColumn.Width = 94
        '
        'NoteColumn
        '
        Me.NoteColumn.Caption = StringTable.ze(-1043498405)
        Me.NoteColumn.FieldName = StringTable.ze(-1043506357)
        Me.NoteColumn.Name = StringTable.ze(-1043504050)
        Me.NoteColumn.Width = 130
        '
        'HighlightColumn
        '
        Me.HighlightColumn.AppearanceCell.Font = New System.Drawing.Font(StringTable.ze(-1043514686), 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.HighlightColumn.AppearanceCell.Options.UseFont = True
        Me.HighlightColumn.Caption = StringTable.ze(-1043498051)
        Me.HighlightColumn.FieldName = StringTable.ze(-1043512121)
        Me.HighlightColumn.Name = StringTable.ze(-1043498109)
        Me.HighlightColumn.Visible = True
        Me.HighlightColumn.VisibleIndex = 1
        Me.HighlightColumn.Width = 120
        '
        'SerialColumn
        '
        Me.SerialColumn.Caption = StringTable.ze(-1043498085)
        Me.SerialColumn.FieldName = StringTable.ze(-1043498085)
        Me.SerialColumn.Name = StringTable.ze(-1043497995)
        '
        'CreatedColumn
        '
        Me.CreatedColumn.Caption = StringTable.ze(-1043498039)
        Me.CreatedColumn.FieldName = StringTable.ze(-1043498039)
        Me.CreatedColumn.Name = StringTable.ze(-1043498201)
        '
        'AdditionalColumn
        '
        Me.AdditionalColumn.Caption = StringTable.ze(-1043498233)
        Me.AdditionalColumn.FieldName = StringTable.ze(-1043498233)
        Me.AdditionalColumn.Name = StringTable.ze(-1043498221)
        '
        'ExpiryColumn
        '
        Me.ExpiryColumn.Caption = StringTable.ze(-1043498127)
        Me.ExpiryColumn.FieldName = StringTable.ze(-1043498127)
        Me.ExpiryColumn.Name = StringTable.ze(-1043498167)
        '
        'EditFormColumn
        '
        Me.EditFormColumn.Caption = StringTable.ze(-1043498885)
        Me.EditFormColumn.FieldName = StringTable.ze(-1043498885)
        Me.EditFormColumn.Name = StringTable.ze(-1043499861)
        Me.EditFormColumn.OptionsEditForm.Visible = DevExpress.Utils.DefaultBoolean.[False]
        '
        'ProductionColumn
        '
        Me.ProductionColumn.Caption = StringTable.ze(-1043499901)
        Me.ProductionColumn.ColumnEdit = Me.CheckRepository
        Me.ProductionColumn.FieldName = StringTable.ze(-1043499879)
        Me.ProductionColumn.Name = StringTable.ze(-1043499792)
        '
        'CheckRepository
        '
        Me.CheckRepository.AutoHeight = False
        Me.CheckRepository.DisplayValueChecked = StringTable.ze(-1043521779)
        Me.CheckRepository.DisplayValueGrayed = StringTable.ze(-1043499819)
        Me.CheckRepository.DisplayValueUnchecked = StringTable.ze(-1043499993)
        Me.CheckRepository.Name = StringTable.ze(-1043499982)
        '
        'StyledCheckRepository
        '
        Me.StyledCheckRepository.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Style16
        Me.StyledCheckRepository.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Flat
        Me.StyledCheckRepository.Name = StringTable.ze(-1043499932)
        Me.StyledCheckRepository.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.Unchecked
        '
        'PlainCheckRepository
        '
        Me.PlainCheckRepository.AutoHeight = False
        Me.PlainCheckRepository.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Style16
        Me.PlainCheckRepository.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Flat
        Me.PlainCheckRepository.Name = StringTable.ze(-1043499955)
        Me.PlainCheckRepository.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.Unchecked
        '
        'MainPage
        '
        Me.MainPage.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.ActionsGroup, Me.ExportGroup, Me.ResponseGroup, Me.SearchGroup})
        Me.MainPage.Name = StringTable.ze(-1043521421)
        Me.MainPage.Text = StringTable.ze(-1043521104)
        '
        'ActionsGroup
        '
        Me.ActionsGroup.ItemLinks.Add(Me.SendButton)
        Me.ActionsGroup.Name = StringTable.ze(-1043529696)
        Me.ActionsGroup.Text = StringTable.ze(-1043527246)
        '
        'SendButton
        '
        Me.SendButton.Caption = StringTable.ze(-1043499604)
        Me.SendButton.Id = 21
        Me.SendButton.ImageOptions.LargeImageIndex = 5
        Me.SendButton.Name = StringTable.ze(-1043499645)
        Me.SendButton.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        ToolTipTitleItem1.Text = StringTable.ze(-1043499542)
        ToolTipItem1.LeftIndent = 6
        ToolTipItem1.Text = StringTable.ze(-1043499553)
        ToolTipTitleItem2.LeftIndent = 6
        ToolTipTitleItem2.Text = StringTable.ze(-1043520589)
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        SuperToolTip1.Items.Add(ToolTipItem1)
        SuperToolTip1.Items.Add(ToolTipTitleItem2)
        Me.SendButton.SuperTip = SuperToolTip1
        '
        'ExportGroup
        '
        Me.ExportGroup.ItemLinks.Add(Me.SendMenu)
        Me.ExportGroup.ItemLinks.Add(Me.ExportExcelButton)
        Me.ExportGroup.Name = StringTable.ze(-1043521447)
        Me.ExportGroup.Text = StringTable.ze(-1043499700)
        '
        'SendMenu
        '
        Me.SendMenu.Caption = StringTable.ze(-1043499683)
        Me.SendMenu.Id = 25
        Me.SendMenu.ImageOptions.LargeImageIndex = 0
        Me.SendMenu.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.GuardataButton), New DevExpress.XtraBars.LinkPersistInfo(Me.ViewInvoiceButton), New DevExpress.XtraBars.LinkPersistInfo(Me.ReviewButton)})
        Me.SendMenu.Name = StringTable.ze(-1043499346)
        '
        'GuardataButton
        '
        Me.GuardataButton.Caption = StringTable.ze(-1043499336)
        Me.GuardataButton.Id = 23
        Me.GuardataButton.ImageOptions.LargeImageIndex = 0
        Me.GuardataButton.Name = StringTable.ze(-1043499390)
        Me.GuardataButton.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        ToolTipTitleItem3.Text = StringTable.ze(-1043499292)
        ToolTipItem2.LeftIndent = 6
        ToolTipItem2.Text = StringTable.ze(-1043499286)
        ToolTipTitleItem4.LeftIndent = 6
        ToolTipTitleItem4.Text = StringTable.ze(-1043520589)
        SuperToolTip2.Items.Add(ToolTipTitleItem3)
        SuperToolTip2.Items.Add(ToolTipItem2)
        SuperToolTip2.Items.Add(ToolTipTitleItem4)
        Me.GuardataButton.SuperTip = SuperToolTip2
        '
        'ViewInvoiceButton
        '
        Me.ViewInvoiceButton.Caption = StringTable.ze(-1043499473)
        Me.ViewInvoiceButton.Id = 11
        Me.ViewInvoiceButton.ImageOptions.LargeImageIndex = 0
        Me.ViewInvoiceButton.Name = StringTable.ze(-1043499471)
        Me.ViewInvoiceButton.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        ToolTipTitleItem5.Text = StringTable.ze(-1043499509)
        ToolTipItem3.LeftIndent = 6
        ToolTipItem3.Text = StringTable.ze(-1043499495)
        ToolTipTitleItem6.LeftIndent = 6
        ToolTipTitleItem6.Text = StringTable.ze(-1043520589)
        SuperToolTip3.Items.Add(ToolTipTitleItem5)
        SuperToolTip3.Items.Add(ToolTipItem3)
        SuperToolTip3.Items.Add(ToolTipTitleItem6)
        Me.ViewInvoiceButton.SuperTip = SuperToolTip3
        '
        'ReviewButton
        '
        Me.ReviewButton.Caption = StringTable.ze(-1043499434)
        Me.ReviewButton.Id = 22
        Me.ReviewButton.ImageOptions.LargeImageIndex = 0
        Me.ReviewButton.Name = StringTable.ze(-1043499094)
        Me.ReviewButton.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        ToolTipTitleItem7.Text = StringTable.ze(-1043499127)
        ToolTipItem4.LeftIndent = 6
        ToolTipItem4.Text = StringTable.ze(-1043499035)
        ToolTipTitleItem8.LeftIndent = 6
        ToolTipTitleItem8.Text = StringTable.ze(-1043520589)
        SuperToolTip4.Items.Add(ToolTipTitleItem7)
        SuperToolTip4.Items.Add(ToolTipItem4)
        SuperToolTip4.Items.Add(ToolTipTitleItem8)
        Me.ReviewButton.SuperTip = SuperToolTip4
        '
        'ExportExcelButton
        '
        Me.ExportExcelButton.Caption = StringTable.ze(-1043499048)
        Me.ExportExcelButton.Id = 26
        Me.ExportExcelButton.ImageOptions.LargeImageIndex = 6
        Me.ExportExcelButton.Name = StringTable.ze(-1043499209)
        '
        'ResponseGroup
        '
        Me.ResponseGroup.ItemLinks.Add(Me.AcceptButton)
        Me.ResponseGroup.ItemLinks.Add(Me.RejectButton)
        Me.ResponseGroup.Name = StringTable.ze(-1043499248)
        Me.ResponseGroup.Text = StringTable.ze(-1043499145)
        '
        'AcceptButton
        '
        Me.AcceptButton.Caption = StringTable.ze(-1043499189)
        Me.AcceptButton.Id = 14
        Me.AcceptButton.ImageOptions.LargeImageIndex = 1
        Me.AcceptButton.Name = StringTable.ze(-1043500883)
        Me.AcceptButton.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        ToolTipTitleItem9.Text = StringTable.ze(-1043500917)
        ToolTipItem5.LeftIndent = 6
        ToolTipItem5.Text = StringTable.ze(-1043500819)
        ToolTipTitleItem10.LeftIndent = 6
        ToolTipTitleItem10.Text = StringTable.ze(-1043520589)
        SuperToolTip5.Items.Add(ToolTipTitleItem9)
        SuperToolTip5.Items.Add(ToolTipItem5)
        SuperToolTip5.Items.Add(ToolTipTitleItem10)
        Me.AcceptButton.SuperTip = SuperToolTip5
        '
        'RejectButton
        '
        Me.RejectButton.Caption = StringTable.ze(-1043501017)
        Me.RejectButton.Id = 15
        Me.RejectButton.ImageOptions.LargeImageIndex = 3
        Me.RejectButton.Name = StringTable.ze(-1043500998)
        Me.RejectButton.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        ToolTipTitleItem11.Text = StringTable.ze(-1043500959)
        ToolTipItem6.LeftIndent = 6
        ToolTipItem6.Text = StringTable.ze(-1043500988)
        ToolTipTitleItem12.LeftIndent = 6
        ToolTipTitleItem12.Text = StringTable.ze(-1043520589)
        SuperToolTip6.Items.Add(ToolTipTitleItem11)
        SuperToolTip6.Items.Add(ToolTipItem6)
        SuperToolTip6.Items.Add(ToolTipTitleItem12)
        Me.RejectButton.SuperTip = SuperToolTip6
        '
        'SearchGroup
        '
        Me.SearchGroup.ItemLinks.Add(Me.FindButton)
        Me.SearchGroup.Name = StringTable.ze(-1043500609)
        Me.SearchGroup.Text = StringTable.ze(-1043500647)
        '
        'FindButton
        '
        Me.FindButton.Caption = StringTable.ze(-1043500556)
        Me.FindButton.Id = 16
        Me.FindButton.ImageOptions.LargeImageIndex = 2
        Me.FindButton.Name = StringTable.ze(-1043500551)
        Me.FindButton.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'ButtonImages
        '
        Me.ButtonImages.ImageSize = New System.Drawing.Size(32, 32)
        Me.ButtonImages.ImageStream = CType(resources.GetObject(StringTable.ze(-1043515592)), DevExpress.Utils.ImageCollectionStreamer)
        Me.ButtonImages.Images.SetKeyName(0, StringTable.ze(-1043500589))
        Me.ButtonImages.Images.SetKeyName(1, StringTable.ze(-1043500760))
        Me.ButtonImages.Images.SetKeyName(2, StringTable.ze(-1043500793))
        Me.ButtonImages.Images.SetKeyName(3, StringTable.ze(-1043500771))
        Me.ButtonImages.Images.SetKeyName(4, StringTable.ze(-1043500683))
        Me.ButtonImages.Images.SetKeyName(5, StringTable.ze(-1043500723))
        Me.ButtonImages.Images.SetKeyName(6, StringTable.ze(-1043500379))
        '
        'LayoutHost
        '
        Me.LayoutHost.Controls.Add(Me.CompanyLabel)
        Me.LayoutHost.Controls.Add(Me.LastVerifyLabel)
        Me.LayoutHost.Controls.Add(Me.InvoiceGrid)
        Me.LayoutHost.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutHost.Location = New System.Drawing.Point(0, 0)
        Me.LayoutHost.Name = StringTable.ze(-1043521048)
        Me.LayoutHost.OptionsView.UseDefaultDragAndDropRendering = False
        Me.LayoutHost.Root = Me.RootGroup
        Me.LayoutHost.Size = New System.Drawing.Size(790, 434)
        Me.LayoutHost.TabIndex = 0
        Me.LayoutHost.Text = StringTable.ze(-1043521048)
        '
        'CompanyLabel
        '
        Me.CompanyLabel.Appearance.Font = New System.Drawing.Font(StringTable.ze(-1043514686), 8.25!, System.Drawing.FontStyle.Bold)
        Me.CompanyLabel.Appearance.Options.UseFont = True
        Me.CompanyLabel.Location = New System.Drawing.Point(2, 2)
        Me.CompanyLabel.Name = StringTable.ze(-1043508052)
        Me.CompanyLabel.Size = New System.Drawing.Size(100, 13)
        Me.CompanyLabel.StyleController = Me.LayoutHost
        Me.CompanyLabel.TabIndex = 9
        Me.CompanyLabel.Text = StringTable.ze(-1043508090)
        '
        'LastVerifyLabel
        '
        Me.LastVerifyLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LastVerifyLabel.Appearance.Font = New System.Drawing.Font(StringTable.ze(-1043514686), 8.25!, System.Drawing.FontStyle.Bold)
        Me.LastVerifyLabel.Appearance.Options.UseFont = True
        Me.LastVerifyLabel.Location = New System.Drawing.Point(697, 2)
        Me.LastVerifyLabel.Name = StringTable.ze(-1043500367)
        Me.LastVerifyLabel.Size = New System.Drawing.Size(91, 13)
        Me.LastVerifyLabel.StyleController = Me.LayoutHost
        Me.LastVerifyLabel.TabIndex = 8
        Me.LastVerifyLabel.Text = StringTable.ze(-1043500396)
        '
        'RootGroup
        '
        Me.RootGroup.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.RootGroup.GroupBordersVisible = False
        Me.RootGroup.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.GridItem, Me.VerifyItem, Me.CompanyItem})
        Me.RootGroup.Name = StringTable.ze(-1043526662)
        Me.RootGroup.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.RootGroup.Size = New System.Drawing.Size(790, 434)
        Me.RootGroup.TextVisible = False
        '
        'GridItem
        '
        Me.GridItem.Control = Me.InvoiceGrid
        Me.GridItem.Location = New System.Drawing.Point(0, 17)
        Me.GridItem.Name = StringTable.ze(-1043513482)
        Me.GridItem.Size = New System.Drawing.Size(790, 417)
        Me.GridItem.TextSize = New System.Drawing.Size(0, 0)
        Me.GridItem.TextVisible = False
        '
        'VerifyItem
        '
        Me.VerifyItem.Control = Me.LastVerifyLabel
        Me.VerifyItem.ControlAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.VerifyItem.Location = New System.Drawing.Point(104, 0)
        Me.VerifyItem.Name = StringTable.ze(-1043515155)
        Me.VerifyItem.Size = New System.Drawing.Size(686, 17)
        Me.VerifyItem.TextSize = New System.Drawing.Size(0, 0)
        Me.VerifyItem.TextVisible = False
        '
        'CompanyItem
        '
        Me.CompanyItem.Control = Me.CompanyLabel
        Me.CompanyItem.Location = New System.Drawing.Point(0, 0)
        Me.CompanyItem.Name = StringTable.ze(-1043515369)
        Me.CompanyItem.Size = New System.Drawing.Size(104, 17)
        Me.CompanyItem.TextSize = New System.Drawing.Size(0, 0)
        Me.CompanyItem.TextVisible = False
        '
        'CancellationForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(790, 599)
        Me.IconOptions.Icon = CType(resources.GetObject(StringTable.ze(-1043508068)), System.Drawing.Icon)
        Me.Name = StringTable.ze(-1043507970)
        Me.Text = StringTable.ze(-1043500292)
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClientPanel.ResumeLayout(False)
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DetailView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InvoiceGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MainView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckRepository, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StyledCheckRepository, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PlainCheckRepository, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ButtonImages, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutHost, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutHost.ResumeLayout(False)
        CType(Me.RootGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VerifyItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CompanyItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MainPage As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents ViewInvoiceButton As DevExpress.XtraBars.BarButtonItem
    Friend Shadows WithEvents AcceptButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RejectButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents FindButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SearchGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents SendButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents IdColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SecondaryIdColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ReviewButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ActionsGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents ResponseGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents GuardataButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ExportGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents SendMenu As DevExpress.XtraBars.BarSubItem
    Friend WithEvents ButtonImages As DevExpress.Utils.ImageCollection
    Friend WithEvents LayoutHost As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LastVerifyLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents InvoiceGrid As DevExpress.XtraGrid.GridControl
    Friend WithEvents DetailView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents DateColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents TypeColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents NumberColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents StatusColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RfcColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ProjectColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents MainView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents UuidColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents IssuerColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ReceiverColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents FolioColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DateTimeColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents TotalColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CheckedColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ValueColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ReadOnlyColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SumColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CountColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SubtotalColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents TaxColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents NoteColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents HighlightColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SerialColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CreatedColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents AdditionalColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ExpiryColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents EditFormColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ProductionColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CheckRepository As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents StyledCheckRepository As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents PlainCheckRepository As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents RootGroup As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents GridItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents VerifyItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CompanyLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents CompanyItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ExportExcelButton As DevExpress.XtraBars.BarButtonItem
End Class
