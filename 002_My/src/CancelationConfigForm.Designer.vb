Partial Public NotInheritable Class CancelationConfigForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CancelationConfigForm))
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem1 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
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
        Dim SuperToolTip7 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem13 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem7 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipTitleItem14 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip8 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem15 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem8 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipTitleItem16 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip9 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem17 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem9 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem2 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem18 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip10 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem19 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem10 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem3 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem20 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip11 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem21 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem11 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem4 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem22 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip12 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem23 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem12 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem5 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem24 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Me.PageNumberColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.TimeRepositoryEdit = New DevExpress.XtraEditors.Repository.RepositoryItemTimeEdit()
        Me.MainRibbonPage = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.MainRibbonGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.ItemClickButton = New DevExpress.XtraBars.BarButtonItem()
        Me.MainLayout = New DevExpress.XtraLayout.LayoutControl()
        Me.LabelAttempts = New System.Windows.Forms.Label()
        Me.LabelHours = New System.Windows.Forms.Label()
        Me.SpinRejectAfterHours = New DevExpress.XtraEditors.SpinEdit()
        Me.SpinRejectPrevious = New DevExpress.XtraEditors.SpinEdit()
        Me.ViewComboBox = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.ActiveCheckBox = New DevExpress.XtraEditors.CheckEdit()
        Me.VisibleCheckBox = New DevExpress.XtraEditors.CheckEdit()
        Me.DurationSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.OffsetSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.SecondaryButton = New DevExpress.XtraEditors.SimpleButton()
        Me.StartTimeEdit = New DevExpress.XtraEditors.TimeEdit()
        Me.PagesGrid = New DevExpress.XtraGrid.GridControl()
        Me.PagesGridView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PrimaryButton = New DevExpress.XtraEditors.SimpleButton()
        Me.EnableCheckBox = New DevExpress.XtraEditors.CheckEdit()
        Me.IntervalSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.LimitSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.MainLayoutGroup = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.EnableItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.PrimaryButtonItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.PagesGridItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.StartTimeItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LimitItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.OffsetItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.IntervalItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.DurationItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.CaptionLabelItem = New DevExpress.XtraLayout.SimpleLabelItem()
        Me.VisibleItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ActiveItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ViewComboItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SeparatorMain = New DevExpress.XtraLayout.SimpleSeparator()
        Me.RecurrenceItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemAttempts = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemTimeInterval = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ItemAfterHour = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SecondaryButtonItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SettingsTabs = New DevExpress.XtraTab.XtraTabControl()
        Me.GeneralTab = New DevExpress.XtraTab.XtraTabPage()
        Me.AdvancedTab = New DevExpress.XtraTab.XtraTabPage()
        Me.ContentSplitter = New DevExpress.XtraEditors.SplitContainerControl()
        Me.DetailLayout = New DevExpress.XtraLayout.LayoutControl()
        Me.BrowseButton = New DevExpress.XtraEditors.SimpleButton()
        Me.NameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.SaveButton = New DevExpress.XtraEditors.SimpleButton()
        Me.CancelButton = New DevExpress.XtraEditors.SimpleButton()
        Me.LookupGrid = New DevExpress.XtraGrid.GridControl()
        Me.LookupGridView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.LookupKeyColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.LookupValueColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.LookupRepositoryEdit = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.TextRepositoryEdit = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.DetailGroup = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LookupGridItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.CancelButtonItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SaveButtonItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.NameItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.BrowseItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.FooterLayout = New DevExpress.XtraLayout.LayoutControl()
        Me.ResetButton = New DevExpress.XtraEditors.SimpleButton()
        Me.ApplyButton = New DevExpress.XtraEditors.SimpleButton()
        Me.TemplateLookUpEdit = New DevExpress.XtraEditors.LookUpEdit()
        Me.TitleTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.StatusLabel = New DevExpress.XtraEditors.LabelControl()
        Me.FooterGroup = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.FooterItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.FooterSpacer = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.SpareItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.NotesItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.TagsItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ResetButtonItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ActionSpacer = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.ButtonSpacer = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.IconImages = New DevExpress.Utils.ImageCollection(Me._components)
        Me.ComboRejectType = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.ComboRejectTypeItem = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClientPanel.SuspendLayout()
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimeRepositoryEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MainLayout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainLayout.SuspendLayout()
        CType(Me.SpinRejectAfterHours.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpinRejectPrevious.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ViewComboBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ActiveCheckBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VisibleCheckBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DurationSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OffsetSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StartTimeEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PagesGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PagesGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EnableCheckBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IntervalSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LimitSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MainLayoutGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EnableItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PrimaryButtonItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PagesGridItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StartTimeItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LimitItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OffsetItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IntervalItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DurationItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CaptionLabelItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VisibleItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ActiveItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ViewComboItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SeparatorMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RecurrenceItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemAttempts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemTimeInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemAfterHour, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SecondaryButtonItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SettingsTabs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SettingsTabs.SuspendLayout()
        Me.GeneralTab.SuspendLayout()
        Me.AdvancedTab.SuspendLayout()
        CType(Me.ContentSplitter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContentSplitter.SuspendLayout()
        CType(Me.DetailLayout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DetailLayout.SuspendLayout()
        CType(Me.NameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookupGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookupGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookupRepositoryEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextRepositoryEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DetailGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookupGridItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CancelButtonItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SaveButtonItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NameItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BrowseItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FooterLayout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FooterLayout.SuspendLayout()
        CType(Me.TemplateLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TitleTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FooterGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FooterItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FooterSpacer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpareItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NotesItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TagsItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ResetButtonItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ActionSpacer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ButtonSpacer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IconImages, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboRejectType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboRejectTypeItem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.ApplicationButtonImageOptions.Image = CType(resources.GetObject("RibbonControl.ApplicationButtonImageOptions.Image"), System.Drawing.Image)
        Me.RibbonControl.ExpandCollapseItem.Id = 0
        Me.RibbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.ItemClickButton})
        Me.RibbonControl.LargeImages = Me.IconImages
        Me.RibbonControl.MaxItemId = 10
        Me.RibbonControl.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.MainRibbonPage})
        Me.RibbonControl.SearchEditItem.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.RibbonControl.SearchEditItem.EditWidth = 150
        Me.RibbonControl.SearchEditItem.Id = -5000
        Me.RibbonControl.SearchEditItem.ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        Me.RibbonControl.Size = New System.Drawing.Size(431, 141)
        Me.RibbonControl.Toolbar.ShowCustomizeItem = False
        '
        'ClientPanel
        '
        Me.ClientPanel.Controls.Add(Me.SettingsTabs)
        Me.ClientPanel.Location = New System.Drawing.Point(0, 141)
        Me.ClientPanel.Size = New System.Drawing.Size(431, 434)
        '
        'GeneralSmallImageCollection
        '
        Me.GeneralSmallImageCollection.ImageStream = CType(resources.GetObject("GeneralSmallImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        '
        'PageNumberColumn
        '
        Me.PageNumberColumn.Caption = "Producto/Servicio"
        Me.PageNumberColumn.ColumnEdit = Me.TimeRepositoryEdit
        Me.PageNumberColumn.FieldName = "Hour"
        Me.PageNumberColumn.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.PageNumberColumn.Name = "CestaProductosServicios"
        Me.PageNumberColumn.OptionsFilter.AllowAutoFilter = False
        Me.PageNumberColumn.OptionsFilter.AllowFilter = False
        Me.PageNumberColumn.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.PageNumberColumn.Visible = True
        Me.PageNumberColumn.VisibleIndex = 1
        Me.PageNumberColumn.Width = 282
        '
        'TimeRepositoryEdit
        '
        Me.TimeRepositoryEdit.AppearanceFocused.ForeColor = System.Drawing.Color.Black
        Me.TimeRepositoryEdit.AppearanceFocused.Options.UseForeColor = True
        Me.TimeRepositoryEdit.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TimeRepositoryEdit.DisplayFormat.FormatString = "HH:mm"
        Me.TimeRepositoryEdit.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.TimeRepositoryEdit.Mask.EditMask = "HH:mm"
        Me.TimeRepositoryEdit.Name = "RepositoryItemButtonEdit2"
        '
        'MainRibbonPage
        '
        Me.MainRibbonPage.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.MainRibbonGroup})
        Me.MainRibbonPage.Name = "RecepcionComprobantesRibbonPage"
        Me.MainRibbonPage.Text = "Recepción Autodescargas"
        '
        'MainRibbonGroup
        '
        Me.MainRibbonGroup.ItemLinks.Add(Me.ItemClickButton)
        Me.MainRibbonGroup.Name = "RecepcionComprobantesRibbonPageGroup"
        Me.MainRibbonGroup.Text = "Manejo de Recepción de Autodescargas"
        '
        'ItemClickButton
        '
        Me.ItemClickButton.Caption = "Perfil de Recepción de Autodescargas"
        Me.ItemClickButton.Id = 9
        Me.ItemClickButton.ImageOptions.LargeImageIndex = 0
        Me.ItemClickButton.Name = "BarButtonItem1"
        Me.ItemClickButton.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'MainLayout
        '
        Me.MainLayout.Controls.Add(Me.ComboRejectType)
        Me.MainLayout.Controls.Add(Me.LabelAttempts)
        Me.MainLayout.Controls.Add(Me.LabelHours)
        Me.MainLayout.Controls.Add(Me.SpinRejectAfterHours)
        Me.MainLayout.Controls.Add(Me.SpinRejectPrevious)
        Me.MainLayout.Controls.Add(Me.ViewComboBox)
        Me.MainLayout.Controls.Add(Me.ActiveCheckBox)
        Me.MainLayout.Controls.Add(Me.VisibleCheckBox)
        Me.MainLayout.Controls.Add(Me.DurationSpinEdit)
        Me.MainLayout.Controls.Add(Me.OffsetSpinEdit)
        Me.MainLayout.Controls.Add(Me.SecondaryButton)
        Me.MainLayout.Controls.Add(Me.StartTimeEdit)
        Me.MainLayout.Controls.Add(Me.PagesGrid)
        Me.MainLayout.Controls.Add(Me.PrimaryButton)
        Me.MainLayout.Controls.Add(Me.EnableCheckBox)
        Me.MainLayout.Controls.Add(Me.IntervalSpinEdit)
        Me.MainLayout.Controls.Add(Me.LimitSpinEdit)
        Me.MainLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainLayout.Location = New System.Drawing.Point(0, 0)
        Me.MainLayout.Name = "LayoutControl2"
        Me.MainLayout.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(716, 160, 650, 400))
        Me.MainLayout.OptionsView.UseDefaultDragAndDropRendering = False
        Me.MainLayout.Root = Me.MainLayoutGroup
        Me.MainLayout.Size = New System.Drawing.Size(429, 409)
        Me.MainLayout.TabIndex = 0
        Me.MainLayout.Text = "LayoutControl2"
        '
        'LabelAttempts
        '
        Me.LabelAttempts.Location = New System.Drawing.Point(268, 281)
        Me.LabelAttempts.Name = "Label2"
        Me.LabelAttempts.Size = New System.Drawing.Size(139, 20)
        Me.LabelAttempts.TabIndex = 25
        Me.LabelAttempts.Text = "minutos de Ejecución"
        Me.LabelAttempts.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelHours
        '
        Me.LabelHours.Location = New System.Drawing.Point(339, 257)
        Me.LabelHours.Name = "Label1"
        Me.LabelHours.Size = New System.Drawing.Size(68, 20)
        Me.LabelHours.TabIndex = 24
        Me.LabelHours.Text = "horas"
        Me.LabelHours.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SpinRejectAfterHours
        '
        Me.SpinRejectAfterHours.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.SpinRejectAfterHours.Location = New System.Drawing.Point(214, 281)
        Me.SpinRejectAfterHours.MenuManager = Me.RibbonControl
        Me.SpinRejectAfterHours.Name = "SpinEdit2"
        Me.SpinRejectAfterHours.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SpinRejectAfterHours.Properties.IsFloatValue = False
        Me.SpinRejectAfterHours.Properties.Mask.EditMask = "N00"
        Me.SpinRejectAfterHours.Properties.MaxValue = New Decimal(New Integer() {72, 0, 0, 0})
        Me.SpinRejectAfterHours.Size = New System.Drawing.Size(50, 20)
        Me.SpinRejectAfterHours.StyleController = Me.MainLayout
        Me.SpinRejectAfterHours.TabIndex = 23
        '
        'SpinRejectPrevious
        '
        Me.SpinRejectPrevious.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.SpinRejectPrevious.Location = New System.Drawing.Point(214, 257)
        Me.SpinRejectPrevious.MenuManager = Me.RibbonControl
        Me.SpinRejectPrevious.Name = "SpinEdit1"
        Me.SpinRejectPrevious.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SpinRejectPrevious.Properties.IsFloatValue = False
        Me.SpinRejectPrevious.Properties.Mask.EditMask = "N00"
        Me.SpinRejectPrevious.Properties.MaxValue = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.SpinRejectPrevious.Size = New System.Drawing.Size(50, 20)
        Me.SpinRejectPrevious.StyleController = Me.MainLayout
        Me.SpinRejectPrevious.TabIndex = 22
        '
        'ViewComboBox
        '
        Me.ViewComboBox.Location = New System.Drawing.Point(214, 377)
        Me.ViewComboBox.MenuManager = Me.RibbonControl
        Me.ViewComboBox.Name = "ComboManejoProductoCancelado"
        Me.ViewComboBox.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ViewComboBox.Properties.Items.AddRange(New Object() {"Ignorar Producto de Cancelación", "Entregar a Proveedor de Certificación", "Registrar Producto de Cancelación"})
        Me.ViewComboBox.Size = New System.Drawing.Size(193, 20)
        Me.ViewComboBox.StyleController = Me.MainLayout
        Me.ViewComboBox.TabIndex = 21
        Me.ViewComboBox.ToolTip = "Ignorar Producto de Cancelación - Cancela el documento a la brevedad posible." &
    vbNewLine & "Entregar a Proveedor de Certificación - Cancela asegurando el CFDI."
        '
        'ActiveCheckBox
        '
        Me.ActiveCheckBox.Location = New System.Drawing.Point(22, 329)
        Me.ActiveCheckBox.MenuManager = Me.RibbonControl
        Me.ActiveCheckBox.Name = "CheckReplicarInactivo"
        Me.ActiveCheckBox.Properties.Caption = "Replicar comprobantes resultantes de la recepción con estatus inactivo"
        Me.ActiveCheckBox.Size = New System.Drawing.Size(385, 20)
        Me.ActiveCheckBox.StyleController = Me.MainLayout
        ToolTipTitleItem1.Text = "Replicar comprobantes resultantes de la recepción con estatus inactivo"
        ToolTipItem1.LeftIndent = 6
        ToolTipItem1.Text = "Al activar esta opción, se replicaran los comprobantes inactivos, al desactivarla" &
    " los comprobantes inactivos no se relicaran."
        ToolTipTitleItem2.LeftIndent = 6
        ToolTipTitleItem2.Text = "Para más información consulte la ayuda del sistema."
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        SuperToolTip1.Items.Add(ToolTipItem1)
        SuperToolTip1.Items.Add(ToolTipSeparatorItem1)
        SuperToolTip1.Items.Add(ToolTipTitleItem2)
        Me.ActiveCheckBox.SuperTip = SuperToolTip1
        Me.ActiveCheckBox.TabIndex = 20
        '
        'VisibleCheckBox
        '
        Me.VisibleCheckBox.Location = New System.Drawing.Point(22, 353)
        Me.VisibleCheckBox.MenuManager = Me.RibbonControl
        Me.VisibleCheckBox.Name = "CheckLimpiarConexion"
        Me.VisibleCheckBox.Properties.Caption = "Limpiar campos de conexión al grabar o cerrar el perfil"
        Me.VisibleCheckBox.Size = New System.Drawing.Size(385, 20)
        Me.VisibleCheckBox.StyleController = Me.MainLayout
        ToolTipTitleItem3.Text = "Limpiar campos de conexión al grabar o cerrar el perfil"
        ToolTipItem2.LeftIndent = 6
        ToolTipItem2.Text = "Se limpiaran los datos de conexión contenidos en la pantalla de configuración de " &
    "credenciales. "
        ToolTipTitleItem4.LeftIndent = 6
        ToolTipTitleItem4.Text = "Para más información consulte la ayuda del sistema."
        SuperToolTip2.Items.Add(ToolTipTitleItem3)
        SuperToolTip2.Items.Add(ToolTipItem2)
        SuperToolTip2.Items.Add(ToolTipTitleItem4)
        Me.VisibleCheckBox.SuperTip = SuperToolTip2
        Me.VisibleCheckBox.TabIndex = 19
        '
        'DurationSpinEdit
        '
        Me.DurationSpinEdit.EditValue = New Decimal(New Integer() {24, 0, 0, 0})
        Me.DurationSpinEdit.Location = New System.Drawing.Point(214, 150)
        Me.DurationSpinEdit.MenuManager = Me.RibbonControl
        Me.DurationSpinEdit.Name = "SpinEditDesbordamiento"
        Me.DurationSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DurationSpinEdit.Properties.IsFloatValue = False
        Me.DurationSpinEdit.Properties.Mask.EditMask = "N00"
        Me.DurationSpinEdit.Properties.MaxValue = New Decimal(New Integer() {168, 0, 0, 0})
        Me.DurationSpinEdit.Size = New System.Drawing.Size(50, 20)
        Me.DurationSpinEdit.StyleController = Me.MainLayout
        ToolTipTitleItem5.Text = "Desbordamiento de Horas de Ejecución"
        ToolTipItem3.LeftIndent = 6
        ToolTipItem3.Text = resources.GetString("ToolTipItem10.Text")
        ToolTipTitleItem6.LeftIndent = 6
        ToolTipTitleItem6.Text = "Para más información consulte la ayuda del sistema."
        SuperToolTip3.Items.Add(ToolTipTitleItem5)
        SuperToolTip3.Items.Add(ToolTipItem3)
        SuperToolTip3.Items.Add(ToolTipTitleItem6)
        Me.DurationSpinEdit.SuperTip = SuperToolTip3
        Me.DurationSpinEdit.TabIndex = 18
        '
        'OffsetSpinEdit
        '
        Me.OffsetSpinEdit.EditValue = New Decimal(New Integer() {15, 0, 0, 0})
        Me.OffsetSpinEdit.Location = New System.Drawing.Point(214, 198)
        Me.OffsetSpinEdit.MenuManager = Me.RibbonControl
        Me.OffsetSpinEdit.Name = "SpinEditIntervalo"
        Me.OffsetSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.OffsetSpinEdit.Properties.IsFloatValue = False
        Me.OffsetSpinEdit.Properties.Mask.EditMask = "N00"
        Me.OffsetSpinEdit.Properties.MaxValue = New Decimal(New Integer() {60, 0, 0, 0})
        Me.OffsetSpinEdit.Size = New System.Drawing.Size(193, 20)
        Me.OffsetSpinEdit.StyleController = Me.MainLayout
        ToolTipTitleItem7.Text = "Verificar Autodescarga Cada"
        ToolTipItem4.LeftIndent = 6
        ToolTipItem4.Text = "Indica el tiempo de espera entre busqueda de autodescargas, esto quiere decir qu" &
    "e es el tiempo que espera el perfil para realizar nuevas busquedas de autodesca" &
    "rgas en bandejas conectadas."
        ToolTipTitleItem8.LeftIndent = 6
        ToolTipTitleItem8.Text = "Para más información consulte la ayuda del sistema."
        SuperToolTip4.Items.Add(ToolTipTitleItem7)
        SuperToolTip4.Items.Add(ToolTipItem4)
        SuperToolTip4.Items.Add(ToolTipTitleItem8)
        Me.OffsetSpinEdit.SuperTip = SuperToolTip4
        Me.OffsetSpinEdit.TabIndex = 17
        '
        'SecondaryButton
        '
        Me.SecondaryButton.Location = New System.Drawing.Point(22, 116)
        Me.SecondaryButton.Name = "ExportarPerfilButton"
        Me.SecondaryButton.Size = New System.Drawing.Size(385, 22)
        Me.SecondaryButton.StyleController = Me.MainLayout
        Me.SecondaryButton.TabIndex = 16
        Me.SecondaryButton.Text = "Exportar Perfil"
        '
        'StartTimeEdit
        '
        Me.StartTimeEdit.EditValue = New Date(2018, 8, 31, 0, 0, 0, 0)
        Me.StartTimeEdit.Location = New System.Drawing.Point(214, 12)
        Me.StartTimeEdit.MenuManager = Me.RibbonControl
        Me.StartTimeEdit.Name = "TimeEditReplicador"
        Me.StartTimeEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.StartTimeEdit.Properties.Mask.EditMask = "HH:mm"
        Me.StartTimeEdit.Size = New System.Drawing.Size(50, 20)
        Me.StartTimeEdit.StyleController = Me.MainLayout
        Me.StartTimeEdit.TabIndex = 11
        '
        'PagesGrid
        '
        Me.PagesGrid.Location = New System.Drawing.Point(22, 38)
        Me.PagesGrid.MainView = Me.PagesGridView
        Me.PagesGrid.MenuManager = Me.RibbonControl
        Me.PagesGrid.Name = "CestaGridControl"
        Me.PagesGrid.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.TimeRepositoryEdit})
        Me.PagesGrid.Size = New System.Drawing.Size(385, 74)
        Me.PagesGrid.TabIndex = 10
        Me.PagesGrid.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.PagesGridView})
        '
        'PagesGridView
        '
        Me.PagesGridView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.PageNumberColumn})
        Me.PagesGridView.GridControl = Me.PagesGrid
        Me.PagesGridView.Name = "CestaGridView"
        Me.PagesGridView.OptionsSelection.CheckBoxSelectorColumnWidth = 30
        Me.PagesGridView.OptionsSelection.MultiSelect = True
        Me.PagesGridView.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.PagesGridView.OptionsSelection.ShowCheckBoxSelectorInColumnHeader = DevExpress.Utils.DefaultBoolean.[True]
        Me.PagesGridView.OptionsSelection.ShowCheckBoxSelectorInGroupRow = DevExpress.Utils.DefaultBoolean.[False]
        Me.PagesGridView.OptionsView.ShowGroupPanel = False
        Me.PagesGridView.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.PageNumberColumn, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'PrimaryButton
        '
        Me.PrimaryButton.Location = New System.Drawing.Point(268, 12)
        Me.PrimaryButton.Name = "PerfilRecepcionComprobantesButton"
        Me.PrimaryButton.Size = New System.Drawing.Size(139, 22)
        Me.PrimaryButton.StyleController = Me.MainLayout
        Me.PrimaryButton.TabIndex = 9
        Me.PrimaryButton.Text = "CURMDA"
        '
        'EnableCheckBox
        '
        Me.EnableCheckBox.Location = New System.Drawing.Point(22, 305)
        Me.EnableCheckBox.MenuManager = Me.RibbonControl
        Me.EnableCheckBox.Name = "CheckCertificarXMLS"
        Me.EnableCheckBox.Properties.Caption = "Certificar XML's Recibidos"
        Me.EnableCheckBox.Size = New System.Drawing.Size(385, 20)
        Me.EnableCheckBox.StyleController = Me.MainLayout
        ToolTipTitleItem9.Text = "Certificar XML's Recibidos"
        ToolTipItem5.LeftIndent = 6
        ToolTipItem5.Text = "Al activar esta opción se certificarán los XMLs recibidos y los productos de canc" &
    "elación que son insertados en los documentos contenidos en las bandejas conectad" &
    "as."
        ToolTipTitleItem10.LeftIndent = 6
        ToolTipTitleItem10.Text = "Para más información consulte la ayuda del sistema."
        SuperToolTip5.Items.Add(ToolTipTitleItem9)
        SuperToolTip5.Items.Add(ToolTipItem5)
        SuperToolTip5.Items.Add(ToolTipTitleItem10)
        Me.EnableCheckBox.SuperTip = SuperToolTip5
        Me.EnableCheckBox.TabIndex = 7
        '
        'IntervalSpinEdit
        '
        Me.IntervalSpinEdit.EditValue = New Decimal(New Integer() {5, 0, 0, 0})
        Me.IntervalSpinEdit.Location = New System.Drawing.Point(214, 222)
        Me.IntervalSpinEdit.MenuManager = Me.RibbonControl
        Me.IntervalSpinEdit.Name = "SpinEditMaximoCestas"
        Me.IntervalSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.IntervalSpinEdit.Properties.IsFloatValue = False
        Me.IntervalSpinEdit.Properties.Mask.EditMask = "N00"
        Me.IntervalSpinEdit.Properties.MaxValue = New Decimal(New Integer() {60, 0, 0, 0})
        Me.IntervalSpinEdit.Properties.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.IntervalSpinEdit.Size = New System.Drawing.Size(193, 20)
        Me.IntervalSpinEdit.StyleController = Me.MainLayout
        ToolTipTitleItem11.Text = "Máximo de cestas"
        ToolTipItem6.LeftIndent = 6
        ToolTipItem6.Text = "Indica el número máximo de cestas que se pueden recibir en un proceso de recepció" &
    "n antes de requerir cancelar la barrida anterior y recuperarla."
        ToolTipTitleItem12.LeftIndent = 6
        ToolTipTitleItem12.Text = "Para más información consulte la ayuda del sistema."
        SuperToolTip6.Items.Add(ToolTipTitleItem11)
        SuperToolTip6.Items.Add(ToolTipItem6)
        SuperToolTip6.Items.Add(ToolTipTitleItem12)
        Me.IntervalSpinEdit.SuperTip = SuperToolTip6
        Me.IntervalSpinEdit.TabIndex = 6
        '
        'LimitSpinEdit
        '
        Me.LimitSpinEdit.EditValue = New Decimal(New Integer() {3, 0, 0, 0})
        Me.LimitSpinEdit.Location = New System.Drawing.Point(214, 174)
        Me.LimitSpinEdit.MenuManager = Me.RibbonControl
        Me.LimitSpinEdit.Name = "SpinEditMaximoDocumentosCestas"
        Me.LimitSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LimitSpinEdit.Properties.IsFloatValue = False
        Me.LimitSpinEdit.Properties.Mask.EditMask = "N00"
        Me.LimitSpinEdit.Properties.MaxValue = New Decimal(New Integer() {10, 0, 0, 0})
        Me.LimitSpinEdit.Size = New System.Drawing.Size(193, 20)
        Me.LimitSpinEdit.StyleController = Me.MainLayout
        ToolTipTitleItem13.Text = "Documentos de Cestas"
        ToolTipItem7.LeftIndent = 6
        ToolTipItem7.Text = "Indica el número máximo de barridos de documentos de comprobantes en cestas que s" &
    "e enviaran en la recepción de los mismos."
        ToolTipTitleItem14.LeftIndent = 6
        ToolTipTitleItem14.Text = "Para más información consulte la ayuda del sistema."
        SuperToolTip7.Items.Add(ToolTipTitleItem13)
        SuperToolTip7.Items.Add(ToolTipItem7)
        SuperToolTip7.Items.Add(ToolTipTitleItem14)
        Me.LimitSpinEdit.SuperTip = SuperToolTip7
        Me.LimitSpinEdit.TabIndex = 5
        '
        'MainLayoutGroup
        '
        Me.MainLayoutGroup.AppearanceGroup.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.MainLayoutGroup.AppearanceGroup.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.MainLayoutGroup.AppearanceGroup.BorderColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.MainLayoutGroup.AppearanceGroup.Options.UseBackColor = True
        Me.MainLayoutGroup.AppearanceGroup.Options.UseBorderColor = True
        Me.MainLayoutGroup.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.MainLayoutGroup.GroupBordersVisible = False
        Me.MainLayoutGroup.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.EnableItem, Me.PrimaryButtonItem, Me.PagesGridItem, Me.StartTimeItem, Me.LimitItem, Me.OffsetItem, Me.IntervalItem, Me.DurationItem, Me.CaptionLabelItem, Me.VisibleItem, Me.ActiveItem, Me.ViewComboItem, Me.SeparatorMain, Me.RecurrenceItem, Me.ItemAttempts, Me.ItemTimeInterval, Me.ItemAfterHour, Me.SecondaryButtonItem, Me.ComboRejectTypeItem})
        Me.MainLayoutGroup.Name = "LayoutControlGroup3"
        Me.MainLayoutGroup.Padding = New DevExpress.XtraLayout.Utils.Padding(20, 20, 10, 10)
        Me.MainLayoutGroup.Size = New System.Drawing.Size(429, 409)
        Me.MainLayoutGroup.TextVisible = False
        '
        'EnableItem
        '
        Me.EnableItem.Control = Me.EnableCheckBox
        Me.EnableItem.Location = New System.Drawing.Point(0, 293)
        Me.EnableItem.Name = "LayoutControlItem10"
        Me.EnableItem.Size = New System.Drawing.Size(389, 24)
        Me.EnableItem.TextSize = New System.Drawing.Size(0, 0)
        Me.EnableItem.TextVisible = False
        '
        'PrimaryButtonItem
        '
        Me.PrimaryButtonItem.Control = Me.PrimaryButton
        Me.PrimaryButtonItem.Location = New System.Drawing.Point(246, 0)
        Me.PrimaryButtonItem.Name = "LayoutControlItem13"
        Me.PrimaryButtonItem.Size = New System.Drawing.Size(143, 26)
        Me.PrimaryButtonItem.TextSize = New System.Drawing.Size(0, 0)
        Me.PrimaryButtonItem.TextVisible = False
        '
        'PagesGridItem
        '
        Me.PagesGridItem.Control = Me.PagesGrid
        Me.PagesGridItem.Location = New System.Drawing.Point(0, 26)
        Me.PagesGridItem.Name = "LayoutControlItem1"
        Me.PagesGridItem.Size = New System.Drawing.Size(389, 78)
        Me.PagesGridItem.TextSize = New System.Drawing.Size(0, 0)
        Me.PagesGridItem.TextVisible = False
        '
        'StartTimeItem
        '
        Me.StartTimeItem.AppearanceItemCaption.Options.UseTextOptions = True
        Me.StartTimeItem.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.StartTimeItem.Control = Me.StartTimeEdit
        Me.StartTimeItem.Location = New System.Drawing.Point(0, 0)
        Me.StartTimeItem.Name = "LayoutControlItem4"
        Me.StartTimeItem.Size = New System.Drawing.Size(246, 26)
        Me.StartTimeItem.Text = "Verificación de replica inicial:"
        Me.StartTimeItem.TextSize = New System.Drawing.Size(189, 13)
        '
        'LimitItem
        '
        Me.LimitItem.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LimitItem.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.LimitItem.Control = Me.LimitSpinEdit
        Me.LimitItem.Location = New System.Drawing.Point(0, 162)
        Me.LimitItem.Name = "LayoutControlItem11"
        Me.LimitItem.Size = New System.Drawing.Size(389, 24)
        Me.LimitItem.Text = "Máximo documentos de cestas:"
        Me.LimitItem.TextSize = New System.Drawing.Size(189, 13)
        '
        'OffsetItem
        '
        Me.OffsetItem.AppearanceItemCaption.Options.UseTextOptions = True
        Me.OffsetItem.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.OffsetItem.Control = Me.OffsetSpinEdit
        Me.OffsetItem.Location = New System.Drawing.Point(0, 186)
        Me.OffsetItem.Name = "LayoutControlItem12"
        Me.OffsetItem.Size = New System.Drawing.Size(389, 24)
        Me.OffsetItem.Text = "Verificar autodescarga cada:"
        Me.OffsetItem.TextSize = New System.Drawing.Size(189, 13)
        '
        'IntervalItem
        '
        Me.IntervalItem.AppearanceItemCaption.Options.UseTextOptions = True
        Me.IntervalItem.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.IntervalItem.Control = Me.IntervalSpinEdit
        Me.IntervalItem.Location = New System.Drawing.Point(0, 210)
        Me.IntervalItem.Name = "LayoutControlItem14"
        Me.IntervalItem.Size = New System.Drawing.Size(389, 24)
        Me.IntervalItem.Text = "Máximo de cestas:"
        Me.IntervalItem.TextSize = New System.Drawing.Size(189, 13)
        '
        'DurationItem
        '
        Me.DurationItem.AppearanceItemCaption.Options.UseTextOptions = True
        Me.DurationItem.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.DurationItem.Control = Me.DurationSpinEdit
        Me.DurationItem.Location = New System.Drawing.Point(0, 138)
        Me.DurationItem.Name = "LayoutControlItem15"
        Me.DurationItem.Size = New System.Drawing.Size(246, 24)
        Me.DurationItem.Text = "Desbordamiento de horas de ejecución:"
        Me.DurationItem.TextSize = New System.Drawing.Size(189, 13)
        '
        'CaptionLabelItem
        '
        Me.CaptionLabelItem.AllowHotTrack = False
        Me.CaptionLabelItem.Location = New System.Drawing.Point(246, 138)
        Me.CaptionLabelItem.MaxSize = New System.Drawing.Size(200, 17)
        Me.CaptionLabelItem.MinSize = New System.Drawing.Size(50, 17)
        Me.CaptionLabelItem.Name = "LayoutControlItem16"
        Me.CaptionLabelItem.Size = New System.Drawing.Size(143, 24)
        Me.CaptionLabelItem.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.CaptionLabelItem.Text = "horas"
        Me.CaptionLabelItem.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.CaptionLabelItem.TextSize = New System.Drawing.Size(50, 20)
        '
        'VisibleItem
        '
        Me.VisibleItem.Control = Me.VisibleCheckBox
        Me.VisibleItem.Location = New System.Drawing.Point(0, 341)
        Me.VisibleItem.Name = "LayoutControlItem9"
        Me.VisibleItem.Size = New System.Drawing.Size(389, 24)
        Me.VisibleItem.TextSize = New System.Drawing.Size(0, 0)
        Me.VisibleItem.TextVisible = False
        '
        'ActiveItem
        '
        Me.ActiveItem.Control = Me.ActiveCheckBox
        Me.ActiveItem.Location = New System.Drawing.Point(0, 317)
        Me.ActiveItem.Name = "LayoutControlItem19"
        Me.ActiveItem.Size = New System.Drawing.Size(389, 24)
        Me.ActiveItem.TextSize = New System.Drawing.Size(0, 0)
        Me.ActiveItem.TextVisible = False
        '
        'ViewComboItem
        '
        Me.ViewComboItem.Control = Me.ViewComboBox
        Me.ViewComboItem.Location = New System.Drawing.Point(0, 365)
        Me.ViewComboItem.Name = "SimpleLabelItem2"
        Me.ViewComboItem.Size = New System.Drawing.Size(389, 24)
        Me.ViewComboItem.Text = "Manejo de cancelación:"
        Me.ViewComboItem.TextSize = New System.Drawing.Size(189, 13)
        '
        'SeparatorMain
        '
        Me.SeparatorMain.AllowHotTrack = False
        Me.SeparatorMain.Location = New System.Drawing.Point(0, 234)
        Me.SeparatorMain.Name = "SimpleSeparator3"
        Me.SeparatorMain.Size = New System.Drawing.Size(389, 11)
        Me.SeparatorMain.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 5, 5)
        '
        'RecurrenceItem
        '
        Me.RecurrenceItem.AppearanceItemCaption.Options.UseTextOptions = True
        Me.RecurrenceItem.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.RecurrenceItem.Control = Me.SpinRejectPrevious
        Me.RecurrenceItem.Location = New System.Drawing.Point(0, 245)
        Me.RecurrenceItem.Name = "LayoutControlItem2"
        Me.RecurrenceItem.OptionsToolTip.ToolTip = "Programar la ejecución recurrente del perfil de recepción de autodescargas."
        Me.RecurrenceItem.OptionsToolTip.ToolTipTitle = "Ejecución Recurrente"
        Me.RecurrenceItem.Size = New System.Drawing.Size(246, 24)
        Me.RecurrenceItem.Text = "Programar ejecución recurrente:"
        Me.RecurrenceItem.TextSize = New System.Drawing.Size(189, 13)
        '
        'ItemAttempts
        '
        Me.ItemAttempts.AppearanceItemCaption.Options.UseTextOptions = True
        Me.ItemAttempts.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.ItemAttempts.Control = Me.SpinRejectAfterHours
        Me.ItemAttempts.Location = New System.Drawing.Point(0, 269)
        Me.ItemAttempts.Name = "LayoutControlItem3"
        Me.ItemAttempts.OptionsToolTip.IconToolTipTitle = "Establecer periodicidad"
        Me.ItemAttempts.OptionsToolTip.ToolTipTitle = "Periodicidad"
        Me.ItemAttempts.Size = New System.Drawing.Size(246, 24)
        Me.ItemAttempts.Text = "Periodicidad:"
        Me.ItemAttempts.TextSize = New System.Drawing.Size(189, 13)
        '
        'ItemTimeInterval
        '
        Me.ItemTimeInterval.Control = Me.LabelHours
        Me.ItemTimeInterval.Location = New System.Drawing.Point(317, 245)
        Me.ItemTimeInterval.Name = "LayoutControlItem5"
        Me.ItemTimeInterval.Size = New System.Drawing.Size(72, 24)
        Me.ItemTimeInterval.TextSize = New System.Drawing.Size(0, 0)
        Me.ItemTimeInterval.TextVisible = False
        '
        'ItemAfterHour
        '
        Me.ItemAfterHour.Control = Me.LabelAttempts
        Me.ItemAfterHour.Location = New System.Drawing.Point(246, 269)
        Me.ItemAfterHour.Name = "LayoutControlItem6"
        Me.ItemAfterHour.Size = New System.Drawing.Size(143, 24)
        Me.ItemAfterHour.TextSize = New System.Drawing.Size(0, 0)
        Me.ItemAfterHour.TextVisible = False
        '
        'SecondaryButtonItem
        '
        Me.SecondaryButtonItem.Control = Me.SecondaryButton
        Me.SecondaryButtonItem.Location = New System.Drawing.Point(0, 104)
        Me.SecondaryButtonItem.Name = "LayoutControlItem7"
        Me.SecondaryButtonItem.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 2, 2, 10)
        Me.SecondaryButtonItem.Size = New System.Drawing.Size(389, 34)
        Me.SecondaryButtonItem.TextSize = New System.Drawing.Size(0, 0)
        Me.SecondaryButtonItem.TextVisible = False
        '
        'SettingsTabs
        '
        Me.SettingsTabs.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.SettingsTabs.Appearance.Options.UseBackColor = True
        Me.SettingsTabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SettingsTabs.Location = New System.Drawing.Point(0, 0)
        Me.SettingsTabs.Name = "XtraTabControl1"
        Me.SettingsTabs.SelectedTabPage = Me.GeneralTab
        Me.SettingsTabs.Size = New System.Drawing.Size(431, 434)
        Me.SettingsTabs.TabIndex = 1
        Me.SettingsTabs.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.GeneralTab, Me.AdvancedTab})
        '
        'GeneralTab
        '
        Me.GeneralTab.Controls.Add(Me.MainLayout)
        Me.GeneralTab.Name = "XtraTabPage1"
        Me.GeneralTab.Size = New System.Drawing.Size(429, 409)
        Me.GeneralTab.Text = "Perfil de Recepción de Cancelaciones"
        '
        'AdvancedTab
        '
        Me.AdvancedTab.Appearance.PageClient.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.AdvancedTab.Appearance.PageClient.Options.UseBackColor = True
        Me.AdvancedTab.Controls.Add(Me.ContentSplitter)
        Me.AdvancedTab.Name = "XtraTabPage2"
        Me.AdvancedTab.Size = New System.Drawing.Size(778, 389)
        Me.AdvancedTab.Text = "Contraseñas del certificado"
        '
        'ContentSplitter
        '
        Me.ContentSplitter.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.ContentSplitter.Appearance.Options.UseBackColor = True
        Me.ContentSplitter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ContentSplitter.Horizontal = False
        Me.ContentSplitter.Location = New System.Drawing.Point(0, 0)
        Me.ContentSplitter.Name = "SplitContainerControl1"
        Me.ContentSplitter.Panel1.Controls.Add(Me.DetailLayout)
        Me.ContentSplitter.Panel1.Text = "Panel1"
        Me.ContentSplitter.Panel2.Controls.Add(Me.FooterLayout)
        Me.ContentSplitter.Panel2.Text = "Panel2"
        Me.ContentSplitter.Size = New System.Drawing.Size(778, 389)
        Me.ContentSplitter.SplitterPosition = 269
        Me.ContentSplitter.TabIndex = 0
        Me.ContentSplitter.Text = "SplitContainerControl1"
        '
        'DetailLayout
        '
        Me.DetailLayout.Controls.Add(Me.BrowseButton)
        Me.DetailLayout.Controls.Add(Me.NameTextEdit)
        Me.DetailLayout.Controls.Add(Me.SaveButton)
        Me.DetailLayout.Controls.Add(Me.CancelButton)
        Me.DetailLayout.Controls.Add(Me.LookupGrid)
        Me.DetailLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DetailLayout.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DetailLayout.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.DetailLayout.Location = New System.Drawing.Point(0, 0)
        Me.DetailLayout.Name = "LayoutControl3"
        Me.DetailLayout.OptionsView.UseDefaultDragAndDropRendering = False
        Me.DetailLayout.Root = Me.DetailGroup
        Me.DetailLayout.Size = New System.Drawing.Size(778, 269)
        Me.DetailLayout.TabIndex = 0
        Me.DetailLayout.Text = "LayoutControl3"
        '
        'BrowseButton
        '
        Me.BrowseButton.Location = New System.Drawing.Point(525, 12)
        Me.BrowseButton.Name = "SimpleButton5"
        Me.BrowseButton.Size = New System.Drawing.Size(198, 22)
        Me.BrowseButton.StyleController = Me.DetailLayout
        Me.BrowseButton.TabIndex = 9
        Me.BrowseButton.Text = "Contraseñas del certificado"
        '
        'NameTextEdit
        '
        Me.NameTextEdit.Location = New System.Drawing.Point(84, 12)
        Me.NameTextEdit.MenuManager = Me.RibbonControl
        Me.NameTextEdit.Name = "TextEdit6"
        Me.NameTextEdit.Size = New System.Drawing.Size(432, 20)
        Me.NameTextEdit.StyleController = Me.DetailLayout
        ToolTipTitleItem15.Text = "Certificado"
        ToolTipItem8.LeftIndent = 6
        ToolTipItem8.Text = "Agrega un Certificado de la Firma Electrónica del SAT con el cual será certificad" &
    "a su sistema. "
        ToolTipTitleItem16.LeftIndent = 6
        ToolTipTitleItem16.Text = "Para más información consulte la ayuda del sistema."
        SuperToolTip8.Items.Add(ToolTipTitleItem15)
        SuperToolTip8.Items.Add(ToolTipItem8)
        SuperToolTip8.Items.Add(ToolTipTitleItem16)
        Me.NameTextEdit.SuperTip = SuperToolTip8
        Me.NameTextEdit.TabIndex = 8
        '
        'SaveButton
        '
        Me.SaveButton.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SaveButton.Appearance.ForeColor = System.Drawing.Color.Maroon
        Me.SaveButton.Appearance.Options.UseFont = True
        Me.SaveButton.Appearance.Options.UseForeColor = True
        Me.SaveButton.ImageOptions.Image = UiResources.GetBitmapSix()
        Me.SaveButton.ImageOptions.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.TopCenter
        Me.SaveButton.Location = New System.Drawing.Point(687, 70)
        Me.SaveButton.Name = "SimpleButton1"
        Me.SaveButton.Size = New System.Drawing.Size(79, 28)
        Me.SaveButton.StyleController = Me.DetailLayout
        Me.SaveButton.TabIndex = 7
        '
        'CancelButton
        '
        Me.CancelButton.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CancelButton.Appearance.ForeColor = System.Drawing.Color.RoyalBlue
        Me.CancelButton.Appearance.Options.UseFont = True
        Me.CancelButton.Appearance.Options.UseForeColor = True
        Me.CancelButton.ImageOptions.Image = UiResources.GetBitmapFive()
        Me.CancelButton.ImageOptions.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.TopCenter
        Me.CancelButton.Location = New System.Drawing.Point(687, 38)
        Me.CancelButton.Name = "SimpleButton2"
        Me.CancelButton.Size = New System.Drawing.Size(79, 28)
        Me.CancelButton.StyleController = Me.DetailLayout
        Me.CancelButton.TabIndex = 6
        '
        'LookupGrid
        '
        Me.LookupGrid.Location = New System.Drawing.Point(12, 38)
        Me.LookupGrid.MainView = Me.LookupGridView
        Me.LookupGrid.Name = "GridControl3"
        Me.LookupGrid.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.LookupRepositoryEdit, Me.TextRepositoryEdit})
        Me.LookupGrid.Size = New System.Drawing.Size(671, 219)
        Me.LookupGrid.TabIndex = 5
        Me.LookupGrid.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.LookupGridView})
        '
        'LookupGridView
        '
        Me.LookupGridView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.LookupKeyColumn, Me.LookupValueColumn})
        Me.LookupGridView.GridControl = Me.LookupGrid
        Me.LookupGridView.Name = "GridView4"
        Me.LookupGridView.NewItemRowText = "Click aquí para una nueva fila"
        Me.LookupGridView.OptionsEditForm.EditFormColumnCount = 1
        Me.LookupGridView.OptionsNavigation.EnterMoveNextColumn = True
        Me.LookupGridView.OptionsView.ShowGroupPanel = False
        Me.LookupGridView.OptionsView.ShowViewCaption = True
        Me.LookupGridView.ViewCaption = "Certificados de la Empresa"
        '
        'LookupKeyColumn
        '
        Me.LookupKeyColumn.Caption = "Nombre del Certificado"
        Me.LookupKeyColumn.FieldName = "RFC"
        Me.LookupKeyColumn.Name = "GridColumn6"
        Me.LookupKeyColumn.OptionsColumn.AllowEdit = False
        Me.LookupKeyColumn.OptionsColumn.ReadOnly = True
        Me.LookupKeyColumn.Visible = True
        Me.LookupKeyColumn.VisibleIndex = 0
        '
        'LookupValueColumn
        '
        Me.LookupValueColumn.Caption = "Archivo PFX"
        Me.LookupValueColumn.FieldName = "ProjectId"
        Me.LookupValueColumn.Name = "GridColumn7"
        Me.LookupValueColumn.OptionsColumn.AllowEdit = False
        Me.LookupValueColumn.Visible = True
        Me.LookupValueColumn.VisibleIndex = 1
        '
        'LookupRepositoryEdit
        '
        Me.LookupRepositoryEdit.AutoHeight = False
        Me.LookupRepositoryEdit.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookupRepositoryEdit.Name = "RepositoryItemLookUpEdit1"
        '
        'TextRepositoryEdit
        '
        Me.TextRepositoryEdit.AutoHeight = False
        Me.TextRepositoryEdit.Name = "RepositoryItemTextEdit1"
        '
        'DetailGroup
        '
        Me.DetailGroup.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.DetailGroup.GroupBordersVisible = False
        Me.DetailGroup.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LookupGridItem, Me.CancelButtonItem, Me.SaveButtonItem, Me.NameItem, Me.BrowseItem})
        Me.DetailGroup.Name = "LayoutControlGroup4"
        Me.DetailGroup.Size = New System.Drawing.Size(778, 269)
        Me.DetailGroup.TextVisible = False
        '
        'LookupGridItem
        '
        Me.LookupGridItem.Control = Me.LookupGrid
        Me.LookupGridItem.Location = New System.Drawing.Point(0, 26)
        Me.LookupGridItem.Name = "LayoutControlItem48"
        Me.LookupGridItem.Size = New System.Drawing.Size(675, 223)
        Me.LookupGridItem.TextSize = New System.Drawing.Size(0, 0)
        Me.LookupGridItem.TextVisible = False
        '
        'CancelButtonItem
        '
        Me.CancelButtonItem.Control = Me.CancelButton
        Me.CancelButtonItem.Location = New System.Drawing.Point(675, 26)
        Me.CancelButtonItem.Name = "LayoutControlItem49"
        Me.CancelButtonItem.Size = New System.Drawing.Size(83, 32)
        Me.CancelButtonItem.TextSize = New System.Drawing.Size(0, 0)
        Me.CancelButtonItem.TextVisible = False
        '
        'SaveButtonItem
        '
        Me.SaveButtonItem.Control = Me.SaveButton
        Me.SaveButtonItem.Location = New System.Drawing.Point(675, 58)
        Me.SaveButtonItem.Name = "LayoutControlItem50"
        Me.SaveButtonItem.Size = New System.Drawing.Size(83, 191)
        Me.SaveButtonItem.TextSize = New System.Drawing.Size(0, 0)
        Me.SaveButtonItem.TextVisible = False
        '
        'NameItem
        '
        Me.NameItem.AppearanceItemCaption.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.NameItem.AppearanceItemCaption.Options.UseForeColor = True
        Me.NameItem.Control = Me.NameTextEdit
        Me.NameItem.Location = New System.Drawing.Point(0, 0)
        Me.NameItem.Name = "LayoutControlItem51"
        Me.NameItem.Size = New System.Drawing.Size(513, 26)
        Me.NameItem.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 5, 0, 0)
        Me.NameItem.Text = "Certificado:"
        Me.NameItem.TextSize = New System.Drawing.Size(69, 13)
        '
        'BrowseItem
        '
        Me.BrowseItem.Control = Me.BrowseButton
        Me.BrowseItem.Location = New System.Drawing.Point(513, 0)
        Me.BrowseItem.Name = "LayoutControlItem52"
        Me.BrowseItem.Size = New System.Drawing.Size(245, 26)
        Me.BrowseItem.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 43, 0, 0)
        Me.BrowseItem.TextSize = New System.Drawing.Size(0, 0)
        Me.BrowseItem.TextVisible = False
        '
        'FooterLayout
        '
        Me.FooterLayout.Controls.Add(Me.ResetButton)
        Me.FooterLayout.Controls.Add(Me.ApplyButton)
        Me.FooterLayout.Controls.Add(Me.TemplateLookUpEdit)
        Me.FooterLayout.Controls.Add(Me.TitleTextEdit)
        Me.FooterLayout.Controls.Add(Me.StatusLabel)
        Me.FooterLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FooterLayout.Location = New System.Drawing.Point(0, 0)
        Me.FooterLayout.Name = "LayoutControl1"
        Me.FooterLayout.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(837, 284, 650, 400))
        Me.FooterLayout.OptionsView.UseDefaultDragAndDropRendering = False
        Me.FooterLayout.Root = Me.FooterGroup
        Me.FooterLayout.Size = New System.Drawing.Size(778, 110)
        Me.FooterLayout.TabIndex = 0
        Me.FooterLayout.Text = "LayoutControl1"
        '
        'ResetButton
        '
        Me.ResetButton.ImageOptions.Image = UiResources.GetBitmapTen()
        Me.ResetButton.Location = New System.Drawing.Point(433, 88)
        Me.ResetButton.Name = "SimpleButton4"
        Me.ResetButton.Size = New System.Drawing.Size(333, 22)
        Me.ResetButton.StyleController = Me.FooterLayout
        ToolTipTitleItem17.Text = "Abrir"
        ToolTipItem9.LeftIndent = 6
        ToolTipItem9.Text = "El campo de ubicación debe contener la ruta a un archivo PFX, de lo contrario no " &
    "podrá tenerse acceso al archivo con la llave privada del sistema certificado."
        ToolTipTitleItem18.LeftIndent = 6
        ToolTipTitleItem18.Text = "Para más información consulte la ayuda del sistema."
        SuperToolTip9.Items.Add(ToolTipTitleItem17)
        SuperToolTip9.Items.Add(ToolTipItem9)
        SuperToolTip9.Items.Add(ToolTipSeparatorItem2)
        SuperToolTip9.Items.Add(ToolTipTitleItem18)
        Me.ResetButton.SuperTip = SuperToolTip9
        Me.ResetButton.TabIndex = 8
        Me.ResetButton.Text = "Abrir"
        '
        'ApplyButton
        '
        Me.ApplyButton.ImageOptions.Image = UiResources.GetBitmapEight()
        Me.ApplyButton.Location = New System.Drawing.Point(143, 88)
        Me.ApplyButton.Name = "SimpleButton3"
        Me.ApplyButton.Size = New System.Drawing.Size(286, 22)
        Me.ApplyButton.StyleController = Me.FooterLayout
        ToolTipTitleItem19.Text = "Browser"
        ToolTipItem10.LeftIndent = 6
        ToolTipItem10.Text = "Abre una ventana de navegación para buscar un archivo de llave privada de la firm" &
    "a digital de la empresa."
        ToolTipTitleItem20.LeftIndent = 6
        ToolTipTitleItem20.Text = "Para más información consulte la ayuda del sistema."
        SuperToolTip10.Items.Add(ToolTipTitleItem19)
        SuperToolTip10.Items.Add(ToolTipItem10)
        SuperToolTip10.Items.Add(ToolTipSeparatorItem3)
        SuperToolTip10.Items.Add(ToolTipTitleItem20)
        Me.ApplyButton.SuperTip = SuperToolTip10
        Me.ApplyButton.TabIndex = 7
        Me.ApplyButton.Text = "Browser"
        '
        'TemplateLookUpEdit
        '
        Me.TemplateLookUpEdit.Location = New System.Drawing.Point(79, 64)
        Me.TemplateLookUpEdit.MenuManager = Me.RibbonControl
        Me.TemplateLookUpEdit.Name = "LookUpEdit1"
        Me.TemplateLookUpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TemplateLookUpEdit.Size = New System.Drawing.Size(687, 20)
        Me.TemplateLookUpEdit.StyleController = Me.FooterLayout
        ToolTipTitleItem21.Text = "Archivo PFX"
        ToolTipItem11.LeftIndent = 6
        ToolTipItem11.Text = resources.GetString("ToolTipItem2.Text")
        ToolTipTitleItem22.LeftIndent = 6
        ToolTipTitleItem22.Text = "Para más información consulte la ayuda del sistema."
        SuperToolTip11.Items.Add(ToolTipTitleItem21)
        SuperToolTip11.Items.Add(ToolTipItem11)
        SuperToolTip11.Items.Add(ToolTipSeparatorItem4)
        SuperToolTip11.Items.Add(ToolTipTitleItem22)
        Me.TemplateLookUpEdit.SuperTip = SuperToolTip11
        Me.TemplateLookUpEdit.TabIndex = 6
        '
        'TitleTextEdit
        '
        Me.TitleTextEdit.Location = New System.Drawing.Point(79, 40)
        Me.TitleTextEdit.MenuManager = Me.RibbonControl
        Me.TitleTextEdit.Name = "TextEdit2"
        Me.TitleTextEdit.Size = New System.Drawing.Size(687, 20)
        Me.TitleTextEdit.StyleController = Me.FooterLayout
        ToolTipTitleItem23.Text = "Nombre del Certificado"
        ToolTipItem12.LeftIndent = 6
        ToolTipItem12.Text = resources.GetString("ToolTipItem1.Text")
        ToolTipTitleItem24.LeftIndent = 6
        ToolTipTitleItem24.Text = "Para más información consulte la ayuda del sistema."
        SuperToolTip12.Items.Add(ToolTipTitleItem23)
        SuperToolTip12.Items.Add(ToolTipItem12)
        SuperToolTip12.Items.Add(ToolTipSeparatorItem5)
        SuperToolTip12.Items.Add(ToolTipTitleItem24)
        Me.TitleTextEdit.SuperTip = SuperToolTip12
        Me.TitleTextEdit.TabIndex = 5
        '
        'StatusLabel
        '
        Me.StatusLabel.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusLabel.Appearance.Options.UseFont = True
        Me.StatusLabel.Location = New System.Drawing.Point(12, 12)
        Me.StatusLabel.Name = "LabelControl1"
        Me.StatusLabel.Size = New System.Drawing.Size(107, 14)
        Me.StatusLabel.StyleController = Me.FooterLayout
        Me.StatusLabel.TabIndex = 4
        Me.StatusLabel.Text = "Firma Electrónica"
        '
        'FooterGroup
        '
        Me.FooterGroup.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.FooterGroup.GroupBordersVisible = False
        Me.FooterGroup.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.FooterItem, Me.FooterSpacer, Me.SpareItem, Me.NotesItem, Me.TagsItem, Me.ResetButtonItem, Me.ActionSpacer, Me.ButtonSpacer})
        Me.FooterGroup.Name = "LayoutControlGroup3"
        Me.FooterGroup.Size = New System.Drawing.Size(778, 132)
        Me.FooterGroup.TextVisible = False
        '
        'FooterItem
        '
        Me.FooterItem.Control = Me.StatusLabel
        Me.FooterItem.Location = New System.Drawing.Point(0, 0)
        Me.FooterItem.Name = "LayoutControlItem29"
        Me.FooterItem.Size = New System.Drawing.Size(758, 18)
        Me.FooterItem.TextSize = New System.Drawing.Size(0, 0)
        Me.FooterItem.TextVisible = False
        '
        'FooterSpacer
        '
        Me.FooterSpacer.AllowHotTrack = False
        Me.FooterSpacer.Location = New System.Drawing.Point(0, 102)
        Me.FooterSpacer.Name = "EmptySpaceItem1"
        Me.FooterSpacer.Size = New System.Drawing.Size(758, 10)
        Me.FooterSpacer.TextSize = New System.Drawing.Size(0, 0)
        '
        'SpareItem
        '
        Me.SpareItem.Control = Me.TitleTextEdit
        Me.SpareItem.Location = New System.Drawing.Point(0, 28)
        Me.SpareItem.Name = "LayoutControlItem17"
        Me.SpareItem.Size = New System.Drawing.Size(758, 24)
        Me.SpareItem.Text = "Nombre del Certificado"
        Me.SpareItem.TextSize = New System.Drawing.Size(64, 13)
        '
        'NotesItem
        '
        Me.NotesItem.Control = Me.TemplateLookUpEdit
        Me.NotesItem.Location = New System.Drawing.Point(0, 52)
        Me.NotesItem.Name = "LayoutControlItem20"
        Me.NotesItem.Size = New System.Drawing.Size(758, 24)
        Me.NotesItem.Text = "Archivo PFX"
        Me.NotesItem.TextSize = New System.Drawing.Size(64, 13)
        '
        'TagsItem
        '
        Me.TagsItem.Control = Me.ApplyButton
        Me.TagsItem.Location = New System.Drawing.Point(131, 76)
        Me.TagsItem.Name = "LayoutControlItem21"
        Me.TagsItem.Size = New System.Drawing.Size(290, 26)
        Me.TagsItem.TextSize = New System.Drawing.Size(0, 0)
        Me.TagsItem.TextVisible = False
        '
        'ResetButtonItem
        '
        Me.ResetButtonItem.Control = Me.ResetButton
        Me.ResetButtonItem.Location = New System.Drawing.Point(421, 76)
        Me.ResetButtonItem.Name = "LayoutControlItem22"
        Me.ResetButtonItem.Size = New System.Drawing.Size(337, 26)
        Me.ResetButtonItem.TextSize = New System.Drawing.Size(0, 0)
        Me.ResetButtonItem.TextVisible = False
        '
        'ActionSpacer
        '
        Me.ActionSpacer.AllowHotTrack = False
        Me.ActionSpacer.Location = New System.Drawing.Point(0, 76)
        Me.ActionSpacer.Name = "EmptySpaceItem2"
        Me.ActionSpacer.Size = New System.Drawing.Size(131, 26)
        Me.ActionSpacer.TextSize = New System.Drawing.Size(0, 0)
        '
        'ButtonSpacer
        '
        Me.ButtonSpacer.AllowHotTrack = False
        Me.ButtonSpacer.Location = New System.Drawing.Point(0, 18)
        Me.ButtonSpacer.Name = "EmptySpaceItem3"
        Me.ButtonSpacer.Size = New System.Drawing.Size(758, 10)
        Me.ButtonSpacer.TextSize = New System.Drawing.Size(0, 0)
        '
        'IconImages
        '
        Me.IconImages.ImageSize = New System.Drawing.Size(32, 32)
        Me.IconImages.ImageStream = CType(resources.GetObject("PopupImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.IconImages.Images.SetKeyName(0, "server32.png")
        '
        'ComboRejectType
        '
        Me.ComboRejectType.Location = New System.Drawing.Point(268, 257)
        Me.ComboRejectType.MenuManager = Me.RibbonControl
        Me.ComboRejectType.Name = "ComboProveedores"
        Me.ComboRejectType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboRejectType.Properties.Items.AddRange(New Object() {"Ignorar Producto de Cancelación", "Entregar a Proveedor de Certificación"})
        Me.ComboRejectType.Size = New System.Drawing.Size(67, 20)
        Me.ComboRejectType.StyleController = Me.MainLayout
        Me.ComboRejectType.TabIndex = 26
        '
        'ComboRejectTypeItem
        '
        Me.ComboRejectTypeItem.Control = Me.ComboRejectType
        Me.ComboRejectTypeItem.Location = New System.Drawing.Point(246, 245)
        Me.ComboRejectTypeItem.Name = "LayoutControlItem47"
        Me.ComboRejectTypeItem.Size = New System.Drawing.Size(71, 24)
        Me.ComboRejectTypeItem.Text = "ComboProveedores"
        Me.ComboRejectTypeItem.TextSize = New System.Drawing.Size(0, 0)
        Me.ComboRejectTypeItem.TextVisible = False
        '
        'CancelationConfigForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(431, 599)
        Me.DescripcionFormulario = "Configuación de Recepción de Autodescargas"
        Me.FechaCreacionFormulario = New Date(2019, 5, 22, 10, 59, 11, 0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.IconOptions.Icon = CType(resources.GetObject("ao.IconOptions.Icon"), System.Drawing.Icon)
        Me.IconOptions.ShowIcon = False
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CancelationConfigForm"
        Me.ProgramadorAutor = "Luis Ramírez"
        Me.ShowInTaskbar = False
        Me.Text = "Cancelaciones"
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClientPanel.ResumeLayout(False)
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimeRepositoryEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MainLayout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainLayout.ResumeLayout(False)
        CType(Me.SpinRejectAfterHours.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinRejectPrevious.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ViewComboBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ActiveCheckBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VisibleCheckBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DurationSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OffsetSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StartTimeEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PagesGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PagesGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EnableCheckBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IntervalSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LimitSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MainLayoutGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EnableItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PrimaryButtonItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PagesGridItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StartTimeItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LimitItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OffsetItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IntervalItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DurationItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CaptionLabelItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VisibleItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ActiveItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ViewComboItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SeparatorMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RecurrenceItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemAttempts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemTimeInterval, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemAfterHour, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SecondaryButtonItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SettingsTabs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SettingsTabs.ResumeLayout(False)
        Me.GeneralTab.ResumeLayout(False)
        Me.AdvancedTab.ResumeLayout(False)
        CType(Me.ContentSplitter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContentSplitter.ResumeLayout(False)
        CType(Me.DetailLayout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DetailLayout.ResumeLayout(False)
        CType(Me.NameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookupGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookupGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookupRepositoryEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextRepositoryEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DetailGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookupGridItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CancelButtonItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SaveButtonItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NameItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BrowseItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FooterLayout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FooterLayout.ResumeLayout(False)
        CType(Me.TemplateLookUpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TitleTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FooterGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FooterItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FooterSpacer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpareItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NotesItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TagsItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ResetButtonItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ActionSpacer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ButtonSpacer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IconImages, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboRejectType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboRejectTypeItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
