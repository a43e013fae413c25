<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CancelationConfigForm2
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CancelationConfigForm2))
        Me.HourColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.HourRepositoryTimeEdit = New DevExpress.XtraEditors.Repository.RepositoryItemTimeEdit()
        Me.MainPage = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.MainPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.SaveButton = New DevExpress.XtraBars.BarButtonItem()
        Me.GeneralLayout = New DevExpress.XtraLayout.LayoutControl()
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
        Me.GeneralLayoutRoot = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.AutomaticEnabledItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.AddHourItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.DailyHoursItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.HourItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.RemoveHourItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.AttemptsItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.TimeAttempItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.TimeIntervalItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SeparatorSpaceItem = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.AfterHourItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.AfterHourLabel = New DevExpress.XtraLayout.SimpleLabelItem()
        Me.SupplierCancellationItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ClientCancellationItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.DataSourceItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.MainTabs = New DevExpress.XtraTab.XtraTabControl()
        Me.GeneralTabPage = New DevExpress.XtraTab.XtraTabPage()
        Me.ProjectsTabPage = New DevExpress.XtraTab.XtraTabPage()
        Me.ProjectsSplitter = New DevExpress.XtraEditors.SplitContainerControl()
        Me.ProjectsLayout = New DevExpress.XtraLayout.LayoutControl()
        Me.EmailSettingsButton = New DevExpress.XtraEditors.SimpleButton()
        Me.AdminEmailEdit = New DevExpress.XtraEditors.TextEdit()
        Me.DeleteProjectButton = New DevExpress.XtraEditors.SimpleButton()
        Me.NewProjectButton = New DevExpress.XtraEditors.SimpleButton()
        Me.ProjectsGrid = New DevExpress.XtraGrid.GridControl()
        Me.ProjectsView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.RfcColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ProjectIdColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ProjectRepositoryLookUpEdit = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.ProjectRepositoryTextEdit = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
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
        Me.ProjectTopSpace = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.RfcItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ProjectIdItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.AddProjectItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.CancelProjectItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ProjectLeftSpace = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.ProjectBottomSpace = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.IconImages = New DevExpress.Utils.ImageCollection(Me.components)
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClientPanel.SuspendLayout()
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HourRepositoryTimeEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GeneralLayout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GeneralLayout.SuspendLayout()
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
        CType(Me.GeneralLayoutRoot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AutomaticEnabledItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AddHourItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DailyHoursItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HourItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemoveHourItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AttemptsItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimeAttempItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimeIntervalItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SeparatorSpaceItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AfterHourItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AfterHourLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SupplierCancellationItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientCancellationItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataSourceItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MainTabs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainTabs.SuspendLayout()
        Me.GeneralTabPage.SuspendLayout()
        Me.ProjectsTabPage.SuspendLayout()
        CType(Me.ProjectsSplitter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ProjectsSplitter.SuspendLayout()
        CType(Me.ProjectsLayout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ProjectsLayout.SuspendLayout()
        CType(Me.AdminEmailEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectsView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectRepositoryLookUpEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectRepositoryTextEdit, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.ProjectTopSpace, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RfcItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectIdItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AddProjectItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CancelProjectItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectLeftSpace, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectBottomSpace, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IconImages, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.ExpandCollapseItem.Id = 0
        Me.RibbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.SaveButton})
        Me.RibbonControl.LargeImages = Me.IconImages
        Me.RibbonControl.MaxItemId = 10
        Me.RibbonControl.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.MainPage})
        Me.RibbonControl.Size = New System.Drawing.Size(431, 130)
        Me.RibbonControl.Toolbar.ShowCustomizeItem = False
        '
        'ClientPanel
        '
        Me.ClientPanel.Controls.Add(Me.MainTabs)
        Me.ClientPanel.Location = New System.Drawing.Point(0, 130)
        Me.ClientPanel.Size = New System.Drawing.Size(431, 438)
        '
        'GeneralSmallImageCollection
        '
        Me.GeneralSmallImageCollection.ImageStream = CType(resources.GetObject("GeneralSmallImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        '
        'HourColumn
        '
        Me.HourColumn.Caption = "Hora de ejecución"
        Me.HourColumn.ColumnEdit = Me.HourRepositoryTimeEdit
        Me.HourColumn.FieldName = "Hour"
        Me.HourColumn.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.HourColumn.Name = "HourColumn"
        Me.HourColumn.OptionsFilter.AllowAutoFilter = False
        Me.HourColumn.OptionsFilter.AllowFilter = False
        Me.HourColumn.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.HourColumn.Visible = True
        Me.HourColumn.VisibleIndex = 1
        Me.HourColumn.Width = 282
        '
        'HourRepositoryTimeEdit
        '
        Me.HourRepositoryTimeEdit.AppearanceFocused.ForeColor = System.Drawing.Color.Black
        Me.HourRepositoryTimeEdit.AppearanceFocused.Options.UseForeColor = True
        Me.HourRepositoryTimeEdit.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.HourRepositoryTimeEdit.DisplayFormat.FormatString = "HH:mm"
        Me.HourRepositoryTimeEdit.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.HourRepositoryTimeEdit.Mask.EditMask = "HH:mm"
        Me.HourRepositoryTimeEdit.Name = "HourRepositoryTimeEdit"
        '
        'MainPage
        '
        Me.MainPage.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.MainPageGroup})
        Me.MainPage.Name = "MainPage"
        Me.MainPage.Text = "Opciones"
        '
        'MainPageGroup
        '
        Me.MainPageGroup.ItemLinks.Add(Me.SaveButton)
        Me.MainPageGroup.Name = "MainPageGroup"
        Me.MainPageGroup.Text = "Opciones generales"
        '
        'SaveButton
        '
        Me.SaveButton.Caption = "Guardar"
        Me.SaveButton.Id = 9
        Me.SaveButton.ImageOptions.LargeImageIndex = 0
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'GeneralLayout
        '
        Me.GeneralLayout.Controls.Add(Me.DataSourceCombo)
        Me.GeneralLayout.Controls.Add(Me.ClientCancellationCheck)
        Me.GeneralLayout.Controls.Add(Me.SupplierCancellationCheck)
        Me.GeneralLayout.Controls.Add(Me.AfterHourSpin)
        Me.GeneralLayout.Controls.Add(Me.TimeAttempSpin)
        Me.GeneralLayout.Controls.Add(Me.RemoveHourButton)
        Me.GeneralLayout.Controls.Add(Me.HourTimeEdit)
        Me.GeneralLayout.Controls.Add(Me.DailyHoursGrid)
        Me.GeneralLayout.Controls.Add(Me.AddHourButton)
        Me.GeneralLayout.Controls.Add(Me.AutomaticEnabledCheck)
        Me.GeneralLayout.Controls.Add(Me.TimeIntervalSpin)
        Me.GeneralLayout.Controls.Add(Me.AttemptsSpin)
        Me.GeneralLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GeneralLayout.Location = New System.Drawing.Point(0, 0)
        Me.GeneralLayout.Name = "GeneralLayout"
        Me.GeneralLayout.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(1008, 160, 650, 400))
        Me.GeneralLayout.OptionsView.UseDefaultDragAndDropRendering = False
        Me.GeneralLayout.Root = Me.GeneralLayoutRoot
        Me.GeneralLayout.Size = New System.Drawing.Size(425, 410)
        Me.GeneralLayout.TabIndex = 0
        Me.GeneralLayout.Text = "GeneralLayout"
        '
        'DataSourceCombo
        '
        Me.DataSourceCombo.Location = New System.Drawing.Point(208, 368)
        Me.DataSourceCombo.MenuManager = Me.RibbonControl
        Me.DataSourceCombo.Name = "DataSourceCombo"
        Me.DataSourceCombo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DataSourceCombo.Properties.Items.AddRange(New Object() {"Desarrollo", "Pruebas", "Producción"})
        Me.DataSourceCombo.Size = New System.Drawing.Size(201, 20)
        Me.DataSourceCombo.StyleController = Me.GeneralLayout
        Me.DataSourceCombo.TabIndex = 21
        Me.DataSourceCombo.ToolTip = "Ambiente de trabajo al momento de enviar los correos electrónicos"
        '
        'ClientCancellationCheck
        '
        Me.ClientCancellationCheck.Location = New System.Drawing.Point(16, 322)
        Me.ClientCancellationCheck.MenuManager = Me.RibbonControl
        Me.ClientCancellationCheck.Name = "ClientCancellationCheck"
        Me.ClientCancellationCheck.Properties.Caption = "Verificar cancelaciones de clientes"
        Me.ClientCancellationCheck.Size = New System.Drawing.Size(393, 19)
        Me.ClientCancellationCheck.StyleController = Me.GeneralLayout
        ToolTipTitleItem1.Text = "Verificar cancelaciones de clientes"
        ToolTipItem1.LeftIndent = 6
        ToolTipItem1.Text = "Buscará todos los documentos que pudieron haber sido cancelados por los clientes " &
    "desde pto de venta"
        ToolTipTitleItem2.LeftIndent = 6
        ToolTipTitleItem2.Text = "Ejemplo"
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        SuperToolTip1.Items.Add(ToolTipItem1)
        SuperToolTip1.Items.Add(ToolTipSeparatorItem1)
        SuperToolTip1.Items.Add(ToolTipTitleItem2)
        Me.ClientCancellationCheck.SuperTip = SuperToolTip1
        Me.ClientCancellationCheck.TabIndex = 20
        '
        'SupplierCancellationCheck
        '
        Me.SupplierCancellationCheck.Location = New System.Drawing.Point(16, 345)
        Me.SupplierCancellationCheck.MenuManager = Me.RibbonControl
        Me.SupplierCancellationCheck.Name = "SupplierCancellationCheck"
        Me.SupplierCancellationCheck.Properties.Caption = "Verificar cancelaciones de proveedores"
        Me.SupplierCancellationCheck.Size = New System.Drawing.Size(393, 19)
        Me.SupplierCancellationCheck.StyleController = Me.GeneralLayout
        ToolTipTitleItem3.Text = "Verificar cancelaciones de proveedores"
        ToolTipItem2.LeftIndent = 6
        ToolTipItem2.Text = "Buscará todos los documentos que pudieron haber sido cancelados por los proveedor" &
    "es desde XCS"
        ToolTipTitleItem4.LeftIndent = 6
        ToolTipTitleItem4.Text = "Ejemplo"
        SuperToolTip2.Items.Add(ToolTipTitleItem3)
        SuperToolTip2.Items.Add(ToolTipItem2)
        SuperToolTip2.Items.Add(ToolTipTitleItem4)
        Me.SupplierCancellationCheck.SuperTip = SuperToolTip2
        Me.SupplierCancellationCheck.TabIndex = 19
        '
        'AfterHourSpin
        '
        Me.AfterHourSpin.EditValue = New Decimal(New Integer() {24, 0, 0, 0})
        Me.AfterHourSpin.Location = New System.Drawing.Point(208, 203)
        Me.AfterHourSpin.MenuManager = Me.RibbonControl
        Me.AfterHourSpin.Name = "AfterHourSpin"
        Me.AfterHourSpin.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.AfterHourSpin.Properties.IsFloatValue = False
        Me.AfterHourSpin.Properties.Mask.EditMask = "[0-9]+"
        Me.AfterHourSpin.Properties.MaxValue = New Decimal(New Integer() {168, 0, 0, 0})
        Me.AfterHourSpin.Size = New System.Drawing.Size(58, 20)
        Me.AfterHourSpin.StyleController = Me.GeneralLayout
        ToolTipTitleItem5.Text = "Tiempo después de la hora"
        ToolTipItem3.LeftIndent = 6
        ToolTipItem3.Text = resources.GetString("toolTipItem3.Text")
        ToolTipTitleItem6.LeftIndent = 6
        ToolTipTitleItem6.Text = "Ejemplo"
        SuperToolTip3.Items.Add(ToolTipTitleItem5)
        SuperToolTip3.Items.Add(ToolTipItem3)
        SuperToolTip3.Items.Add(ToolTipTitleItem6)
        Me.AfterHourSpin.SuperTip = SuperToolTip3
        Me.AfterHourSpin.TabIndex = 18
        '
        'TimeAttempSpin
        '
        Me.TimeAttempSpin.EditValue = New Decimal(New Integer() {15, 0, 0, 0})
        Me.TimeAttempSpin.Location = New System.Drawing.Point(208, 251)
        Me.TimeAttempSpin.MenuManager = Me.RibbonControl
        Me.TimeAttempSpin.Name = "TimeAttempSpin"
        Me.TimeAttempSpin.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TimeAttempSpin.Properties.IsFloatValue = False
        Me.TimeAttempSpin.Properties.Mask.EditMask = "[0-9]+"
        Me.TimeAttempSpin.Properties.MaxValue = New Decimal(New Integer() {60, 0, 0, 0})
        Me.TimeAttempSpin.Size = New System.Drawing.Size(201, 20)
        Me.TimeAttempSpin.StyleController = Me.GeneralLayout
        ToolTipTitleItem7.Text = "Tiempo de Reintento"
        ToolTipItem4.LeftIndent = 6
        ToolTipItem4.Text = "Tiempo entre los intentos de envío"
        ToolTipTitleItem8.LeftIndent = 6
        ToolTipTitleItem8.Text = "Ejemplo"
        SuperToolTip4.Items.Add(ToolTipTitleItem7)
        SuperToolTip4.Items.Add(ToolTipItem4)
        SuperToolTip4.Items.Add(ToolTipTitleItem8)
        Me.TimeAttempSpin.SuperTip = SuperToolTip4
        Me.TimeAttempSpin.TabIndex = 17
        '
        'RemoveHourButton
        '
        Me.RemoveHourButton.Location = New System.Drawing.Point(284, 22)
        Me.RemoveHourButton.Name = "RemoveHourButton"
        Me.RemoveHourButton.Size = New System.Drawing.Size(125, 22)
        Me.RemoveHourButton.StyleController = Me.GeneralLayout
        Me.RemoveHourButton.TabIndex = 16
        Me.RemoveHourButton.Text = "Eliminar hora"
        '
        'HourTimeEdit
        '
        Me.HourTimeEdit.EditValue = New Date(2018, 8, 31, 0, 0, 0, 0)
        Me.HourTimeEdit.Location = New System.Drawing.Point(78, 22)
        Me.HourTimeEdit.MenuManager = Me.RibbonControl
        Me.HourTimeEdit.Name = "HourTimeEdit"
        Me.HourTimeEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.HourTimeEdit.Properties.Mask.EditMask = "HH:mm"
        Me.HourTimeEdit.Size = New System.Drawing.Size(85, 20)
        Me.HourTimeEdit.StyleController = Me.GeneralLayout
        Me.HourTimeEdit.TabIndex = 11
        '
        'DailyHoursGrid
        '
        Me.DailyHoursGrid.Location = New System.Drawing.Point(16, 48)
        Me.DailyHoursGrid.MainView = Me.DailyHoursView
        Me.DailyHoursGrid.MenuManager = Me.RibbonControl
        Me.DailyHoursGrid.Name = "DailyHoursGrid"
        Me.DailyHoursGrid.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.HourRepositoryTimeEdit})
        Me.DailyHoursGrid.Size = New System.Drawing.Size(393, 141)
        Me.DailyHoursGrid.TabIndex = 10
        Me.DailyHoursGrid.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.DailyHoursView})
        '
        'DailyHoursView
        '
        Me.DailyHoursView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.HourColumn})
        Me.DailyHoursView.GridControl = Me.DailyHoursGrid
        Me.DailyHoursView.Name = "DailyHoursView"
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
        Me.AddHourButton.Location = New System.Drawing.Point(167, 22)
        Me.AddHourButton.Name = "AddHourButton"
        Me.AddHourButton.Size = New System.Drawing.Size(113, 22)
        Me.AddHourButton.StyleController = Me.GeneralLayout
        Me.AddHourButton.TabIndex = 9
        Me.AddHourButton.Text = "Agregar hora"
        '
        'AutomaticEnabledCheck
        '
        Me.AutomaticEnabledCheck.Location = New System.Drawing.Point(16, 299)
        Me.AutomaticEnabledCheck.MenuManager = Me.RibbonControl
        Me.AutomaticEnabledCheck.Name = "AutomaticEnabledCheck"
        Me.AutomaticEnabledCheck.Properties.Caption = "Activo"
        Me.AutomaticEnabledCheck.Size = New System.Drawing.Size(393, 19)
        Me.AutomaticEnabledCheck.StyleController = Me.GeneralLayout
        ToolTipTitleItem9.Text = "Activo"
        ToolTipItem5.LeftIndent = 6
        ToolTipItem5.Text = "Activo el proceso automático del desarrollador"
        ToolTipTitleItem10.LeftIndent = 6
        ToolTipTitleItem10.Text = "Ejemplo"
        SuperToolTip5.Items.Add(ToolTipTitleItem9)
        SuperToolTip5.Items.Add(ToolTipItem5)
        SuperToolTip5.Items.Add(ToolTipTitleItem10)
        Me.AutomaticEnabledCheck.SuperTip = SuperToolTip5
        Me.AutomaticEnabledCheck.TabIndex = 7
        '
        'TimeIntervalSpin
        '
        Me.TimeIntervalSpin.EditValue = New Decimal(New Integer() {5, 0, 0, 0})
        Me.TimeIntervalSpin.Location = New System.Drawing.Point(208, 275)
        Me.TimeIntervalSpin.MenuManager = Me.RibbonControl
        Me.TimeIntervalSpin.Name = "TimeIntervalSpin"
        Me.TimeIntervalSpin.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TimeIntervalSpin.Properties.IsFloatValue = False
        Me.TimeIntervalSpin.Properties.Mask.EditMask = "[0-9]+"
        Me.TimeIntervalSpin.Properties.MaxValue = New Decimal(New Integer() {60, 0, 0, 0})
        Me.TimeIntervalSpin.Properties.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.TimeIntervalSpin.Size = New System.Drawing.Size(201, 20)
        Me.TimeIntervalSpin.StyleController = Me.GeneralLayout
        ToolTipTitleItem11.Text = "Intervalo de espera"
        ToolTipItem6.LeftIndent = 6
        ToolTipItem6.Text = "Tiempo de espera para consular mensajes en el correo electrónico"
        ToolTipTitleItem12.LeftIndent = 6
        ToolTipTitleItem12.Text = "Ejemplo"
        SuperToolTip6.Items.Add(ToolTipTitleItem11)
        SuperToolTip6.Items.Add(ToolTipItem6)
        SuperToolTip6.Items.Add(ToolTipTitleItem12)
        Me.TimeIntervalSpin.SuperTip = SuperToolTip6
        Me.TimeIntervalSpin.TabIndex = 6
        '
        'AttemptsSpin
        '
        Me.AttemptsSpin.EditValue = New Decimal(New Integer() {3, 0, 0, 0})
        Me.AttemptsSpin.Location = New System.Drawing.Point(208, 227)
        Me.AttemptsSpin.MenuManager = Me.RibbonControl
        Me.AttemptsSpin.Name = "AttemptsSpin"
        Me.AttemptsSpin.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.AttemptsSpin.Properties.IsFloatValue = False
        Me.AttemptsSpin.Properties.Mask.EditMask = "[0-9]+"
        Me.AttemptsSpin.Properties.MaxValue = New Decimal(New Integer() {10, 0, 0, 0})
        Me.AttemptsSpin.Size = New System.Drawing.Size(201, 20)
        Me.AttemptsSpin.StyleController = Me.GeneralLayout
        ToolTipTitleItem13.Text = "Número de reintentos"
        ToolTipItem7.LeftIndent = 6
        ToolTipItem7.Text = "Número de veces que el servicio se intentará conectar con los correos electróncio" &
    "s"
        ToolTipTitleItem14.LeftIndent = 6
        ToolTipTitleItem14.Text = "Ejemplo"
        SuperToolTip7.Items.Add(ToolTipTitleItem13)
        SuperToolTip7.Items.Add(ToolTipItem7)
        SuperToolTip7.Items.Add(ToolTipTitleItem14)
        Me.AttemptsSpin.SuperTip = SuperToolTip7
        Me.AttemptsSpin.TabIndex = 5
        '
        'GeneralLayoutRoot
        '
        Me.GeneralLayoutRoot.AppearanceGroup.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.GeneralLayoutRoot.AppearanceGroup.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.GeneralLayoutRoot.AppearanceGroup.BorderColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.GeneralLayoutRoot.AppearanceGroup.Options.UseBackColor = True
        Me.GeneralLayoutRoot.AppearanceGroup.Options.UseBorderColor = True
        Me.GeneralLayoutRoot.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.GeneralLayoutRoot.GroupBordersVisible = False
        Me.GeneralLayoutRoot.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.AutomaticEnabledItem, Me.AddHourItem, Me.DailyHoursItem, Me.HourItem, Me.AttemptsItem, Me.TimeAttempItem, Me.TimeIntervalItem, Me.SeparatorSpaceItem, Me.AfterHourItem, Me.AfterHourLabel, Me.SupplierCancellationItem, Me.ClientCancellationItem, Me.DataSourceItem, Me.RemoveHourItem})
        Me.GeneralLayoutRoot.Name = "Root"
        Me.GeneralLayoutRoot.Padding = New DevExpress.XtraLayout.Utils.Padding(14, 14, 20, 20)
        Me.GeneralLayoutRoot.Size = New System.Drawing.Size(425, 410)
        Me.GeneralLayoutRoot.TextVisible = False
        '
        'AutomaticEnabledItem
        '
        Me.AutomaticEnabledItem.Control = Me.AutomaticEnabledCheck
        Me.AutomaticEnabledItem.Location = New System.Drawing.Point(0, 277)
        Me.AutomaticEnabledItem.Name = "AutomaticEnabledItem"
        Me.AutomaticEnabledItem.Size = New System.Drawing.Size(397, 23)
        Me.AutomaticEnabledItem.TextSize = New System.Drawing.Size(0, 0)
        Me.AutomaticEnabledItem.TextVisible = False
        '
        'AddHourItem
        '
        Me.AddHourItem.Control = Me.AddHourButton
        Me.AddHourItem.Location = New System.Drawing.Point(151, 0)
        Me.AddHourItem.Name = "AddHourItem"
        Me.AddHourItem.Size = New System.Drawing.Size(117, 26)
        Me.AddHourItem.TextSize = New System.Drawing.Size(0, 0)
        Me.AddHourItem.TextVisible = False
        '
        'DailyHoursItem
        '
        Me.DailyHoursItem.Control = Me.DailyHoursGrid
        Me.DailyHoursItem.Location = New System.Drawing.Point(0, 26)
        Me.DailyHoursItem.Name = "DailyHoursItem"
        Me.DailyHoursItem.Size = New System.Drawing.Size(397, 145)
        Me.DailyHoursItem.TextSize = New System.Drawing.Size(0, 0)
        Me.DailyHoursItem.TextVisible = False
        '
        'HourItem
        '
        Me.HourItem.AppearanceItemCaption.Options.UseTextOptions = True
        Me.HourItem.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.HourItem.Control = Me.HourTimeEdit
        Me.HourItem.Location = New System.Drawing.Point(0, 0)
        Me.HourItem.Name = "HourItem"
        Me.HourItem.Size = New System.Drawing.Size(151, 26)
        Me.HourItem.Text = "Hora * :"
        Me.HourItem.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.HourItem.TextSize = New System.Drawing.Size(57, 13)
        Me.HourItem.TextToControlDistance = 5
        '
        'RemoveHourItem
        '
        Me.RemoveHourItem.Control = Me.RemoveHourButton
        Me.RemoveHourItem.Location = New System.Drawing.Point(268, 0)
        Me.RemoveHourItem.Name = "RemoveHourItem"
        Me.RemoveHourItem.Size = New System.Drawing.Size(129, 26)
        Me.RemoveHourItem.TextSize = New System.Drawing.Size(0, 0)
        Me.RemoveHourItem.TextVisible = False
        '
        'AttemptsItem
        '
        Me.AttemptsItem.AppearanceItemCaption.Options.UseTextOptions = True
        Me.AttemptsItem.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.AttemptsItem.Control = Me.AttemptsSpin
        Me.AttemptsItem.Location = New System.Drawing.Point(0, 205)
        Me.AttemptsItem.Name = "AttemptsItem"
        Me.AttemptsItem.Size = New System.Drawing.Size(397, 24)
        Me.AttemptsItem.Text = "Número de reintentos * : "
        Me.AttemptsItem.TextSize = New System.Drawing.Size(189, 13)
        '
        'TimeAttempItem
        '
        Me.TimeAttempItem.AppearanceItemCaption.Options.UseTextOptions = True
        Me.TimeAttempItem.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.TimeAttempItem.Control = Me.TimeAttempSpin
        Me.TimeAttempItem.Location = New System.Drawing.Point(0, 229)
        Me.TimeAttempItem.Name = "TimeAttempItem"
        Me.TimeAttempItem.Size = New System.Drawing.Size(397, 24)
        Me.TimeAttempItem.Text = "Tiempo de Reintento (mín) * :"
        Me.TimeAttempItem.TextSize = New System.Drawing.Size(189, 13)
        '
        'TimeIntervalItem
        '
        Me.TimeIntervalItem.AppearanceItemCaption.Options.UseTextOptions = True
        Me.TimeIntervalItem.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.TimeIntervalItem.Control = Me.TimeIntervalSpin
        Me.TimeIntervalItem.Location = New System.Drawing.Point(0, 253)
        Me.TimeIntervalItem.Name = "TimeIntervalItem"
        Me.TimeIntervalItem.Size = New System.Drawing.Size(397, 24)
        Me.TimeIntervalItem.Text = "Intervalo de consulta (min) * :"
        Me.TimeIntervalItem.TextSize = New System.Drawing.Size(189, 13)
        '
        'SeparatorSpaceItem
        '
        Me.SeparatorSpaceItem.AllowHotTrack = False
        Me.SeparatorSpaceItem.Location = New System.Drawing.Point(0, 171)
        Me.SeparatorSpaceItem.MaxSize = New System.Drawing.Size(385, 10)
        Me.SeparatorSpaceItem.MinSize = New System.Drawing.Size(385, 10)
        Me.SeparatorSpaceItem.Name = "SeparatorSpaceItem"
        Me.SeparatorSpaceItem.Size = New System.Drawing.Size(397, 10)
        Me.SeparatorSpaceItem.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.SeparatorSpaceItem.TextSize = New System.Drawing.Size(0, 0)
        '
        'AfterHourItem
        '
        Me.AfterHourItem.AppearanceItemCaption.Options.UseTextOptions = True
        Me.AfterHourItem.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.AfterHourItem.Control = Me.AfterHourSpin
        Me.AfterHourItem.Location = New System.Drawing.Point(0, 181)
        Me.AfterHourItem.Name = "AfterHourItem"
        Me.AfterHourItem.Size = New System.Drawing.Size(254, 24)
        Me.AfterHourItem.Text = "Consultar cancelaciones deseadas :"
        Me.AfterHourItem.TextSize = New System.Drawing.Size(189, 13)
        '
        'AfterHourLabel
        '
        Me.AfterHourLabel.AllowHotTrack = False
        Me.AfterHourLabel.Location = New System.Drawing.Point(254, 181)
        Me.AfterHourLabel.MaxSize = New System.Drawing.Size(200, 17)
        Me.AfterHourLabel.MinSize = New System.Drawing.Size(50, 17)
        Me.AfterHourLabel.Name = "AfterHourLabel"
        Me.AfterHourLabel.Size = New System.Drawing.Size(143, 24)
        Me.AfterHourLabel.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.AfterHourLabel.Text = "días"
        Me.AfterHourLabel.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.AfterHourLabel.TextSize = New System.Drawing.Size(50, 20)
        '
        'SupplierCancellationItem
        '
        Me.SupplierCancellationItem.Control = Me.SupplierCancellationCheck
        Me.SupplierCancellationItem.Location = New System.Drawing.Point(0, 323)
        Me.SupplierCancellationItem.Name = "SupplierCancellationItem"
        Me.SupplierCancellationItem.Size = New System.Drawing.Size(397, 23)
        Me.SupplierCancellationItem.TextSize = New System.Drawing.Size(0, 0)
        Me.SupplierCancellationItem.TextVisible = False
        '
        'ClientCancellationItem
        '
        Me.ClientCancellationItem.Control = Me.ClientCancellationCheck
        Me.ClientCancellationItem.Location = New System.Drawing.Point(0, 300)
        Me.ClientCancellationItem.Name = "ClientCancellationItem"
        Me.ClientCancellationItem.Size = New System.Drawing.Size(397, 23)
        Me.ClientCancellationItem.TextSize = New System.Drawing.Size(0, 0)
        Me.ClientCancellationItem.TextVisible = False
        '
        'DataSourceItem
        '
        Me.DataSourceItem.Control = Me.DataSourceCombo
        Me.DataSourceItem.Location = New System.Drawing.Point(0, 346)
        Me.DataSourceItem.Name = "DataSourceItem"
        Me.DataSourceItem.Size = New System.Drawing.Size(397, 24)
        Me.DataSourceItem.Text = "Ambiente * :"
        Me.DataSourceItem.TextSize = New System.Drawing.Size(189, 13)
        '
        'MainTabs
        '
        Me.MainTabs.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.MainTabs.Appearance.Options.UseBackColor = True
        Me.MainTabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainTabs.Location = New System.Drawing.Point(0, 0)
        Me.MainTabs.Name = "MainTabs"
        Me.MainTabs.SelectedTabPage = Me.GeneralTabPage
        Me.MainTabs.Size = New System.Drawing.Size(431, 438)
        Me.MainTabs.TabIndex = 1
        Me.MainTabs.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.GeneralTabPage, Me.ProjectsTabPage})
        '
        'GeneralTabPage
        '
        Me.GeneralTabPage.Controls.Add(Me.GeneralLayout)
        Me.GeneralTabPage.Name = "GeneralTabPage"
        Me.GeneralTabPage.Size = New System.Drawing.Size(425, 410)
        Me.GeneralTabPage.Text = "Generales"
        '
        'ProjectsTabPage
        '
        Me.ProjectsTabPage.Appearance.PageClient.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.ProjectsTabPage.Appearance.PageClient.Options.UseBackColor = True
        Me.ProjectsTabPage.Controls.Add(Me.ProjectsSplitter)
        Me.ProjectsTabPage.Name = "ProjectsTabPage"
        Me.ProjectsTabPage.Size = New System.Drawing.Size(772, 393)
        Me.ProjectsTabPage.Text = "Avanzado"
        '
        'ProjectsSplitter
        '
        Me.ProjectsSplitter.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.ProjectsSplitter.Appearance.Options.UseBackColor = True
        Me.ProjectsSplitter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProjectsSplitter.Horizontal = False
        Me.ProjectsSplitter.Location = New System.Drawing.Point(0, 0)
        Me.ProjectsSplitter.Name = "ProjectsSplitter"
        Me.ProjectsSplitter.Panel1.Controls.Add(Me.ProjectsLayout)
        Me.ProjectsSplitter.Panel1.Text = "Panel1"
        Me.ProjectsSplitter.Panel2.Controls.Add(Me.ProjectInputLayout)
        Me.ProjectsSplitter.Panel2.Text = "Panel2"
        Me.ProjectsSplitter.Size = New System.Drawing.Size(772, 393)
        Me.ProjectsSplitter.SplitterPosition = 269
        Me.ProjectsSplitter.TabIndex = 0
        Me.ProjectsSplitter.Text = "ProjectsSplitter"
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
        Me.ProjectsLayout.Name = "ProjectsLayout"
        Me.ProjectsLayout.OptionsView.UseDefaultDragAndDropRendering = False
        Me.ProjectsLayout.Root = Me.ProjectsLayoutRoot
        Me.ProjectsLayout.Size = New System.Drawing.Size(772, 269)
        Me.ProjectsLayout.TabIndex = 0
        Me.ProjectsLayout.Text = "ProjectsLayout"
        '
        'EmailSettingsButton
        '
        Me.EmailSettingsButton.Location = New System.Drawing.Point(521, 12)
        Me.EmailSettingsButton.Name = "EmailSettingsButton"
        Me.EmailSettingsButton.Size = New System.Drawing.Size(196, 22)
        Me.EmailSettingsButton.StyleController = Me.ProjectsLayout
        Me.EmailSettingsButton.TabIndex = 9
        Me.EmailSettingsButton.Text = "Configuración de correo"
        '
        'AdminEmailEdit
        '
        Me.AdminEmailEdit.Location = New System.Drawing.Point(84, 12)
        Me.AdminEmailEdit.MenuManager = Me.RibbonControl
        Me.AdminEmailEdit.Name = "AdminEmailEdit"
        Me.AdminEmailEdit.Size = New System.Drawing.Size(428, 20)
        Me.AdminEmailEdit.StyleController = Me.ProjectsLayout
        ToolTipTitleItem15.Text = "Correo administrador"
        ToolTipItem8.LeftIndent = 6
        ToolTipItem8.Text = "El correo electrónico a utilizar para que el servicio envíe reportes de informaci" &
    "ón sobre timbres"
        ToolTipTitleItem16.LeftIndent = 6
        ToolTipTitleItem16.Text = "Ejemplo"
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
        Me.DeleteProjectButton.Location = New System.Drawing.Point(682, 72)
        Me.DeleteProjectButton.Name = "DeleteProjectButton"
        Me.DeleteProjectButton.Size = New System.Drawing.Size(78, 30)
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
        Me.NewProjectButton.Location = New System.Drawing.Point(682, 38)
        Me.NewProjectButton.Name = "NewProjectButton"
        Me.NewProjectButton.Size = New System.Drawing.Size(78, 30)
        Me.NewProjectButton.StyleController = Me.ProjectsLayout
        Me.NewProjectButton.TabIndex = 6
        '
        'ProjectsGrid
        '
        Me.ProjectsGrid.Location = New System.Drawing.Point(12, 38)
        Me.ProjectsGrid.MainView = Me.ProjectsView
        Me.ProjectsGrid.Name = "ProjectsGrid"
        Me.ProjectsGrid.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.ProjectRepositoryLookUpEdit, Me.ProjectRepositoryTextEdit})
        Me.ProjectsGrid.Size = New System.Drawing.Size(666, 219)
        Me.ProjectsGrid.TabIndex = 5
        Me.ProjectsGrid.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.ProjectsView})
        '
        'ProjectsView
        '
        Me.ProjectsView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.RfcColumn, Me.ProjectIdColumn})
        Me.ProjectsView.GridControl = Me.ProjectsGrid
        Me.ProjectsView.Name = "ProjectsView"
        Me.ProjectsView.NewItemRowText = "Clic aquí para agregar un nuevo proyecto"
        Me.ProjectsView.OptionsEditForm.EditFormColumnCount = 1
        Me.ProjectsView.OptionsNavigation.EnterMoveNextColumn = True
        Me.ProjectsView.OptionsView.ShowGroupPanel = False
        Me.ProjectsView.OptionsView.ShowViewCaption = True
        Me.ProjectsView.ViewCaption = "Proyectos asignados"
        '
        'RfcColumn
        '
        Me.RfcColumn.Caption = "R.F.C. * : "
        Me.RfcColumn.FieldName = "RFC"
        Me.RfcColumn.Name = "RfcColumn"
        Me.RfcColumn.OptionsColumn.AllowEdit = False
        Me.RfcColumn.OptionsColumn.ReadOnly = True
        Me.RfcColumn.Visible = True
        Me.RfcColumn.VisibleIndex = 0
        '
        'ProjectIdColumn
        '
        Me.ProjectIdColumn.Caption = "Proyecto * : "
        Me.ProjectIdColumn.FieldName = "ProjectId"
        Me.ProjectIdColumn.Name = "ProjectIdColumn"
        Me.ProjectIdColumn.OptionsColumn.AllowEdit = False
        Me.ProjectIdColumn.Visible = True
        Me.ProjectIdColumn.VisibleIndex = 1
        '
        'ProjectRepositoryLookUpEdit
        '
        Me.ProjectRepositoryLookUpEdit.AutoHeight = False
        Me.ProjectRepositoryLookUpEdit.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ProjectRepositoryLookUpEdit.Name = "ProjectRepositoryLookUpEdit"
        '
        'ProjectRepositoryTextEdit
        '
        Me.ProjectRepositoryTextEdit.AutoHeight = False
        Me.ProjectRepositoryTextEdit.Name = "ProjectRepositoryTextEdit"
        '
        'ProjectsLayoutRoot
        '
        Me.ProjectsLayoutRoot.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.ProjectsLayoutRoot.GroupBordersVisible = False
        Me.ProjectsLayoutRoot.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ProjectsGridItem, Me.NewProjectItem, Me.DeleteProjectItem, Me.AdminEmailItem, Me.EmailSettingsItem})
        Me.ProjectsLayoutRoot.Name = "ProjectsLayoutRoot"
        Me.ProjectsLayoutRoot.Size = New System.Drawing.Size(772, 269)
        Me.ProjectsLayoutRoot.TextVisible = False
        '
        'ProjectsGridItem
        '
        Me.ProjectsGridItem.Control = Me.ProjectsGrid
        Me.ProjectsGridItem.Location = New System.Drawing.Point(0, 26)
        Me.ProjectsGridItem.Name = "ProjectsGridItem"
        Me.ProjectsGridItem.Size = New System.Drawing.Size(670, 223)
        Me.ProjectsGridItem.TextSize = New System.Drawing.Size(0, 0)
        Me.ProjectsGridItem.TextVisible = False
        '
        'NewProjectItem
        '
        Me.NewProjectItem.Control = Me.NewProjectButton
        Me.NewProjectItem.Location = New System.Drawing.Point(670, 26)
        Me.NewProjectItem.Name = "NewProjectItem"
        Me.NewProjectItem.Size = New System.Drawing.Size(82, 34)
        Me.NewProjectItem.TextSize = New System.Drawing.Size(0, 0)
        Me.NewProjectItem.TextVisible = False
        '
        'DeleteProjectItem
        '
        Me.DeleteProjectItem.Control = Me.DeleteProjectButton
        Me.DeleteProjectItem.Location = New System.Drawing.Point(670, 60)
        Me.DeleteProjectItem.Name = "DeleteProjectItem"
        Me.DeleteProjectItem.Size = New System.Drawing.Size(82, 189)
        Me.DeleteProjectItem.TextSize = New System.Drawing.Size(0, 0)
        Me.DeleteProjectItem.TextVisible = False
        '
        'AdminEmailItem
        '
        Me.AdminEmailItem.AppearanceItemCaption.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.AdminEmailItem.AppearanceItemCaption.Options.UseForeColor = True
        Me.AdminEmailItem.Control = Me.AdminEmailEdit
        Me.AdminEmailItem.Location = New System.Drawing.Point(0, 0)
        Me.AdminEmailItem.Name = "AdminEmailItem"
        Me.AdminEmailItem.Size = New System.Drawing.Size(509, 26)
        Me.AdminEmailItem.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 5, 0, 0)
        Me.AdminEmailItem.Text = "Correo admin. :"
        Me.AdminEmailItem.TextSize = New System.Drawing.Size(69, 13)
        '
        'EmailSettingsItem
        '
        Me.EmailSettingsItem.Control = Me.EmailSettingsButton
        Me.EmailSettingsItem.Location = New System.Drawing.Point(509, 0)
        Me.EmailSettingsItem.Name = "EmailSettingsItem"
        Me.EmailSettingsItem.Size = New System.Drawing.Size(243, 26)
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
        Me.ProjectInputLayout.Name = "ProjectInputLayout"
        Me.ProjectInputLayout.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(837, 284, 650, 400))
        Me.ProjectInputLayout.OptionsView.UseDefaultDragAndDropRendering = False
        Me.ProjectInputLayout.Root = Me.ProjectInputRoot
        Me.ProjectInputLayout.Size = New System.Drawing.Size(772, 119)
        Me.ProjectInputLayout.TabIndex = 0
        Me.ProjectInputLayout.Text = "ProjectInputLayout"
        '
        'CancelProjectButton
        '
        Me.CancelProjectButton.ImageOptions.Image = UiResources.GetBitmapTen()
        Me.CancelProjectButton.Location = New System.Drawing.Point(430, 88)
        Me.CancelProjectButton.Name = "CancelProjectButton"
        Me.CancelProjectButton.Size = New System.Drawing.Size(330, 22)
        Me.CancelProjectButton.StyleController = Me.ProjectInputLayout
        ToolTipTitleItem17.Text = "Cancelar"
        ToolTipItem9.LeftIndent = 6
        ToolTipItem9.Text = "Cancela la captura del proyecto"
        ToolTipTitleItem18.LeftIndent = 6
        ToolTipTitleItem18.Text = "Ejemplo"
        SuperToolTip9.Items.Add(ToolTipTitleItem17)
        SuperToolTip9.Items.Add(ToolTipItem9)
        SuperToolTip9.Items.Add(ToolTipSeparatorItem2)
        SuperToolTip9.Items.Add(ToolTipTitleItem18)
        Me.CancelProjectButton.SuperTip = SuperToolTip9
        Me.CancelProjectButton.TabIndex = 8
        Me.CancelProjectButton.Text = "Cancelar"
        '
        'AddProjectButton
        '
        Me.AddProjectButton.ImageOptions.Image = UiResources.GetBitmapEight()
        Me.AddProjectButton.Location = New System.Drawing.Point(142, 88)
        Me.AddProjectButton.Name = "AddProjectButton"
        Me.AddProjectButton.Size = New System.Drawing.Size(284, 22)
        Me.AddProjectButton.StyleController = Me.ProjectInputLayout
        ToolTipTitleItem19.Text = "Agregar proyecto"
        ToolTipItem10.LeftIndent = 6
        ToolTipItem10.Text = "Agrega el R.F.C. al proyecto seleccionado"
        ToolTipTitleItem20.LeftIndent = 6
        ToolTipTitleItem20.Text = "Ejemplo"
        SuperToolTip10.Items.Add(ToolTipTitleItem19)
        SuperToolTip10.Items.Add(ToolTipItem10)
        SuperToolTip10.Items.Add(ToolTipSeparatorItem3)
        SuperToolTip10.Items.Add(ToolTipTitleItem20)
        Me.AddProjectButton.SuperTip = SuperToolTip10
        Me.AddProjectButton.TabIndex = 7
        Me.AddProjectButton.Text = "Agregar proyecto"
        '
        'ProjectIdLookUp
        '
        Me.ProjectIdLookUp.Location = New System.Drawing.Point(79, 64)
        Me.ProjectIdLookUp.MenuManager = Me.RibbonControl
        Me.ProjectIdLookUp.Name = "ProjectIdLookUp"
        Me.ProjectIdLookUp.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ProjectIdLookUp.Size = New System.Drawing.Size(681, 20)
        Me.ProjectIdLookUp.StyleController = Me.ProjectInputLayout
        ToolTipTitleItem21.Text = "Proyecto * : "
        ToolTipItem11.LeftIndent = 6
        ToolTipItem11.Text = "Proyecto al que se asignará el R.F.C."
        ToolTipTitleItem22.LeftIndent = 6
        ToolTipTitleItem22.Text = "Ejemplo"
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
        Me.RfcTextEdit.Name = "RfcTextEdit"
        Me.RfcTextEdit.Size = New System.Drawing.Size(681, 20)
        Me.RfcTextEdit.StyleController = Me.ProjectInputLayout
        ToolTipTitleItem23.Text = "R.F.C. * : "
        ToolTipItem12.LeftIndent = 6
        ToolTipItem12.Text = "R.F.C. que se asignará al proyecto"
        ToolTipTitleItem24.LeftIndent = 6
        ToolTipTitleItem24.Text = "Ejemplo"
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
        Me.ProjectTitleLabel.Name = "ProjectTitleLabel"
        Me.ProjectTitleLabel.Size = New System.Drawing.Size(107, 14)
        Me.ProjectTitleLabel.StyleController = Me.ProjectInputLayout
        Me.ProjectTitleLabel.TabIndex = 4
        Me.ProjectTitleLabel.Text = "Configuración de proyectos"
        '
        'ProjectInputRoot
        '
        Me.ProjectInputRoot.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.ProjectInputRoot.GroupBordersVisible = False
        Me.ProjectInputRoot.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ProjectTitleItem, Me.ProjectTopSpace, Me.RfcItem, Me.ProjectIdItem, Me.AddProjectItem, Me.CancelProjectItem, Me.ProjectLeftSpace, Me.ProjectBottomSpace})
        Me.ProjectInputRoot.Name = "Root"
        Me.ProjectInputRoot.Size = New System.Drawing.Size(772, 132)
        Me.ProjectInputRoot.TextVisible = False
        '
        'ProjectTitleItem
        '
        Me.ProjectTitleItem.Control = Me.ProjectTitleLabel
        Me.ProjectTitleItem.Location = New System.Drawing.Point(0, 0)
        Me.ProjectTitleItem.Name = "ProjectTitleItem"
        Me.ProjectTitleItem.Size = New System.Drawing.Size(752, 18)
        Me.ProjectTitleItem.TextSize = New System.Drawing.Size(0, 0)
        Me.ProjectTitleItem.TextVisible = False
        '
        'ProjectTopSpace
        '
        Me.ProjectTopSpace.AllowHotTrack = False
        Me.ProjectTopSpace.Location = New System.Drawing.Point(0, 102)
        Me.ProjectTopSpace.Name = "ProjectTopSpace"
        Me.ProjectTopSpace.Size = New System.Drawing.Size(752, 10)
        Me.ProjectTopSpace.TextSize = New System.Drawing.Size(0, 0)
        '
        'RfcItem
        '
        Me.RfcItem.Control = Me.RfcTextEdit
        Me.RfcItem.Location = New System.Drawing.Point(0, 28)
        Me.RfcItem.Name = "RfcItem"
        Me.RfcItem.Size = New System.Drawing.Size(752, 24)
        Me.RfcItem.Text = "R.F.C. * : "
        Me.RfcItem.TextSize = New System.Drawing.Size(64, 13)
        '
        'ProjectIdItem
        '
        Me.ProjectIdItem.Control = Me.ProjectIdLookUp
        Me.ProjectIdItem.Location = New System.Drawing.Point(0, 52)
        Me.ProjectIdItem.Name = "ProjectIdItem"
        Me.ProjectIdItem.Size = New System.Drawing.Size(752, 24)
        Me.ProjectIdItem.Text = "Proyecto * : "
        Me.ProjectIdItem.TextSize = New System.Drawing.Size(64, 13)
        '
        'AddProjectItem
        '
        Me.AddProjectItem.Control = Me.AddProjectButton
        Me.AddProjectItem.Location = New System.Drawing.Point(130, 76)
        Me.AddProjectItem.Name = "AddProjectItem"
        Me.AddProjectItem.Size = New System.Drawing.Size(288, 26)
        Me.AddProjectItem.TextSize = New System.Drawing.Size(0, 0)
        Me.AddProjectItem.TextVisible = False
        '
        'CancelProjectItem
        '
        Me.CancelProjectItem.Control = Me.CancelProjectButton
        Me.CancelProjectItem.Location = New System.Drawing.Point(418, 76)
        Me.CancelProjectItem.Name = "CancelProjectItem"
        Me.CancelProjectItem.Size = New System.Drawing.Size(334, 26)
        Me.CancelProjectItem.TextSize = New System.Drawing.Size(0, 0)
        Me.CancelProjectItem.TextVisible = False
        '
        'ProjectLeftSpace
        '
        Me.ProjectLeftSpace.AllowHotTrack = False
        Me.ProjectLeftSpace.Location = New System.Drawing.Point(0, 76)
        Me.ProjectLeftSpace.Name = "ProjectLeftSpace"
        Me.ProjectLeftSpace.Size = New System.Drawing.Size(130, 26)
        Me.ProjectLeftSpace.TextSize = New System.Drawing.Size(0, 0)
        '
        'ProjectBottomSpace
        '
        Me.ProjectBottomSpace.AllowHotTrack = False
        Me.ProjectBottomSpace.Location = New System.Drawing.Point(0, 18)
        Me.ProjectBottomSpace.Name = "ProjectBottomSpace"
        Me.ProjectBottomSpace.Size = New System.Drawing.Size(752, 10)
        Me.ProjectBottomSpace.TextSize = New System.Drawing.Size(0, 0)
        '
        'IconImages
        '
        Me.IconImages.ImageSize = New System.Drawing.Size(32, 32)
        Me.IconImages.ImageStream = CType(resources.GetObject("RibbonSmallImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.IconImages.Images.SetKeyName(0, "1510022718_Save.png")
        '
        'CancelationConfigForm2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(431, 599)
        Me.DescripcionFormulario = "Ventana que presenta la configuración para verificar cancelaciones desde la llave" &
    " del desarrollador."
        Me.FechaCreacionFormulario = New Date(2019, 5, 22, 10, 59, 11, 0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CancelationConfigForm2"
        Me.ProgramadorAutor = "Carlos Méndez Ruiz"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Configuración de llave CancelaNET"
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClientPanel.ResumeLayout(False)
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HourRepositoryTimeEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GeneralLayout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GeneralLayout.ResumeLayout(False)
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
        CType(Me.GeneralLayoutRoot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AutomaticEnabledItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AddHourItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DailyHoursItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HourItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemoveHourItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AttemptsItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimeAttempItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimeIntervalItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SeparatorSpaceItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AfterHourItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AfterHourLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SupplierCancellationItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientCancellationItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataSourceItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MainTabs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainTabs.ResumeLayout(False)
        Me.GeneralTabPage.ResumeLayout(False)
        Me.ProjectsTabPage.ResumeLayout(False)
        CType(Me.ProjectsSplitter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ProjectsSplitter.ResumeLayout(False)
        CType(Me.ProjectsLayout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ProjectsLayout.ResumeLayout(False)
        CType(Me.AdminEmailEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectsView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectRepositoryLookUpEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectRepositoryTextEdit, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.ProjectTopSpace, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RfcItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectIdItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AddProjectItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CancelProjectItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectLeftSpace, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectBottomSpace, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IconImages, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents SaveButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents MainPage As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents MainPageGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents GeneralLayout As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents GeneralLayoutRoot As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents TimeIntervalSpin As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents TimeIntervalItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents AutomaticEnabledCheck As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents AutomaticEnabledItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents AddHourButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents AddHourItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents HourTimeEdit As DevExpress.XtraEditors.TimeEdit
    Friend WithEvents HourItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents DailyHoursGrid As DevExpress.XtraGrid.GridControl
    Friend WithEvents DailyHoursView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents DailyHoursItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents RemoveHourButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents RemoveHourItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents AttemptsSpin As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents AttemptsItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents TimeAttempSpin As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents TimeAttempItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents HourColumn As DevExpress.XtraGrid.Columns.GridColumn
    Private WithEvents HourRepositoryTimeEdit As DevExpress.XtraEditors.Repository.RepositoryItemTimeEdit
    Friend WithEvents SeparatorSpaceItem As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents AfterHourSpin As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents AfterHourItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents AfterHourLabel As DevExpress.XtraLayout.SimpleLabelItem
    Friend WithEvents SupplierCancellationCheck As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents SupplierCancellationItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents MainTabs As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents GeneralTabPage As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents ProjectsTabPage As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents ProjectsSplitter As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents ProjectsLayout As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents DeleteProjectButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents NewProjectButton As DevExpress.XtraEditors.SimpleButton
    Private WithEvents ProjectsGrid As DevExpress.XtraGrid.GridControl
    Friend WithEvents ProjectsView As DevExpress.XtraGrid.Views.Grid.GridView
    Private WithEvents RfcColumn As DevExpress.XtraGrid.Columns.GridColumn
    Private WithEvents ProjectIdColumn As DevExpress.XtraGrid.Columns.GridColumn
    Private WithEvents ProjectRepositoryLookUpEdit As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Private WithEvents ProjectRepositoryTextEdit As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents ProjectsLayoutRoot As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ProjectsGridItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents NewProjectItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents DeleteProjectItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ProjectInputLayout As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents CancelProjectButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents AddProjectButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ProjectIdLookUp As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents RfcTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ProjectTitleLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ProjectInputRoot As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ProjectTitleItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ProjectTopSpace As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents RfcItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ProjectIdItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents AddProjectItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CancelProjectItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ProjectLeftSpace As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents ProjectBottomSpace As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents ClientCancellationCheck As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ClientCancellationItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents AdminEmailEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents AdminEmailItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmailSettingsButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents EmailSettingsItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents IconImages As DevExpress.Utils.ImageCollection
    Friend WithEvents DataSourceCombo As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents DataSourceItem As DevExpress.XtraLayout.LayoutControlItem
End Class
