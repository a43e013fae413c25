<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CancelationsForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CancelationsForm))
        Me.SummaryView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.ProjectColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.FolioColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DateIssuedColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.SummaryStatusColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DetailKeyColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DetailTextColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.MainGrid = New DevExpress.XtraGrid.GridControl()
        Me.InvoicesView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.RowKeyColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.InvoiceTotalColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RfcColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.PartyNameColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.InfoColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ReasonColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ProviderRfcColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.UuidColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.TotalColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RequestDateColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CancellationDateColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.StatusCodeColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.StatusTextColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.NotesColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.AttachmentColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ProtocolColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ProjectIdColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.PreviewNoteColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ConfirmedColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ConfirmedCheckEdit = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.SummaryCheckEdit = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.GridCheckEdit = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.MainPage = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.ProcessGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.ProcessItem = New DevExpress.XtraBars.BarButtonItem()
        Me.ViewGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.ViewSubItem = New DevExpress.XtraBars.BarSubItem()
        Me.SendItem = New DevExpress.XtraBars.BarButtonItem()
        Me.ViewXmlItem = New DevExpress.XtraBars.BarButtonItem()
        Me.ViewXmlAltItem = New DevExpress.XtraBars.BarButtonItem()
        Me.AcceptRejectGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.AcceptItem = New DevExpress.XtraBars.BarButtonItem()
        Me.RejectItem = New DevExpress.XtraBars.BarButtonItem()
        Me.ToolsPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.SearchItem = New DevExpress.XtraBars.BarButtonItem()
        Me.CheckStatusItem = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonImages = New DevExpress.Utils.ImageCollection(Me.components)
        Me.FileNameColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClientPanel.SuspendLayout()
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SummaryView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MainGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InvoicesView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ConfirmedCheckEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SummaryCheckEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridCheckEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RibbonImages, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.ExpandCollapseItem.Id = 0
        Me.RibbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.ViewXmlItem, Me.AcceptItem, Me.RejectItem, Me.SearchItem, Me.ProcessItem, Me.ViewXmlAltItem, Me.SendItem, Me.ViewSubItem, Me.CheckStatusItem})
        Me.RibbonControl.LargeImages = Me.RibbonImages
        Me.RibbonControl.MaxItemId = 27
        Me.RibbonControl.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.MainPage})
        Me.RibbonControl.Size = New System.Drawing.Size(790, 130)
        Me.RibbonControl.Toolbar.ShowCustomizeItem = False
        '
        'ClientPanel
        '
        Me.ClientPanel.Controls.Add(Me.MainGrid)
        Me.ClientPanel.Location = New System.Drawing.Point(0, 130)
        Me.ClientPanel.Size = New System.Drawing.Size(790, 438)
        '
        'GeneralSmallImageCollection
        '
        Me.GeneralSmallImageCollection.ImageStream = CType(resources.GetObject(StringTable.GetString(-1043521293)), DevExpress.Utils.ImageCollectionStreamer)
        '
        'SummaryView
        '
        Me.SummaryView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.ProjectColumn, Me.FolioColumn, Me.DateIssuedColumn, Me.SummaryStatusColumn, Me.DetailKeyColumn, Me.DetailTextColumn})
        Me.SummaryView.GridControl = Me.MainGrid
        Me.SummaryView.Name = StringTable.GetString(-1043497012)
        Me.SummaryView.OptionsBehavior.Editable = False
        Me.SummaryView.OptionsBehavior.ReadOnly = True
        Me.SummaryView.OptionsView.ShowGroupPanel = False
        '
        'ProjectColumn
        '
        Me.ProjectColumn.Caption = StringTable.GetString(-1043497181)
        Me.ProjectColumn.DisplayFormat.FormatString = StringTable.GetString(-1043502268)
        Me.ProjectColumn.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.ProjectColumn.FieldName = StringTable.GetString(-1043497161)
        Me.ProjectColumn.Name = StringTable.GetString(-1043497204)
        Me.ProjectColumn.Visible = True
        Me.ProjectColumn.VisibleIndex = 0
        '
        'FolioColumn
        '
        Me.FolioColumn.Caption = StringTable.GetString(-1043522080)
        Me.FolioColumn.FieldName = StringTable.GetString(-1043497117)
        Me.FolioColumn.Name = StringTable.GetString(-1043497102)
        Me.FolioColumn.Visible = True
        Me.FolioColumn.VisibleIndex = 1
        '
        'DateIssuedColumn
        '
        Me.DateIssuedColumn.Caption = StringTable.GetString(-1043502121)
        Me.DateIssuedColumn.FieldName = StringTable.GetString(-1043497141)
        Me.DateIssuedColumn.Name = StringTable.GetString(-1043498843)
        Me.DateIssuedColumn.Visible = True
        Me.DateIssuedColumn.VisibleIndex = 2
        '
        'SummaryStatusColumn
        '
        Me.SummaryStatusColumn.Caption = StringTable.GetString(-1043502277)
        Me.SummaryStatusColumn.FieldName = StringTable.GetString(-1043498823)
        Me.SummaryStatusColumn.Name = StringTable.GetString(-1043498860)
        Me.SummaryStatusColumn.Visible = True
        Me.SummaryStatusColumn.VisibleIndex = 3
        '
        'DetailKeyColumn
        '
        Me.DetailKeyColumn.Caption = StringTable.GetString(-1043504107)
        Me.DetailKeyColumn.FieldName = StringTable.GetString(-1043498775)
        Me.DetailKeyColumn.Name = StringTable.GetString(-1043498755)
        Me.DetailKeyColumn.Visible = True
        Me.DetailKeyColumn.VisibleIndex = 4
        '
        'DetailTextColumn
        '
        Me.DetailTextColumn.Caption = StringTable.GetString(-1043523399)
        Me.DetailTextColumn.FieldName = StringTable.GetString(-1043498805)
        Me.DetailTextColumn.Name = StringTable.GetString(-1043498790)
        '
        'MainGrid
        '
        Me.MainGrid.Dock = System.Windows.Forms.DockStyle.Fill
        GridLevelNode1.LevelTemplate = Me.SummaryView
        GridLevelNode1.RelationName = StringTable.GetString(-1043498957)
        Me.MainGrid.LevelTree.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {GridLevelNode1})
        Me.MainGrid.Location = New System.Drawing.Point(0, 0)
        Me.MainGrid.MainView = Me.InvoicesView
        Me.MainGrid.MenuManager = Me.RibbonControl
        Me.MainGrid.Name = StringTable.GetString(-1043498998)
        Me.MainGrid.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.SummaryCheckEdit, Me.GridCheckEdit, Me.ConfirmedCheckEdit})
        Me.MainGrid.Size = New System.Drawing.Size(790, 438)
        Me.MainGrid.TabIndex = 6
        Me.MainGrid.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.InvoicesView, Me.SummaryView})
        '
        'InvoicesView
        '
        Me.InvoicesView.Appearance.Preview.Font = New System.Drawing.Font(StringTable.GetString(-1043514686), 9.0!, System.Drawing.FontStyle.Italic)
        Me.InvoicesView.Appearance.Preview.ForeColor = System.Drawing.Color.Black
        Me.InvoicesView.Appearance.Preview.Options.UseFont = True
        Me.InvoicesView.Appearance.Preview.Options.UseForeColor = True
        Me.InvoicesView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.RowKeyColumn, Me.InvoiceTotalColumn, Me.RfcColumn, Me.PartyNameColumn, Me.InfoColumn, Me.ReasonColumn, Me.ProviderRfcColumn, Me.UuidColumn, Me.TotalColumn, Me.RequestDateColumn, Me.CancellationDateColumn, Me.StatusCodeColumn, Me.StatusTextColumn, Me.NotesColumn, Me.AttachmentColumn, Me.ProtocolColumn, Me.ProjectIdColumn, Me.PreviewNoteColumn, Me.ConfirmedColumn, Me.FileNameColumn})
        Me.InvoicesView.GridControl = Me.MainGrid
        Me.InvoicesView.Name = StringTable.GetString(-1043498900)
        Me.InvoicesView.OptionsBehavior.Editable = False
        Me.InvoicesView.OptionsSelection.CheckBoxSelectorColumnWidth = 60
        Me.InvoicesView.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.InvoicesView.OptionsSelection.MultiSelect = True
        Me.InvoicesView.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.InvoicesView.OptionsSelection.ShowCheckBoxSelectorInColumnHeader = DevExpress.Utils.DefaultBoolean.[True]
        Me.InvoicesView.OptionsSelection.ShowCheckBoxSelectorInGroupRow = DevExpress.Utils.DefaultBoolean.[True]
        Me.InvoicesView.OptionsView.AutoCalcPreviewLineCount = True
        Me.InvoicesView.OptionsView.BestFitMode = DevExpress.XtraGrid.Views.Grid.GridBestFitMode.Fast
        Me.InvoicesView.OptionsView.ColumnAutoWidth = False
        Me.InvoicesView.OptionsView.ShowFooter = True
        Me.InvoicesView.OptionsView.ShowPreview = True
        Me.InvoicesView.OptionsView.ShowPreviewRowLines = DevExpress.Utils.DefaultBoolean.[False]
        Me.InvoicesView.OptionsView.ShowViewCaption = True
        Me.InvoicesView.PreviewFieldName = StringTable.GetString(-1043498885)
        Me.InvoicesView.ViewCaption = StringTable.GetString(-1043498935)
        '
        'RowKeyColumn
        '
        Me.RowKeyColumn.Caption = StringTable.GetString(-1043498920)
        Me.RowKeyColumn.FieldName = StringTable.GetString(-1043498569)
        Me.RowKeyColumn.Name = StringTable.GetString(-1043498566)
        '
        'InvoiceTotalColumn
        '
        Me.InvoiceTotalColumn.Caption = StringTable.GetString(-1043498598)
        Me.InvoiceTotalColumn.FieldName = StringTable.GetString(-1043502231)
        Me.InvoiceTotalColumn.Name = StringTable.GetString(-1043502260)
        Me.InvoiceTotalColumn.Visible = True
        Me.InvoiceTotalColumn.VisibleIndex = 4
        Me.InvoiceTotalColumn.Width = 86
        '
        'RfcColumn
        '
        Me.RfcColumn.Caption = StringTable.GetString(-1043498506)
        Me.RfcColumn.FieldName = StringTable.GetString(-1043502121)
        Me.RfcColumn.Name = StringTable.GetString(-1043502304)
        Me.RfcColumn.Visible = True
        Me.RfcColumn.VisibleIndex = 5
        Me.RfcColumn.Width = 62
        '
        'PartyNameColumn
        '
        Me.PartyNameColumn.Caption = StringTable.GetString(-1043498502)
        Me.PartyNameColumn.FieldName = StringTable.GetString(-1043502277)
        Me.PartyNameColumn.Name = StringTable.GetString(-1043502315)
        Me.PartyNameColumn.Visible = True
        Me.PartyNameColumn.VisibleIndex = 6
        Me.PartyNameColumn.Width = 71
        '
        'InfoColumn
        '
        Me.InfoColumn.Caption = StringTable.GetString(-1043498551)
        Me.InfoColumn.FieldName = StringTable.GetString(-1043503875)
        Me.InfoColumn.Name = StringTable.GetString(-1043503925)
        Me.InfoColumn.Visible = True
        Me.InfoColumn.VisibleIndex = 7
        Me.InfoColumn.Width = 113
        '
        'ReasonColumn
        '
        Me.ReasonColumn.Caption = StringTable.GetString(-1043498720)
        Me.ReasonColumn.FieldName = StringTable.GetString(-1043502163)
        Me.ReasonColumn.Name = StringTable.GetString(-1043498703)
        Me.ReasonColumn.Visible = True
        Me.ReasonColumn.VisibleIndex = 8
        Me.ReasonColumn.Width = 94
        '
        'ProviderRfcColumn
        '
        Me.ProviderRfcColumn.Caption = StringTable.GetString(-1043498329)
        Me.ProviderRfcColumn.FieldName = StringTable.GetString(-1043502111)
        Me.ProviderRfcColumn.Name = StringTable.GetString(-1043498318)
        Me.ProviderRfcColumn.Visible = True
        Me.ProviderRfcColumn.VisibleIndex = 9
        Me.ProviderRfcColumn.Width = 94
        '
        'UuidColumn
        '
        Me.UuidColumn.Caption = StringTable.GetString(-1043504107)
        Me.UuidColumn.FieldName = StringTable.GetString(-1043504107)
        Me.UuidColumn.Name = StringTable.GetString(-1043504104)
        Me.UuidColumn.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Count, StringTable.GetString(-1043504107), StringTable.GetString(-1043497561))})
        Me.UuidColumn.Visible = True
        Me.UuidColumn.VisibleIndex = 10
        Me.UuidColumn.Width = 94
        '
        'TotalColumn
        '
        Me.TotalColumn.Caption = StringTable.GetString(-1043504085)
        Me.TotalColumn.DisplayFormat.FormatString = StringTable.GetString(-1043498456)
        Me.TotalColumn.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.TotalColumn.FieldName = StringTable.GetString(-1043504085)
        Me.TotalColumn.Name = StringTable.GetString(-1043504065)
        Me.TotalColumn.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, StringTable.GetString(-1043504085), StringTable.GetString(-1043498456))})
        Me.TotalColumn.Visible = True
        Me.TotalColumn.VisibleIndex = 11
        Me.TotalColumn.Width = 94
        '
        'RequestDateColumn
        '
        Me.RequestDateColumn.Caption = StringTable.GetString(-1043513025)
        Me.RequestDateColumn.DisplayFormat.FormatString = StringTable.GetString(-1043502268)
        Me.RequestDateColumn.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.RequestDateColumn.FieldName = StringTable.GetString(-1043503999)
        Me.RequestDateColumn.Name = StringTable.GetString(-1043503970)
        Me.RequestDateColumn.Visible = True
        Me.RequestDateColumn.VisibleIndex = 2
        Me.RequestDateColumn.Width = 94
        '
        'CancellationDateColumn
        '
        Me.CancellationDateColumn.Caption = StringTable.GetString(-1043498485)
        Me.CancellationDateColumn.DisplayFormat.FormatString = StringTable.GetString(-1043502268)
        Me.CancellationDateColumn.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.CancellationDateColumn.FieldName = StringTable.GetString(-1043498397)
        Me.CancellationDateColumn.Name = StringTable.GetString(-1043498374)
        Me.CancellationDateColumn.Visible = True
        Me.CancellationDateColumn.VisibleIndex = 3
        Me.CancellationDateColumn.Width = 94
        '
        'StatusCodeColumn
        '
        Me.StatusCodeColumn.Caption = StringTable.GetString(-1043498405)
        Me.StatusCodeColumn.FieldName = StringTable.GetString(-1043504011)
        Me.StatusCodeColumn.Name = StringTable.GetString(-1043504050)
        Me.StatusCodeColumn.Width = 130
        '
        'StatusTextColumn
        '
        Me.StatusTextColumn.AppearanceCell.Font = New System.Drawing.Font(StringTable.GetString(-1043514686), 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.StatusTextColumn.AppearanceCell.Options.UseFont = True
        Me.StatusTextColumn.Caption = StringTable.GetString(-1043498051)
        Me.StatusTextColumn.FieldName = StringTable.GetString(-1043498051)
        Me.StatusTextColumn.Name = StringTable.GetString(-1043498109)
        Me.StatusTextColumn.Visible = True
        Me.StatusTextColumn.VisibleIndex = 1
        Me.StatusTextColumn.Width = 120
        '
        'NotesColumn
        '
        Me.NotesColumn.Caption = StringTable.GetString(-1043498085)
        Me.NotesColumn.FieldName = StringTable.GetString(-1043498085)
        Me.NotesColumn.Name = StringTable.GetString(-1043497995)
        '
        'AttachmentColumn
        '
        Me.AttachmentColumn.Caption = StringTable.GetString(-1043498039)
        Me.AttachmentColumn.FieldName = StringTable.GetString(-1043498039)
        Me.AttachmentColumn.Name = StringTable.GetString(-1043498201)
        '
        'ProtocolColumn
        '
        Me.ProtocolColumn.Caption = StringTable.GetString(-1043498233)
        Me.ProtocolColumn.FieldName = StringTable.GetString(-1043498233)
        Me.ProtocolColumn.Name = StringTable.GetString(-1043498221)
        '
        'ProjectIdColumn
        '
        Me.ProjectIdColumn.Caption = StringTable.GetString(-1043498127)
        Me.ProjectIdColumn.FieldName = StringTable.GetString(-1043498127)
        Me.ProjectIdColumn.Name = StringTable.GetString(-1043498167)
        '
        'PreviewNoteColumn
        '
        Me.PreviewNoteColumn.Caption = StringTable.GetString(-1043498885)
        Me.PreviewNoteColumn.FieldName = StringTable.GetString(-1043498885)
        Me.PreviewNoteColumn.Name = StringTable.GetString(-1043499861)
        Me.PreviewNoteColumn.OptionsEditForm.Visible = DevExpress.Utils.DefaultBoolean.[False]
        '
        'ConfirmedColumn
        '
        Me.ConfirmedColumn.Caption = StringTable.GetString(-1043499901)
        Me.ConfirmedColumn.ColumnEdit = Me.ConfirmedCheckEdit
        Me.ConfirmedColumn.FieldName = StringTable.GetString(-1043499879)
        Me.ConfirmedColumn.Name = StringTable.GetString(-1043499792)
        '
        'ConfirmedCheckEdit
        '
        Me.ConfirmedCheckEdit.AutoHeight = False
        Me.ConfirmedCheckEdit.DisplayValueChecked = StringTable.GetString(-1043521779)
        Me.ConfirmedCheckEdit.DisplayValueGrayed = StringTable.GetString(-1043499819)
        Me.ConfirmedCheckEdit.DisplayValueUnchecked = StringTable.GetString(-1043499993)
        Me.ConfirmedCheckEdit.Name = StringTable.GetString(-1043499982)
        '
        'SummaryCheckEdit
        '
        Me.SummaryCheckEdit.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Style15
        Me.SummaryCheckEdit.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Flat
        Me.SummaryCheckEdit.Name = StringTable.GetString(-1043499932)
        Me.SummaryCheckEdit.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.Inactive
        '
        'GridCheckEdit
        '
        Me.GridCheckEdit.AutoHeight = False
        Me.GridCheckEdit.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Style15
        Me.GridCheckEdit.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Flat
        Me.GridCheckEdit.Name = StringTable.GetString(-1043499955)
        Me.GridCheckEdit.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.Inactive
        '
        'MainPage
        '
        Me.MainPage.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.ProcessGroup, Me.ViewGroup, Me.AcceptRejectGroup, Me.ToolsPageGroup})
        Me.MainPage.Name = StringTable.GetString(-1043521421)
        Me.MainPage.Text = StringTable.GetString(-1043521104)
        '
        'ProcessGroup
        '
        Me.ProcessGroup.ItemLinks.Add(Me.ProcessItem)
        Me.ProcessGroup.Name = StringTable.GetString(-1043529696)
        Me.ProcessGroup.Text = StringTable.GetString(-1043527246)
        '
        'ProcessItem
        '
        Me.ProcessItem.Caption = StringTable.GetString(-1043499604)
        Me.ProcessItem.Id = 21
        Me.ProcessItem.ImageOptions.LargeImageIndex = 5
        Me.ProcessItem.Name = StringTable.GetString(-1043499645)
        Me.ProcessItem.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        ToolTipTitleItem1.Text = StringTable.GetString(-1043499542)
        ToolTipItem1.LeftIndent = 6
        ToolTipItem1.Text = StringTable.GetString(-1043499553)
        ToolTipTitleItem2.LeftIndent = 6
        ToolTipTitleItem2.Text = StringTable.GetString(-1043520589)
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        SuperToolTip1.Items.Add(ToolTipItem1)
        SuperToolTip1.Items.Add(ToolTipTitleItem2)
        Me.ProcessItem.SuperTip = SuperToolTip1
        '
        'ViewGroup
        '
        Me.ViewGroup.ItemLinks.Add(Me.ViewSubItem)
        Me.ViewGroup.Name = StringTable.GetString(-1043521447)
        Me.ViewGroup.Text = StringTable.GetString(-1043499700)
        '
        'ViewSubItem
        '
        Me.ViewSubItem.Caption = StringTable.GetString(-1043499683)
        Me.ViewSubItem.Id = 25
        Me.ViewSubItem.ImageOptions.LargeImageIndex = 0
        Me.ViewSubItem.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.SendItem), New DevExpress.XtraBars.LinkPersistInfo(Me.ViewXmlItem), New DevExpress.XtraBars.LinkPersistInfo(Me.ViewXmlAltItem)})
        Me.ViewSubItem.Name = StringTable.GetString(-1043499346)
        '
        'SendItem
        '
        Me.SendItem.Caption = StringTable.GetString(-1043499336)
        Me.SendItem.Id = 23
        Me.SendItem.ImageOptions.LargeImageIndex = 0
        Me.SendItem.Name = StringTable.GetString(-1043499390)
        Me.SendItem.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        ToolTipTitleItem3.Text = StringTable.GetString(-1043499292)
        ToolTipItem2.LeftIndent = 6
        ToolTipItem2.Text = StringTable.GetString(-1043499286)
        ToolTipTitleItem4.LeftIndent = 6
        ToolTipTitleItem4.Text = StringTable.GetString(-1043520589)
        SuperToolTip2.Items.Add(ToolTipTitleItem3)
        SuperToolTip2.Items.Add(ToolTipItem2)
        SuperToolTip2.Items.Add(ToolTipTitleItem4)
        Me.SendItem.SuperTip = SuperToolTip2
        '
        'ViewXmlItem
        '
        Me.ViewXmlItem.Caption = StringTable.GetString(-1043499473)
        Me.ViewXmlItem.Id = 11
        Me.ViewXmlItem.ImageOptions.LargeImageIndex = 0
        Me.ViewXmlItem.Name = StringTable.GetString(-1043499471)
        Me.ViewXmlItem.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        ToolTipTitleItem5.Text = StringTable.GetString(-1043499509)
        ToolTipItem3.LeftIndent = 6
        ToolTipItem3.Text = StringTable.GetString(-1043499495)
        ToolTipTitleItem6.LeftIndent = 6
        ToolTipTitleItem6.Text = StringTable.GetString(-1043520589)
        SuperToolTip3.Items.Add(ToolTipTitleItem5)
        SuperToolTip3.Items.Add(ToolTipItem3)
        SuperToolTip3.Items.Add(ToolTipTitleItem6)
        Me.ViewXmlItem.SuperTip = SuperToolTip3
        '
        'ViewXmlAltItem
        '
        Me.ViewXmlAltItem.Caption = StringTable.GetString(-1043499434)
        Me.ViewXmlAltItem.Id = 22
        Me.ViewXmlAltItem.ImageOptions.LargeImageIndex = 0
        Me.ViewXmlAltItem.Name = StringTable.GetString(-1043499094)
        Me.ViewXmlAltItem.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        ToolTipTitleItem7.Text = StringTable.GetString(-1043499127)
        ToolTipItem4.LeftIndent = 6
        ToolTipItem4.Text = StringTable.GetString(-1043499035)
        ToolTipTitleItem8.LeftIndent = 6
        ToolTipTitleItem8.Text = StringTable.GetString(-1043520589)
        SuperToolTip4.Items.Add(ToolTipTitleItem7)
        SuperToolTip4.Items.Add(ToolTipItem4)
        SuperToolTip4.Items.Add(ToolTipTitleItem8)
        Me.ViewXmlAltItem.SuperTip = SuperToolTip4
        '
        'AcceptRejectGroup
        '
        Me.AcceptRejectGroup.ItemLinks.Add(Me.AcceptItem)
        Me.AcceptRejectGroup.ItemLinks.Add(Me.RejectItem)
        Me.AcceptRejectGroup.Name = StringTable.GetString(-1043499248)
        Me.AcceptRejectGroup.Text = StringTable.GetString(-1043499145)
        '
        'AcceptItem
        '
        Me.AcceptItem.Caption = StringTable.GetString(-1043499189)
        Me.AcceptItem.Id = 14
        Me.AcceptItem.ImageOptions.LargeImageIndex = 1
        Me.AcceptItem.Name = StringTable.GetString(-1043500883)
        Me.AcceptItem.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        ToolTipTitleItem9.Text = StringTable.GetString(-1043500917)
        ToolTipItem5.LeftIndent = 6
        ToolTipItem5.Text = StringTable.GetString(-1043500819)
        ToolTipTitleItem10.LeftIndent = 6
        ToolTipTitleItem10.Text = StringTable.GetString(-1043520589)
        SuperToolTip5.Items.Add(ToolTipTitleItem9)
        SuperToolTip5.Items.Add(ToolTipItem5)
        SuperToolTip5.Items.Add(ToolTipTitleItem10)
        Me.AcceptItem.SuperTip = SuperToolTip5
        '
        'RejectItem
        '
        Me.RejectItem.Caption = StringTable.GetString(-1043501017)
        Me.RejectItem.Id = 15
        Me.RejectItem.ImageOptions.LargeImageIndex = 3
        Me.RejectItem.Name = StringTable.GetString(-1043500998)
        Me.RejectItem.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        ToolTipTitleItem11.Text = StringTable.GetString(-1043500959)
        ToolTipItem6.LeftIndent = 6
        ToolTipItem6.Text = StringTable.GetString(-1043500988)
        ToolTipTitleItem12.LeftIndent = 6
        ToolTipTitleItem12.Text = StringTable.GetString(-1043520589)
        SuperToolTip6.Items.Add(ToolTipTitleItem11)
        SuperToolTip6.Items.Add(ToolTipItem6)
        SuperToolTip6.Items.Add(ToolTipTitleItem12)
        Me.RejectItem.SuperTip = SuperToolTip6
        '
        'ToolsPageGroup
        '
        Me.ToolsPageGroup.ItemLinks.Add(Me.SearchItem)
        Me.ToolsPageGroup.ItemLinks.Add(Me.CheckStatusItem)
        Me.ToolsPageGroup.Name = StringTable.GetString(-1043500609)
        Me.ToolsPageGroup.Text = StringTable.GetString(-1043500647)
        '
        'SearchItem
        '
        Me.SearchItem.Caption = StringTable.GetString(-1043500556)
        Me.SearchItem.Id = 16
        Me.SearchItem.ImageOptions.LargeImageIndex = 2
        Me.SearchItem.Name = StringTable.GetString(-1043500551)
        Me.SearchItem.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'CheckStatusItem
        '
        Me.CheckStatusItem.Caption = StringTable.GetString(-1043513070)
        Me.CheckStatusItem.Id = 26
        Me.CheckStatusItem.ImageOptions.LargeImageIndex = 6
        Me.CheckStatusItem.Name = StringTable.GetString(-1043512973)
        '
        'RibbonImages
        '
        Me.RibbonImages.ImageSize = New System.Drawing.Size(32, 32)
        Me.RibbonImages.ImageStream = CType(resources.GetObject(StringTable.GetString(-1043515592)), DevExpress.Utils.ImageCollectionStreamer)
        Me.RibbonImages.Images.SetKeyName(0, StringTable.GetString(-1043500589))
        Me.RibbonImages.Images.SetKeyName(1, StringTable.GetString(-1043500760))
        Me.RibbonImages.Images.SetKeyName(2, StringTable.GetString(-1043500793))
        Me.RibbonImages.Images.SetKeyName(3, StringTable.GetString(-1043500771))
        Me.RibbonImages.Images.SetKeyName(4, StringTable.GetString(-1043500683))
        Me.RibbonImages.Images.SetKeyName(5, StringTable.GetString(-1043500723))
        Me.RibbonImages.Images.SetKeyName(6, StringTable.GetString(-1043513006))
        '
        'FileNameColumn
        '
        Me.FileNameColumn.Caption = StringTable.GetString(-1043511022)
        Me.FileNameColumn.FieldName = StringTable.GetString(-1043511022)
        Me.FileNameColumn.Name = StringTable.GetString(-1043512655)
        '
        'CancelationsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(790, 599)
        Me.DescripcionFormulario = StringTable.GetString(-1043512683)
        Me.FechaCreacionFormulario = New Date(2019, 5, 22, 10, 21, 58, 0)
        Me.KeyPreview = True
        Me.Name = StringTable.GetString(-1043512828)
        Me.ProgramadorAutor = StringTable.GetString(-1043517287)
        Me.Text = StringTable.GetString(-1043500292)
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClientPanel.ResumeLayout(False)
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SummaryView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MainGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InvoicesView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ConfirmedCheckEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SummaryCheckEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridCheckEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RibbonImages, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MainPage As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents ViewXmlItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents AcceptItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RejectItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SearchItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ToolsPageGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents ProcessItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ExtraColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ViewXmlAltItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ProcessGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents AcceptRejectGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents SendItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ViewGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents ViewSubItem As DevExpress.XtraBars.BarSubItem
    Friend WithEvents MainGrid As DevExpress.XtraGrid.GridControl
    Friend WithEvents SummaryView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents ProjectColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents FolioColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DateIssuedColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SummaryStatusColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DetailKeyColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DetailTextColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents InvoicesView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents RowKeyColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents InvoiceTotalColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RfcColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents PartyNameColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents InfoColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ReasonColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ProviderRfcColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents UuidColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents TotalColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RequestDateColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CancellationDateColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents StatusCodeColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents StatusTextColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents NotesColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents AttachmentColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ProtocolColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ProjectIdColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents PreviewNoteColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SummaryCheckEdit As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents GridCheckEdit As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents RibbonImages As DevExpress.Utils.ImageCollection
    Friend WithEvents ConfirmedColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ConfirmedCheckEdit As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents CheckStatusItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents FileNameColumn As DevExpress.XtraGrid.Columns.GridColumn
End Class
