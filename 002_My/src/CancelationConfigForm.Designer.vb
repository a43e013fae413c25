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
        Me.HourColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.TimeRepositoryEdit = New DevExpress.XtraEditors.Repository.RepositoryItemTimeEdit()
        Me.MainRibbonPage = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.MainRibbonGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.SaveButton = New DevExpress.XtraBars.BarButtonItem()
        Me.MainLayout = New DevExpress.XtraLayout.LayoutControl()
        Me.MinutesLabel = New System.Windows.Forms.Label()
        Me.HoursLabel = New System.Windows.Forms.Label()
        Me.SpinRejectAfterHours = New DevExpress.XtraEditors.SpinEdit()
        Me.SpinRejectPrevious = New DevExpress.XtraEditors.SpinEdit()
        Me.DataSourceCombo = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.ClientCancellationCheck = New DevExpress.XtraEditors.CheckEdit()
        Me.SupplierCancellationCheck = New DevExpress.XtraEditors.CheckEdit()
        Me.AfterHourSpin = New DevExpress.XtraEditors.SpinEdit()
        Me.TimeAttempSpin = New DevExpress.XtraEditors.SpinEdit()
        Me.RemoveHourButton = New DevExpress.XtraEditors.SimpleButton()
        Me.HourTimeEdit = New DevExpress.XtraEditors.TimeEdit()
        Me.DailyHoursGrid = New DevExpress.XtraGrid.GridControl()
        Me.DailyHoursView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.AddHourButton = New DevExpress.XtraEditors.SimpleButton()
        Me.AutomaticEnabledCheck = New DevExpress.XtraEditors.CheckEdit()
        Me.TimeIntervalSpin = New DevExpress.XtraEditors.SpinEdit()
        Me.AttemptsSpin = New DevExpress.XtraEditors.SpinEdit()
        Me.MainLayoutGroup = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.AutomaticEnabledItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.AddHourItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.DailyHoursItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.HourItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.AttemptsItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.TimeAttempItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.TimeIntervalItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.AfterHourItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.CaptionLabelItem = New DevExpress.XtraLayout.SimpleLabelItem()
        Me.SupplierCancellationItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ClientCancellationItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.DataSourceItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SeparatorMain = New DevExpress.XtraLayout.SimpleSeparator()
        Me.RejectPreviousItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.RejectAfterHoursItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.HoursLabelItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.MinutesLabelItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.RemoveHourItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SettingsTabs = New DevExpress.XtraTab.XtraTabControl()
        Me.GeneralTab = New DevExpress.XtraTab.XtraTabPage()
        Me.ProjectsTab = New DevExpress.XtraTab.XtraTabPage()
        Me.ProjectsSplitter = New DevExpress.XtraEditors.SplitContainerControl()
        Me.ProjectsLayout = New DevExpress.XtraLayout.LayoutControl()
        Me.EmailSettingsButton = New DevExpress.XtraEditors.SimpleButton()
        Me.AdminEmailEdit = New DevExpress.XtraEditors.TextEdit()
        Me.DeleteProjectButton = New DevExpress.XtraEditors.SimpleButton()
        Me.NewProjectButton = New DevExpress.XtraEditors.SimpleButton()
        Me.ProjectsGrid = New DevExpress.XtraGrid.GridControl()
        Me.ProjectsView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.LookupKeyColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.LookupValueColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.LookupRepositoryEdit = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.TextRepositoryEdit = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.ProjectsLayoutRoot = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ProjectsGridItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.NewProjectItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.DeleteProjectItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.AdminEmailItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmailSettingsItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ProjectInputLayout = New DevExpress.XtraLayout.LayoutControl()
        Me.CancelProjectButton = New DevExpress.XtraEditors.SimpleButton()
        Me.AddProjectButton = New DevExpress.XtraEditors.SimpleButton()
        Me.ProjectIdLookUp = New DevExpress.XtraEditors.LookUpEdit()
        Me.RfcTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ProjectTitleLabel = New DevExpress.XtraEditors.LabelControl()
        Me.ProjectInputRoot = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ProjectTitleItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.FooterSpacer = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.RfcItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ProjectIdItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.AddProjectItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.CancelProjectItem = New DevExpress.XtraLayout.LayoutControlItem()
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
        CType(Me.DataSourceCombo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientCancellationCheck.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SupplierCancellationCheck.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AfterHourSpin.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimeAttempSpin.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HourTimeEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DailyHoursGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DailyHoursView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AutomaticEnabledCheck.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimeIntervalSpin.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AttemptsSpin.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MainLayoutGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AutomaticEnabledItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AddHourItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DailyHoursItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HourItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AttemptsItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimeAttempItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimeIntervalItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AfterHourItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CaptionLabelItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SupplierCancellationItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientCancellationItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataSourceItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SeparatorMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RejectPreviousItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RejectAfterHoursItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HoursLabelItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MinutesLabelItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemoveHourItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SettingsTabs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SettingsTabs.SuspendLayout()
        Me.GeneralTab.SuspendLayout()
        Me.ProjectsTab.SuspendLayout()
        CType(Me.ProjectsSplitter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ProjectsSplitter.SuspendLayout()
        CType(Me.ProjectsLayout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ProjectsLayout.SuspendLayout()
        CType(Me.AdminEmailEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectsView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookupRepositoryEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextRepositoryEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectsLayoutRoot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectsGridItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NewProjectItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DeleteProjectItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AdminEmailItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmailSettingsItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectInputLayout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ProjectInputLayout.SuspendLayout()
        CType(Me.ProjectIdLookUp.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RfcTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectInputRoot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectTitleItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FooterSpacer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RfcItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectIdItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AddProjectItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CancelProjectItem, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.RibbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.SaveButton})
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
        'HourColumn
        '
        Me.HourColumn.Caption = "Producto/Servicio"
        Me.HourColumn.ColumnEdit = Me.TimeRepositoryEdit
        Me.HourColumn.FieldName = "Hour"
        Me.HourColumn.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.HourColumn.Name = "CestaProductosServicios"
        Me.HourColumn.OptionsFilter.AllowAutoFilter = False
        Me.HourColumn.OptionsFilter.AllowFilter = False
        Me.HourColumn.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.HourColumn.Visible = True
        Me.HourColumn.VisibleIndex = 1
        Me.HourColumn.Width = 282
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
        Me.MainRibbonGroup.ItemLinks.Add(Me.SaveButton)
        Me.MainRibbonGroup.Name = "RecepcionComprobantesRibbonPageGroup"
        Me.MainRibbonGroup.Text = "Manejo de Recepción de Autodescargas"
        '
        'SaveButton
        '
        Me.SaveButton.Caption = "Perfil de Recepción de Autodescargas"
        Me.SaveButton.Id = 9
        Me.SaveButton.ImageOptions.LargeImageIndex = 0
        Me.SaveButton.Name = "BarButtonItem1"
        Me.SaveButton.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'MainLayout
        '
        Me.MainLayout.Controls.Add(Me.ComboRejectType)
        Me.MainLayout.Controls.Add(Me.MinutesLabel)
        Me.MainLayout.Controls.Add(Me.HoursLabel)
        Me.MainLayout.Controls.Add(Me.SpinRejectAfterHours)
        Me.MainLayout.Controls.Add(Me.SpinRejectPrevious)
        Me.MainLayout.Controls.Add(Me.DataSourceCombo)
        Me.MainLayout.Controls.Add(Me.ClientCancellationCheck)
        Me.MainLayout.Controls.Add(Me.SupplierCancellationCheck)
        Me.MainLayout.Controls.Add(Me.AfterHourSpin)
        Me.MainLayout.Controls.Add(Me.TimeAttempSpin)
        Me.MainLayout.Controls.Add(Me.RemoveHourButton)
        Me.MainLayout.Controls.Add(Me.HourTimeEdit)
        Me.MainLayout.Controls.Add(Me.DailyHoursGrid)
        Me.MainLayout.Controls.Add(Me.AddHourButton)
        Me.MainLayout.Controls.Add(Me.AutomaticEnabledCheck)
        Me.MainLayout.Controls.Add(Me.TimeIntervalSpin)
        Me.MainLayout.Controls.Add(Me.AttemptsSpin)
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
        'MinutesLabel
        '
        Me.MinutesLabel.Location = New System.Drawing.Point(268, 281)
        Me.MinutesLabel.Name = "Label2"
        Me.MinutesLabel.Size = New System.Drawing.Size(139, 20)
        Me.MinutesLabel.TabIndex = 25
        Me.MinutesLabel.Text = "minutos de Ejecución"
        Me.MinutesLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'HoursLabel
        '
        Me.HoursLabel.Location = New System.Drawing.Point(339, 257)
        Me.HoursLabel.Name = "Label1"
        Me.HoursLabel.Size = New System.Drawing.Size(68, 20)
        Me.HoursLabel.TabIndex = 24
        Me.HoursLabel.Text = "horas"
        Me.HoursLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        'DataSourceCombo
        '
        Me.DataSourceCombo.Location = New System.Drawing.Point(214, 377)
        Me.DataSourceCombo.MenuManager = Me.RibbonControl
        Me.DataSourceCombo.Name = "ComboManejoProductoCancelado"
        Me.DataSourceCombo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DataSourceCombo.Properties.Items.AddRange(New Object() {"Ignorar Producto de Cancelación", "Entregar a Proveedor de Certificación", "Registrar Producto de Cancelación"})
        Me.DataSourceCombo.Size = New System.Drawing.Size(193, 20)
        Me.DataSourceCombo.StyleController = Me.MainLayout
        Me.DataSourceCombo.TabIndex = 21
        Me.DataSourceCombo.ToolTip = "Ignorar Producto de Cancelación - Cancela el documento a la brevedad posible." &
    vbNewLine & "Entregar a Proveedor de Certificación - Cancela asegurando el CFDI."
        '
        'ClientCancellationCheck
        '
        Me.ClientCancellationCheck.Location = New System.Drawing.Point(22, 329)
        Me.ClientCancellationCheck.MenuManager = Me.RibbonControl
        Me.ClientCancellationCheck.Name = "CheckReplicarInactivo"
        Me.ClientCancellationCheck.Properties.Caption = "Replicar comprobantes resultantes de la recepción con estatus inactivo"
        Me.ClientCancellationCheck.Size = New System.Drawing.Size(385, 20)
        Me.ClientCancellationCheck.StyleController = Me.MainLayout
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
        Me.ClientCancellationCheck.SuperTip = SuperToolTip1
        Me.ClientCancellationCheck.TabIndex = 20
        '
        'SupplierCancellationCheck
        '
        Me.SupplierCancellationCheck.Location = New System.Drawing.Point(22, 353)
        Me.SupplierCancellationCheck.MenuManager = Me.RibbonControl
        Me.SupplierCancellationCheck.Name = "CheckLimpiarConexion"
        Me.SupplierCancellationCheck.Properties.Caption = "Limpiar campos de conexión al grabar o cerrar el perfil"
        Me.SupplierCancellationCheck.Size = New System.Drawing.Size(385, 20)
        Me.SupplierCancellationCheck.StyleController = Me.MainLayout
        ToolTipTitleItem3.Text = "Limpiar campos de conexión al grabar o cerrar el perfil"
        ToolTipItem2.LeftIndent = 6
        ToolTipItem2.Text = "Se limpiaran los datos de conexión contenidos en la pantalla de configuración de " &
    "credenciales. "
        ToolTipTitleItem4.LeftIndent = 6
        ToolTipTitleItem4.Text = "Para más información consulte la ayuda del sistema."
        SuperToolTip2.Items.Add(ToolTipTitleItem3)
        SuperToolTip2.Items.Add(ToolTipItem2)
        SuperToolTip2.Items.Add(ToolTipTitleItem4)
        Me.SupplierCancellationCheck.SuperTip = SuperToolTip2
        Me.SupplierCancellationCheck.TabIndex = 19
        '
        'AfterHourSpin
        '
        Me.AfterHourSpin.EditValue = New Decimal(New Integer() {24, 0, 0, 0})
        Me.AfterHourSpin.Location = New System.Drawing.Point(214, 150)
        Me.AfterHourSpin.MenuManager = Me.RibbonControl
        Me.AfterHourSpin.Name = "SpinEditDesbordamiento"
        Me.AfterHourSpin.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.AfterHourSpin.Properties.IsFloatValue = False
        Me.AfterHourSpin.Properties.Mask.EditMask = "N00"
        Me.AfterHourSpin.Properties.MaxValue = New Decimal(New Integer() {168, 0, 0, 0})
        Me.AfterHourSpin.Size = New System.Drawing.Size(50, 20)
        Me.AfterHourSpin.StyleController = Me.MainLayout
        ToolTipTitleItem5.Text = "Desbordamiento de Horas de Ejecución"
        ToolTipItem3.LeftIndent = 6
        ToolTipItem3.Text = resources.GetString("ToolTipItem10.Text")
        ToolTipTitleItem6.LeftIndent = 6
        ToolTipTitleItem6.Text = "Para más información consulte la ayuda del sistema."
        SuperToolTip3.Items.Add(ToolTipTitleItem5)
        SuperToolTip3.Items.Add(ToolTipItem3)
        SuperToolTip3.Items.Add(ToolTipTitleItem6)
        Me.AfterHourSpin.SuperTip = SuperToolTip3
        Me.AfterHourSpin.TabIndex = 18
        '
        'TimeAttempSpin
        '
        Me.TimeAttempSpin.EditValue = New Decimal(New Integer() {15, 0, 0, 0})
        Me.TimeAttempSpin.Location = New System.Drawing.Point(214, 198)
        Me.TimeAttempSpin.MenuManager = Me.RibbonControl
        Me.TimeAttempSpin.Name = "SpinEditIntervalo"
        Me.TimeAttempSpin.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TimeAttempSpin.Properties.IsFloatValue = False
        Me.TimeAttempSpin.Properties.Mask.EditMask = "N00"
        Me.TimeAttempSpin.Properties.MaxValue = New Decimal(New Integer() {60, 0, 0, 0})
        Me.TimeAttempSpin.Size = New System.Drawing.Size(193, 20)
        Me.TimeAttempSpin.StyleController = Me.MainLayout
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
        Me.TimeAttempSpin.SuperTip = SuperToolTip4
        Me.TimeAttempSpin.TabIndex = 17
        '
        'RemoveHourButton
        '
        Me.RemoveHourButton.Location = New System.Drawing.Point(22, 116)
        Me.RemoveHourButton.Name = "ExportarPerfilButton"
        Me.RemoveHourButton.Size = New System.Drawing.Size(385, 22)
        Me.RemoveHourButton.StyleController = Me.MainLayout
        Me.RemoveHourButton.TabIndex = 16
        Me.RemoveHourButton.Text = "Exportar Perfil"
        '
        'HourTimeEdit
        '
        Me.HourTimeEdit.EditValue = New Date(2018, 8, 31, 0, 0, 0, 0)
        Me.HourTimeEdit.Location = New System.Drawing.Point(214, 12)
        Me.HourTimeEdit.MenuManager = Me.RibbonControl
        Me.HourTimeEdit.Name = "TimeEditReplicador"
        Me.HourTimeEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.HourTimeEdit.Properties.Mask.EditMask = "HH:mm"
        Me.HourTimeEdit.Size = New System.Drawing.Size(50, 20)
        Me.HourTimeEdit.StyleController = Me.MainLayout
        Me.HourTimeEdit.TabIndex = 11
        '
        'DailyHoursGrid
        '
        Me.DailyHoursGrid.Location = New System.Drawing.Point(22, 38)
        Me.DailyHoursGrid.MainView = Me.DailyHoursView
        Me.DailyHoursGrid.MenuManager = Me.RibbonControl
        Me.DailyHoursGrid.Name = "CestaGridControl"
        Me.DailyHoursGrid.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.TimeRepositoryEdit})
        Me.DailyHoursGrid.Size = New System.Drawing.Size(385, 74)
        Me.DailyHoursGrid.TabIndex = 10
        Me.DailyHoursGrid.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.DailyHoursView})
        '
        'DailyHoursView
        '
        Me.DailyHoursView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.HourColumn})
        Me.DailyHoursView.GridControl = Me.DailyHoursGrid
        Me.DailyHoursView.Name = "CestaGridView"
        Me.DailyHoursView.OptionsSelection.CheckBoxSelectorColumnWidth = 30
        Me.DailyHoursView.OptionsSelection.MultiSelect = True
        Me.DailyHoursView.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.DailyHoursView.OptionsSelection.ShowCheckBoxSelectorInColumnHeader = DevExpress.Utils.DefaultBoolean.[True]
        Me.DailyHoursView.OptionsSelection.ShowCheckBoxSelectorInGroupRow = DevExpress.Utils.DefaultBoolean.[False]
        Me.DailyHoursView.OptionsView.ShowGroupPanel = False
        Me.DailyHoursView.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.HourColumn, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'AddHourButton
        '
        Me.AddHourButton.Location = New System.Drawing.Point(268, 12)
        Me.AddHourButton.Name = "PerfilRecepcionComprobantesButton"
        Me.AddHourButton.Size = New System.Drawing.Size(139, 22)
        Me.AddHourButton.StyleController = Me.MainLayout
        Me.AddHourButton.TabIndex = 9
        Me.AddHourButton.Text = "CURMDA"
        '
        'AutomaticEnabledCheck
        '
        Me.AutomaticEnabledCheck.Location = New System.Drawing.Point(22, 305)
        Me.AutomaticEnabledCheck.MenuManager = Me.RibbonControl
        Me.AutomaticEnabledCheck.Name = "CheckCertificarXMLS"
        Me.AutomaticEnabledCheck.Properties.Caption = "Certificar XML's Recibidos"
        Me.AutomaticEnabledCheck.Size = New System.Drawing.Size(385, 20)
        Me.AutomaticEnabledCheck.StyleController = Me.MainLayout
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
        Me.AutomaticEnabledCheck.SuperTip = SuperToolTip5
        Me.AutomaticEnabledCheck.TabIndex = 7
        '
        'TimeIntervalSpin
        '
        Me.TimeIntervalSpin.EditValue = New Decimal(New Integer() {5, 0, 0, 0})
        Me.TimeIntervalSpin.Location = New System.Drawing.Point(214, 222)
        Me.TimeIntervalSpin.MenuManager = Me.RibbonControl
        Me.TimeIntervalSpin.Name = "SpinEditMaximoCestas"
        Me.TimeIntervalSpin.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TimeIntervalSpin.Properties.IsFloatValue = False
        Me.TimeIntervalSpin.Properties.Mask.EditMask = "N00"
        Me.TimeIntervalSpin.Properties.MaxValue = New Decimal(New Integer() {60, 0, 0, 0})
        Me.TimeIntervalSpin.Properties.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.TimeIntervalSpin.Size = New System.Drawing.Size(193, 20)
        Me.TimeIntervalSpin.StyleController = Me.MainLayout
        ToolTipTitleItem11.Text = "Máximo de cestas"
        ToolTipItem6.LeftIndent = 6
        ToolTipItem6.Text = "Indica el número máximo de cestas que se pueden recibir en un proceso de recepció" &
    "n antes de requerir cancelar la barrida anterior y recuperarla."
        ToolTipTitleItem12.LeftIndent = 6
        ToolTipTitleItem12.Text = "Para más información consulte la ayuda del sistema."
        SuperToolTip6.Items.Add(ToolTipTitleItem11)
        SuperToolTip6.Items.Add(ToolTipItem6)
        SuperToolTip6.Items.Add(ToolTipTitleItem12)
        Me.TimeIntervalSpin.SuperTip = SuperToolTip6
        Me.TimeIntervalSpin.TabIndex = 6
        '
        'AttemptsSpin
        '
        Me.AttemptsSpin.EditValue = New Decimal(New Integer() {3, 0, 0, 0})
        Me.AttemptsSpin.Location = New System.Drawing.Point(214, 174)
        Me.AttemptsSpin.MenuManager = Me.RibbonControl
        Me.AttemptsSpin.Name = "SpinEditMaximoDocumentosCestas"
        Me.AttemptsSpin.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.AttemptsSpin.Properties.IsFloatValue = False
        Me.AttemptsSpin.Properties.Mask.EditMask = "N00"
        Me.AttemptsSpin.Properties.MaxValue = New Decimal(New Integer() {10, 0, 0, 0})
        Me.AttemptsSpin.Size = New System.Drawing.Size(193, 20)
        Me.AttemptsSpin.StyleController = Me.MainLayout
        ToolTipTitleItem13.Text = "Documentos de Cestas"
        ToolTipItem7.LeftIndent = 6
        ToolTipItem7.Text = "Indica el número máximo de barridos de documentos de comprobantes en cestas que s" &
    "e enviaran en la recepción de los mismos."
        ToolTipTitleItem14.LeftIndent = 6
        ToolTipTitleItem14.Text = "Para más información consulte la ayuda del sistema."
        SuperToolTip7.Items.Add(ToolTipTitleItem13)
        SuperToolTip7.Items.Add(ToolTipItem7)
        SuperToolTip7.Items.Add(ToolTipTitleItem14)
        Me.AttemptsSpin.SuperTip = SuperToolTip7
        Me.AttemptsSpin.TabIndex = 5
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
        Me.MainLayoutGroup.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.AutomaticEnabledItem, Me.AddHourItem, Me.DailyHoursItem, Me.HourItem, Me.AttemptsItem, Me.TimeAttempItem, Me.TimeIntervalItem, Me.AfterHourItem, Me.CaptionLabelItem, Me.SupplierCancellationItem, Me.ClientCancellationItem, Me.DataSourceItem, Me.SeparatorMain, Me.RejectPreviousItem, Me.RejectAfterHoursItem, Me.HoursLabelItem, Me.MinutesLabelItem, Me.RemoveHourItem, Me.ComboRejectTypeItem})
        Me.MainLayoutGroup.Name = "LayoutControlGroup3"
        Me.MainLayoutGroup.Padding = New DevExpress.XtraLayout.Utils.Padding(20, 20, 10, 10)
        Me.MainLayoutGroup.Size = New System.Drawing.Size(429, 409)
        Me.MainLayoutGroup.TextVisible = False
        '
        'AutomaticEnabledItem
        '
        Me.AutomaticEnabledItem.Control = Me.AutomaticEnabledCheck
        Me.AutomaticEnabledItem.Location = New System.Drawing.Point(0, 293)
        Me.AutomaticEnabledItem.Name = "LayoutControlItem10"
        Me.AutomaticEnabledItem.Size = New System.Drawing.Size(389, 24)
        Me.AutomaticEnabledItem.TextSize = New System.Drawing.Size(0, 0)
        Me.AutomaticEnabledItem.TextVisible = False
        '
        'AddHourItem
        '
        Me.AddHourItem.Control = Me.AddHourButton
        Me.AddHourItem.Location = New System.Drawing.Point(246, 0)
        Me.AddHourItem.Name = "LayoutControlItem13"
        Me.AddHourItem.Size = New System.Drawing.Size(143, 26)
        Me.AddHourItem.TextSize = New System.Drawing.Size(0, 0)
        Me.AddHourItem.TextVisible = False
        '
        'DailyHoursItem
        '
        Me.DailyHoursItem.Control = Me.DailyHoursGrid
        Me.DailyHoursItem.Location = New System.Drawing.Point(0, 26)
        Me.DailyHoursItem.Name = "LayoutControlItem1"
        Me.DailyHoursItem.Size = New System.Drawing.Size(389, 78)
        Me.DailyHoursItem.TextSize = New System.Drawing.Size(0, 0)
        Me.DailyHoursItem.TextVisible = False
        '
        'HourItem
        '
        Me.HourItem.AppearanceItemCaption.Options.UseTextOptions = True
        Me.HourItem.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.HourItem.Control = Me.HourTimeEdit
        Me.HourItem.Location = New System.Drawing.Point(0, 0)
        Me.HourItem.Name = "LayoutControlItem4"
        Me.HourItem.Size = New System.Drawing.Size(246, 26)
        Me.HourItem.Text = "Verificación de replica inicial:"
        Me.HourItem.TextSize = New System.Drawing.Size(189, 13)
        '
        'AttemptsItem
        '
        Me.AttemptsItem.AppearanceItemCaption.Options.UseTextOptions = True
        Me.AttemptsItem.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.AttemptsItem.Control = Me.AttemptsSpin
        Me.AttemptsItem.Location = New System.Drawing.Point(0, 162)
        Me.AttemptsItem.Name = "LayoutControlItem11"
        Me.AttemptsItem.Size = New System.Drawing.Size(389, 24)
        Me.AttemptsItem.Text = "Máximo documentos de cestas:"
        Me.AttemptsItem.TextSize = New System.Drawing.Size(189, 13)
        '
        'TimeAttempItem
        '
        Me.TimeAttempItem.AppearanceItemCaption.Options.UseTextOptions = True
        Me.TimeAttempItem.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.TimeAttempItem.Control = Me.TimeAttempSpin
        Me.TimeAttempItem.Location = New System.Drawing.Point(0, 186)
        Me.TimeAttempItem.Name = "LayoutControlItem12"
        Me.TimeAttempItem.Size = New System.Drawing.Size(389, 24)
        Me.TimeAttempItem.Text = "Verificar autodescarga cada:"
        Me.TimeAttempItem.TextSize = New System.Drawing.Size(189, 13)
        '
        'TimeIntervalItem
        '
        Me.TimeIntervalItem.AppearanceItemCaption.Options.UseTextOptions = True
        Me.TimeIntervalItem.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.TimeIntervalItem.Control = Me.TimeIntervalSpin
        Me.TimeIntervalItem.Location = New System.Drawing.Point(0, 210)
        Me.TimeIntervalItem.Name = "LayoutControlItem14"
        Me.TimeIntervalItem.Size = New System.Drawing.Size(389, 24)
        Me.TimeIntervalItem.Text = "Máximo de cestas:"
        Me.TimeIntervalItem.TextSize = New System.Drawing.Size(189, 13)
        '
        'AfterHourItem
        '
        Me.AfterHourItem.AppearanceItemCaption.Options.UseTextOptions = True
        Me.AfterHourItem.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.AfterHourItem.Control = Me.AfterHourSpin
        Me.AfterHourItem.Location = New System.Drawing.Point(0, 138)
        Me.AfterHourItem.Name = "LayoutControlItem15"
        Me.AfterHourItem.Size = New System.Drawing.Size(246, 24)
        Me.AfterHourItem.Text = "Desbordamiento de horas de ejecución:"
        Me.AfterHourItem.TextSize = New System.Drawing.Size(189, 13)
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
        'SupplierCancellationItem
        '
        Me.SupplierCancellationItem.Control = Me.SupplierCancellationCheck
        Me.SupplierCancellationItem.Location = New System.Drawing.Point(0, 341)
        Me.SupplierCancellationItem.Name = "LayoutControlItem9"
        Me.SupplierCancellationItem.Size = New System.Drawing.Size(389, 24)
        Me.SupplierCancellationItem.TextSize = New System.Drawing.Size(0, 0)
        Me.SupplierCancellationItem.TextVisible = False
        '
        'ClientCancellationItem
        '
        Me.ClientCancellationItem.Control = Me.ClientCancellationCheck
        Me.ClientCancellationItem.Location = New System.Drawing.Point(0, 317)
        Me.ClientCancellationItem.Name = "LayoutControlItem19"
        Me.ClientCancellationItem.Size = New System.Drawing.Size(389, 24)
        Me.ClientCancellationItem.TextSize = New System.Drawing.Size(0, 0)
        Me.ClientCancellationItem.TextVisible = False
        '
        'DataSourceItem
        '
        Me.DataSourceItem.Control = Me.DataSourceCombo
        Me.DataSourceItem.Location = New System.Drawing.Point(0, 365)
        Me.DataSourceItem.Name = "SimpleLabelItem2"
        Me.DataSourceItem.Size = New System.Drawing.Size(389, 24)
        Me.DataSourceItem.Text = "Manejo de cancelación:"
        Me.DataSourceItem.TextSize = New System.Drawing.Size(189, 13)
        '
        'SeparatorMain
        '
        Me.SeparatorMain.AllowHotTrack = False
        Me.SeparatorMain.Location = New System.Drawing.Point(0, 234)
        Me.SeparatorMain.Name = "SimpleSeparator3"
        Me.SeparatorMain.Size = New System.Drawing.Size(389, 11)
        Me.SeparatorMain.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 5, 5)
        '
        'RejectPreviousItem
        '
        Me.RejectPreviousItem.AppearanceItemCaption.Options.UseTextOptions = True
        Me.RejectPreviousItem.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.RejectPreviousItem.Control = Me.SpinRejectPrevious
        Me.RejectPreviousItem.Location = New System.Drawing.Point(0, 245)
        Me.RejectPreviousItem.Name = "LayoutControlItem2"
        Me.RejectPreviousItem.OptionsToolTip.ToolTip = "Programar la ejecución recurrente del perfil de recepción de autodescargas."
        Me.RejectPreviousItem.OptionsToolTip.ToolTipTitle = "Ejecución Recurrente"
        Me.RejectPreviousItem.Size = New System.Drawing.Size(246, 24)
        Me.RejectPreviousItem.Text = "Programar ejecución recurrente:"
        Me.RejectPreviousItem.TextSize = New System.Drawing.Size(189, 13)
        '
        'RejectAfterHoursItem
        '
        Me.RejectAfterHoursItem.AppearanceItemCaption.Options.UseTextOptions = True
        Me.RejectAfterHoursItem.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.RejectAfterHoursItem.Control = Me.SpinRejectAfterHours
        Me.RejectAfterHoursItem.Location = New System.Drawing.Point(0, 269)
        Me.RejectAfterHoursItem.Name = "LayoutControlItem3"
        Me.RejectAfterHoursItem.OptionsToolTip.IconToolTipTitle = "Establecer periodicidad"
        Me.RejectAfterHoursItem.OptionsToolTip.ToolTipTitle = "Periodicidad"
        Me.RejectAfterHoursItem.Size = New System.Drawing.Size(246, 24)
        Me.RejectAfterHoursItem.Text = "Periodicidad:"
        Me.RejectAfterHoursItem.TextSize = New System.Drawing.Size(189, 13)
        '
        'HoursLabelItem
        '
        Me.HoursLabelItem.Control = Me.HoursLabel
        Me.HoursLabelItem.Location = New System.Drawing.Point(317, 245)
        Me.HoursLabelItem.Name = "LayoutControlItem5"
        Me.HoursLabelItem.Size = New System.Drawing.Size(72, 24)
        Me.HoursLabelItem.TextSize = New System.Drawing.Size(0, 0)
        Me.HoursLabelItem.TextVisible = False
        '
        'MinutesLabelItem
        '
        Me.MinutesLabelItem.Control = Me.MinutesLabel
        Me.MinutesLabelItem.Location = New System.Drawing.Point(246, 269)
        Me.MinutesLabelItem.Name = "LayoutControlItem6"
        Me.MinutesLabelItem.Size = New System.Drawing.Size(143, 24)
        Me.MinutesLabelItem.TextSize = New System.Drawing.Size(0, 0)
        Me.MinutesLabelItem.TextVisible = False
        '
        'RemoveHourItem
        '
        Me.RemoveHourItem.Control = Me.RemoveHourButton
        Me.RemoveHourItem.Location = New System.Drawing.Point(0, 104)
        Me.RemoveHourItem.Name = "LayoutControlItem7"
        Me.RemoveHourItem.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 2, 2, 10)
        Me.RemoveHourItem.Size = New System.Drawing.Size(389, 34)
        Me.RemoveHourItem.TextSize = New System.Drawing.Size(0, 0)
        Me.RemoveHourItem.TextVisible = False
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
        Me.SettingsTabs.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.GeneralTab, Me.ProjectsTab})
        '
        'GeneralTab
        '
        Me.GeneralTab.Controls.Add(Me.MainLayout)
        Me.GeneralTab.Name = "XtraTabPage1"
        Me.GeneralTab.Size = New System.Drawing.Size(429, 409)
        Me.GeneralTab.Text = "Perfil de Recepción de Cancelaciones"
        '
        'ProjectsTab
        '
        Me.ProjectsTab.Appearance.PageClient.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.ProjectsTab.Appearance.PageClient.Options.UseBackColor = True
        Me.ProjectsTab.Controls.Add(Me.ProjectsSplitter)
        Me.ProjectsTab.Name = "XtraTabPage2"
        Me.ProjectsTab.Size = New System.Drawing.Size(778, 389)
        Me.ProjectsTab.Text = "Contraseñas del certificado"
        '
        'ProjectsSplitter
        '
        Me.ProjectsSplitter.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.ProjectsSplitter.Appearance.Options.UseBackColor = True
        Me.ProjectsSplitter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProjectsSplitter.Horizontal = False
        Me.ProjectsSplitter.Location = New System.Drawing.Point(0, 0)
        Me.ProjectsSplitter.Name = "SplitContainerControl1"
        Me.ProjectsSplitter.Panel1.Controls.Add(Me.ProjectsLayout)
        Me.ProjectsSplitter.Panel1.Text = "Panel1"
        Me.ProjectsSplitter.Panel2.Controls.Add(Me.ProjectInputLayout)
        Me.ProjectsSplitter.Panel2.Text = "Panel2"
        Me.ProjectsSplitter.Size = New System.Drawing.Size(778, 389)
        Me.ProjectsSplitter.SplitterPosition = 269
        Me.ProjectsSplitter.TabIndex = 0
        Me.ProjectsSplitter.Text = "SplitContainerControl1"
        '
        'ProjectsLayout
        '
        Me.ProjectsLayout.Controls.Add(Me.EmailSettingsButton)
        Me.ProjectsLayout.Controls.Add(Me.AdminEmailEdit)
        Me.ProjectsLayout.Controls.Add(Me.DeleteProjectButton)
        Me.ProjectsLayout.Controls.Add(Me.NewProjectButton)
        Me.ProjectsLayout.Controls.Add(Me.ProjectsGrid)
        Me.ProjectsLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProjectsLayout.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProjectsLayout.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.ProjectsLayout.Location = New System.Drawing.Point(0, 0)
        Me.ProjectsLayout.Name = "LayoutControl3"
        Me.ProjectsLayout.OptionsView.UseDefaultDragAndDropRendering = False
        Me.ProjectsLayout.Root = Me.ProjectsLayoutRoot
        Me.ProjectsLayout.Size = New System.Drawing.Size(778, 269)
        Me.ProjectsLayout.TabIndex = 0
        Me.ProjectsLayout.Text = "LayoutControl3"
        '
        'EmailSettingsButton
        '
        Me.EmailSettingsButton.Location = New System.Drawing.Point(525, 12)
        Me.EmailSettingsButton.Name = "SimpleButton5"
        Me.EmailSettingsButton.Size = New System.Drawing.Size(198, 22)
        Me.EmailSettingsButton.StyleController = Me.ProjectsLayout
        Me.EmailSettingsButton.TabIndex = 9
        Me.EmailSettingsButton.Text = "Contraseñas del certificado"
        '
        'AdminEmailEdit
        '
        Me.AdminEmailEdit.Location = New System.Drawing.Point(84, 12)
        Me.AdminEmailEdit.MenuManager = Me.RibbonControl
        Me.AdminEmailEdit.Name = "TextEdit6"
        Me.AdminEmailEdit.Size = New System.Drawing.Size(432, 20)
        Me.AdminEmailEdit.StyleController = Me.ProjectsLayout
        ToolTipTitleItem15.Text = "Certificado"
        ToolTipItem8.LeftIndent = 6
        ToolTipItem8.Text = "Agrega un Certificado de la Firma Electrónica del SAT con el cual será certificad" &
    "a su sistema. "
        ToolTipTitleItem16.LeftIndent = 6
        ToolTipTitleItem16.Text = "Para más información consulte la ayuda del sistema."
        SuperToolTip8.Items.Add(ToolTipTitleItem15)
        SuperToolTip8.Items.Add(ToolTipItem8)
        SuperToolTip8.Items.Add(ToolTipTitleItem16)
        Me.AdminEmailEdit.SuperTip = SuperToolTip8
        Me.AdminEmailEdit.TabIndex = 8
        '
        'DeleteProjectButton
        '
        Me.DeleteProjectButton.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DeleteProjectButton.Appearance.ForeColor = System.Drawing.Color.Maroon
        Me.DeleteProjectButton.Appearance.Options.UseFont = True
        Me.DeleteProjectButton.Appearance.Options.UseForeColor = True
        Me.DeleteProjectButton.ImageOptions.Image = UiResources.GetBitmapSix()
        Me.DeleteProjectButton.ImageOptions.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.TopCenter
        Me.DeleteProjectButton.Location = New System.Drawing.Point(687, 70)
        Me.DeleteProjectButton.Name = "SimpleButton1"
        Me.DeleteProjectButton.Size = New System.Drawing.Size(79, 28)
        Me.DeleteProjectButton.StyleController = Me.ProjectsLayout
        Me.DeleteProjectButton.TabIndex = 7
        '
        'NewProjectButton
        '
        Me.NewProjectButton.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NewProjectButton.Appearance.ForeColor = System.Drawing.Color.RoyalBlue
        Me.NewProjectButton.Appearance.Options.UseFont = True
        Me.NewProjectButton.Appearance.Options.UseForeColor = True
        Me.NewProjectButton.ImageOptions.Image = UiResources.GetBitmapFive()
        Me.NewProjectButton.ImageOptions.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.TopCenter
        Me.NewProjectButton.Location = New System.Drawing.Point(687, 38)
        Me.NewProjectButton.Name = "SimpleButton2"
        Me.NewProjectButton.Size = New System.Drawing.Size(79, 28)
        Me.NewProjectButton.StyleController = Me.ProjectsLayout
        Me.NewProjectButton.TabIndex = 6
        '
        'ProjectsGrid
        '
        Me.ProjectsGrid.Location = New System.Drawing.Point(12, 38)
        Me.ProjectsGrid.MainView = Me.ProjectsView
        Me.ProjectsGrid.Name = "GridControl3"
        Me.ProjectsGrid.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.LookupRepositoryEdit, Me.TextRepositoryEdit})
        Me.ProjectsGrid.Size = New System.Drawing.Size(671, 219)
        Me.ProjectsGrid.TabIndex = 5
        Me.ProjectsGrid.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.ProjectsView})
        '
        'ProjectsView
        '
        Me.ProjectsView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.LookupKeyColumn, Me.LookupValueColumn})
        Me.ProjectsView.GridControl = Me.ProjectsGrid
        Me.ProjectsView.Name = "GridView4"
        Me.ProjectsView.NewItemRowText = "Click aquí para una nueva fila"
        Me.ProjectsView.OptionsEditForm.EditFormColumnCount = 1
        Me.ProjectsView.OptionsNavigation.EnterMoveNextColumn = True
        Me.ProjectsView.OptionsView.ShowGroupPanel = False
        Me.ProjectsView.OptionsView.ShowViewCaption = True
        Me.ProjectsView.ViewCaption = "Certificados de la Empresa"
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
        'ProjectsLayoutRoot
        '
        Me.ProjectsLayoutRoot.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.ProjectsLayoutRoot.GroupBordersVisible = False
        Me.ProjectsLayoutRoot.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ProjectsGridItem, Me.NewProjectItem, Me.DeleteProjectItem, Me.AdminEmailItem, Me.EmailSettingsItem})
        Me.ProjectsLayoutRoot.Name = "LayoutControlGroup4"
        Me.ProjectsLayoutRoot.Size = New System.Drawing.Size(778, 269)
        Me.ProjectsLayoutRoot.TextVisible = False
        '
        'ProjectsGridItem
        '
        Me.ProjectsGridItem.Control = Me.ProjectsGrid
        Me.ProjectsGridItem.Location = New System.Drawing.Point(0, 26)
        Me.ProjectsGridItem.Name = "LayoutControlItem48"
        Me.ProjectsGridItem.Size = New System.Drawing.Size(675, 223)
        Me.ProjectsGridItem.TextSize = New System.Drawing.Size(0, 0)
        Me.ProjectsGridItem.TextVisible = False
        '
        'NewProjectItem
        '
        Me.NewProjectItem.Control = Me.NewProjectButton
        Me.NewProjectItem.Location = New System.Drawing.Point(675, 26)
        Me.NewProjectItem.Name = "LayoutControlItem49"
        Me.NewProjectItem.Size = New System.Drawing.Size(83, 32)
        Me.NewProjectItem.TextSize = New System.Drawing.Size(0, 0)
        Me.NewProjectItem.TextVisible = False
        '
        'DeleteProjectItem
        '
        Me.DeleteProjectItem.Control = Me.DeleteProjectButton
        Me.DeleteProjectItem.Location = New System.Drawing.Point(675, 58)
        Me.DeleteProjectItem.Name = "LayoutControlItem50"
        Me.DeleteProjectItem.Size = New System.Drawing.Size(83, 191)
        Me.DeleteProjectItem.TextSize = New System.Drawing.Size(0, 0)
        Me.DeleteProjectItem.TextVisible = False
        '
        'AdminEmailItem
        '
        Me.AdminEmailItem.AppearanceItemCaption.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.AdminEmailItem.AppearanceItemCaption.Options.UseForeColor = True
        Me.AdminEmailItem.Control = Me.AdminEmailEdit
        Me.AdminEmailItem.Location = New System.Drawing.Point(0, 0)
        Me.AdminEmailItem.Name = "LayoutControlItem51"
        Me.AdminEmailItem.Size = New System.Drawing.Size(513, 26)
        Me.AdminEmailItem.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 5, 0, 0)
        Me.AdminEmailItem.Text = "Certificado:"
        Me.AdminEmailItem.TextSize = New System.Drawing.Size(69, 13)
        '
        'EmailSettingsItem
        '
        Me.EmailSettingsItem.Control = Me.EmailSettingsButton
        Me.EmailSettingsItem.Location = New System.Drawing.Point(513, 0)
        Me.EmailSettingsItem.Name = "LayoutControlItem52"
        Me.EmailSettingsItem.Size = New System.Drawing.Size(245, 26)
        Me.EmailSettingsItem.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 43, 0, 0)
        Me.EmailSettingsItem.TextSize = New System.Drawing.Size(0, 0)
        Me.EmailSettingsItem.TextVisible = False
        '
        'ProjectInputLayout
        '
        Me.ProjectInputLayout.Controls.Add(Me.CancelProjectButton)
        Me.ProjectInputLayout.Controls.Add(Me.AddProjectButton)
        Me.ProjectInputLayout.Controls.Add(Me.ProjectIdLookUp)
        Me.ProjectInputLayout.Controls.Add(Me.RfcTextEdit)
        Me.ProjectInputLayout.Controls.Add(Me.ProjectTitleLabel)
        Me.ProjectInputLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProjectInputLayout.Location = New System.Drawing.Point(0, 0)
        Me.ProjectInputLayout.Name = "LayoutControl1"
        Me.ProjectInputLayout.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(837, 284, 650, 400))
        Me.ProjectInputLayout.OptionsView.UseDefaultDragAndDropRendering = False
        Me.ProjectInputLayout.Root = Me.ProjectInputRoot
        Me.ProjectInputLayout.Size = New System.Drawing.Size(778, 110)
        Me.ProjectInputLayout.TabIndex = 0
        Me.ProjectInputLayout.Text = "LayoutControl1"
        '
        'CancelProjectButton
        '
        Me.CancelProjectButton.ImageOptions.Image = UiResources.GetBitmapTen()
        Me.CancelProjectButton.Location = New System.Drawing.Point(433, 88)
        Me.CancelProjectButton.Name = "SimpleButton4"
        Me.CancelProjectButton.Size = New System.Drawing.Size(333, 22)
        Me.CancelProjectButton.StyleController = Me.ProjectInputLayout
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
        Me.CancelProjectButton.SuperTip = SuperToolTip9
        Me.CancelProjectButton.TabIndex = 8
        Me.CancelProjectButton.Text = "Abrir"
        '
        'AddProjectButton
        '
        Me.AddProjectButton.ImageOptions.Image = UiResources.GetBitmapEight()
        Me.AddProjectButton.Location = New System.Drawing.Point(143, 88)
        Me.AddProjectButton.Name = "SimpleButton3"
        Me.AddProjectButton.Size = New System.Drawing.Size(286, 22)
        Me.AddProjectButton.StyleController = Me.ProjectInputLayout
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
        Me.AddProjectButton.SuperTip = SuperToolTip10
        Me.AddProjectButton.TabIndex = 7
        Me.AddProjectButton.Text = "Browser"
        '
        'ProjectIdLookUp
        '
        Me.ProjectIdLookUp.Location = New System.Drawing.Point(79, 64)
        Me.ProjectIdLookUp.MenuManager = Me.RibbonControl
        Me.ProjectIdLookUp.Name = "LookUpEdit1"
        Me.ProjectIdLookUp.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ProjectIdLookUp.Size = New System.Drawing.Size(687, 20)
        Me.ProjectIdLookUp.StyleController = Me.ProjectInputLayout
        ToolTipTitleItem21.Text = "Archivo PFX"
        ToolTipItem11.LeftIndent = 6
        ToolTipItem11.Text = resources.GetString("ToolTipItem2.Text")
        ToolTipTitleItem22.LeftIndent = 6
        ToolTipTitleItem22.Text = "Para más información consulte la ayuda del sistema."
        SuperToolTip11.Items.Add(ToolTipTitleItem21)
        SuperToolTip11.Items.Add(ToolTipItem11)
        SuperToolTip11.Items.Add(ToolTipSeparatorItem4)
        SuperToolTip11.Items.Add(ToolTipTitleItem22)
        Me.ProjectIdLookUp.SuperTip = SuperToolTip11
        Me.ProjectIdLookUp.TabIndex = 6
        '
        'RfcTextEdit
        '
        Me.RfcTextEdit.Location = New System.Drawing.Point(79, 40)
        Me.RfcTextEdit.MenuManager = Me.RibbonControl
        Me.RfcTextEdit.Name = "TextEdit2"
        Me.RfcTextEdit.Size = New System.Drawing.Size(687, 20)
        Me.RfcTextEdit.StyleController = Me.ProjectInputLayout
        ToolTipTitleItem23.Text = "Nombre del Certificado"
        ToolTipItem12.LeftIndent = 6
        ToolTipItem12.Text = resources.GetString("ToolTipItem1.Text")
        ToolTipTitleItem24.LeftIndent = 6
        ToolTipTitleItem24.Text = "Para más información consulte la ayuda del sistema."
        SuperToolTip12.Items.Add(ToolTipTitleItem23)
        SuperToolTip12.Items.Add(ToolTipItem12)
        SuperToolTip12.Items.Add(ToolTipSeparatorItem5)
        SuperToolTip12.Items.Add(ToolTipTitleItem24)
        Me.RfcTextEdit.SuperTip = SuperToolTip12
        Me.RfcTextEdit.TabIndex = 5
        '
        'ProjectTitleLabel
        '
        Me.ProjectTitleLabel.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProjectTitleLabel.Appearance.Options.UseFont = True
        Me.ProjectTitleLabel.Location = New System.Drawing.Point(12, 12)
        Me.ProjectTitleLabel.Name = "LabelControl1"
        Me.ProjectTitleLabel.Size = New System.Drawing.Size(107, 14)
        Me.ProjectTitleLabel.StyleController = Me.ProjectInputLayout
        Me.ProjectTitleLabel.TabIndex = 4
        Me.ProjectTitleLabel.Text = "Firma Electrónica"
        '
        'ProjectInputRoot
        '
        Me.ProjectInputRoot.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.ProjectInputRoot.GroupBordersVisible = False
        Me.ProjectInputRoot.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ProjectTitleItem, Me.FooterSpacer, Me.RfcItem, Me.ProjectIdItem, Me.AddProjectItem, Me.CancelProjectItem, Me.ActionSpacer, Me.ButtonSpacer})
        Me.ProjectInputRoot.Name = "LayoutControlGroup3"
        Me.ProjectInputRoot.Size = New System.Drawing.Size(778, 132)
        Me.ProjectInputRoot.TextVisible = False
        '
        'ProjectTitleItem
        '
        Me.ProjectTitleItem.Control = Me.ProjectTitleLabel
        Me.ProjectTitleItem.Location = New System.Drawing.Point(0, 0)
        Me.ProjectTitleItem.Name = "LayoutControlItem29"
        Me.ProjectTitleItem.Size = New System.Drawing.Size(758, 18)
        Me.ProjectTitleItem.TextSize = New System.Drawing.Size(0, 0)
        Me.ProjectTitleItem.TextVisible = False
        '
        'FooterSpacer
        '
        Me.FooterSpacer.AllowHotTrack = False
        Me.FooterSpacer.Location = New System.Drawing.Point(0, 102)
        Me.FooterSpacer.Name = "EmptySpaceItem1"
        Me.FooterSpacer.Size = New System.Drawing.Size(758, 10)
        Me.FooterSpacer.TextSize = New System.Drawing.Size(0, 0)
        '
        'RfcItem
        '
        Me.RfcItem.Control = Me.RfcTextEdit
        Me.RfcItem.Location = New System.Drawing.Point(0, 28)
        Me.RfcItem.Name = "LayoutControlItem17"
        Me.RfcItem.Size = New System.Drawing.Size(758, 24)
        Me.RfcItem.Text = "Nombre del Certificado"
        Me.RfcItem.TextSize = New System.Drawing.Size(64, 13)
        '
        'ProjectIdItem
        '
        Me.ProjectIdItem.Control = Me.ProjectIdLookUp
        Me.ProjectIdItem.Location = New System.Drawing.Point(0, 52)
        Me.ProjectIdItem.Name = "LayoutControlItem20"
        Me.ProjectIdItem.Size = New System.Drawing.Size(758, 24)
        Me.ProjectIdItem.Text = "Archivo PFX"
        Me.ProjectIdItem.TextSize = New System.Drawing.Size(64, 13)
        '
        'AddProjectItem
        '
        Me.AddProjectItem.Control = Me.AddProjectButton
        Me.AddProjectItem.Location = New System.Drawing.Point(131, 76)
        Me.AddProjectItem.Name = "LayoutControlItem21"
        Me.AddProjectItem.Size = New System.Drawing.Size(290, 26)
        Me.AddProjectItem.TextSize = New System.Drawing.Size(0, 0)
        Me.AddProjectItem.TextVisible = False
        '
        'CancelProjectItem
        '
        Me.CancelProjectItem.Control = Me.CancelProjectButton
        Me.CancelProjectItem.Location = New System.Drawing.Point(421, 76)
        Me.CancelProjectItem.Name = "LayoutControlItem22"
        Me.CancelProjectItem.Size = New System.Drawing.Size(337, 26)
        Me.CancelProjectItem.TextSize = New System.Drawing.Size(0, 0)
        Me.CancelProjectItem.TextVisible = False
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
        CType(Me.DataSourceCombo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientCancellationCheck.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SupplierCancellationCheck.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AfterHourSpin.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimeAttempSpin.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HourTimeEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DailyHoursGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DailyHoursView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AutomaticEnabledCheck.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimeIntervalSpin.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AttemptsSpin.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MainLayoutGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AutomaticEnabledItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AddHourItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DailyHoursItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HourItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AttemptsItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimeAttempItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimeIntervalItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AfterHourItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CaptionLabelItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SupplierCancellationItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientCancellationItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataSourceItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SeparatorMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RejectPreviousItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RejectAfterHoursItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HoursLabelItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MinutesLabelItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemoveHourItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SettingsTabs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SettingsTabs.ResumeLayout(False)
        Me.GeneralTab.ResumeLayout(False)
        Me.ProjectsTab.ResumeLayout(False)
        CType(Me.ProjectsSplitter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ProjectsSplitter.ResumeLayout(False)
        CType(Me.ProjectsLayout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ProjectsLayout.ResumeLayout(False)
        CType(Me.AdminEmailEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectsView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookupRepositoryEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextRepositoryEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectsLayoutRoot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectsGridItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NewProjectItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DeleteProjectItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AdminEmailItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmailSettingsItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectInputLayout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ProjectInputLayout.ResumeLayout(False)
        CType(Me.ProjectIdLookUp.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RfcTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectInputRoot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectTitleItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FooterSpacer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RfcItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectIdItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AddProjectItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CancelProjectItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ActionSpacer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ButtonSpacer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IconImages, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboRejectType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboRejectTypeItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
