<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CancelationForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CancelationForm))
        Me.MainPage = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.ReportGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.SatelliteReportButton = New DevExpress.XtraBars.BarButtonItem()
        Me.ViewXmlButton = New DevExpress.XtraBars.BarButtonItem()
        Me.PlaceholderButton = New DevExpress.XtraBars.BarButtonItem()
        Me.ToolsGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.ExportButton = New DevExpress.XtraBars.BarButtonItem()
        Me.FindButton = New DevExpress.XtraBars.BarButtonItem()
        Me.AboutButton = New DevExpress.XtraBars.BarButtonItem()
        Me.ReservedItem = New DevExpress.XtraBars.BarButtonItem()
        Me.FormLayout = New DevExpress.XtraLayout.LayoutControl()
        Me.RefreshButton = New DevExpress.XtraEditors.SimpleButton()
        Me.MonthSelector = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.YearSelector = New DevExpress.XtraEditors.SpinEdit()
        Me.DataGrid = New DevExpress.XtraGrid.GridControl()
        Me.DataView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.IdColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.UuidColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RequestedGuardatasColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.AvailableGuardatasColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RfcIssuerColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ReceiverColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RfcColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ReceiverRfcColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.AmountColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.TotalColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DateColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.TaxColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.NotesColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DetailColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.AddressColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.KeyColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.StatusColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ResultColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ReasonColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CheckColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.HintController = New DevExpress.Utils.ToolTipController(Me.components)
        Me.MonthItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.RootGroup = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.GridItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ButtonItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.YearItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SpacerItem = New DevExpress.XtraLayout.EmptySpaceItem()
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClientPanel.SuspendLayout()
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FormLayout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FormLayout.SuspendLayout()
        CType(Me.MonthSelector.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YearSelector.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MonthItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RootGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ButtonItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YearItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpacerItem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.ExpandCollapseItem.Id = 0
        Me.RibbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.ReservedItem, Me.ExportButton, Me.FindButton, Me.SatelliteReportButton, Me.ViewXmlButton, Me.AboutButton, Me.PlaceholderButton})
        Me.RibbonControl.MaxItemId = 17
        Me.RibbonControl.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.MainPage})
        Me.RibbonControl.Size = New System.Drawing.Size(790, 130)
        Me.RibbonControl.Toolbar.ShowCustomizeItem = False
        '
        'ClientPanel
        '
        Me.ClientPanel.Controls.Add(Me.FormLayout)
        Me.ClientPanel.Location = New System.Drawing.Point(0, 130)
        Me.ClientPanel.Size = New System.Drawing.Size(790, 438)
        '
        'GeneralSmallImageCollection
        '
        Me.GeneralSmallImageCollection.ImageStream = CType(resources.GetObject("GeneralSmallImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.GeneralSmallImageCollection.Images.SetKeyName(0, "PROGRAMADOR_01.ico")
        Me.GeneralSmallImageCollection.Images.SetKeyName(1, "GUARDATA_063_02_26x03.ico")
        Me.GeneralSmallImageCollection.Images.SetKeyName(2, "GUARDATA_063_159.ico")
        Me.GeneralSmallImageCollection.Images.SetKeyName(3, "GUARDATA_063_009_02.ico")
        Me.GeneralSmallImageCollection.Images.SetKeyName(4, "GUARDATA_063_05.ico")
        '
        'MainPage
        '
        Me.MainPage.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.ReportGroup, Me.ToolsGroup})
        Me.MainPage.Name = "MainPage"
        Me.MainPage.Text = "Buscar"
        '
        'ReportGroup
        '
        Me.ReportGroup.ItemLinks.Add(Me.SatelliteReportButton)
        Me.ReportGroup.ItemLinks.Add(Me.ViewXmlButton)
        Me.ReportGroup.ItemLinks.Add(Me.PlaceholderButton)
        Me.ReportGroup.Name = "ReportGroup"
        Me.ReportGroup.Text = "Informacion"
        '
        'SatelliteReportButton
        '
        Me.SatelliteReportButton.Caption = "Consultar Satelite"
        Me.SatelliteReportButton.Id = 13
        Me.SatelliteReportButton.ImageOptions.LargeImage = UiResources.GetBitmapFour()
        Me.SatelliteReportButton.Name = "SatelliteReportButton"
        '
        'ViewXmlButton
        '
        Me.ViewXmlButton.Caption = "Ver XML"
        Me.ViewXmlButton.Id = 14
        Me.ViewXmlButton.ImageOptions.LargeImage = UiResources.GetBitmapThree()
        Me.ViewXmlButton.Name = "ViewXmlButton"
        '
        'PlaceholderButton
        '
        Me.PlaceholderButton.Caption = "Reglas de Negocio"
        Me.PlaceholderButton.Id = 16
        Me.PlaceholderButton.ImageOptions.Image = CType(resources.GetObject("PlaceholderButton.ImageOptions.Image"), System.Drawing.Image)
        Me.PlaceholderButton.ImageOptions.LargeImage = CType(resources.GetObject("PlaceholderButton.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.PlaceholderButton.Name = "PlaceholderButton"
        Me.PlaceholderButton.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'ToolsGroup
        '
        Me.ToolsGroup.ItemLinks.Add(Me.ExportButton)
        Me.ToolsGroup.ItemLinks.Add(Me.FindButton)
        Me.ToolsGroup.ItemLinks.Add(Me.AboutButton)
        Me.ToolsGroup.Name = "ToolsGroup"
        Me.ToolsGroup.Text = "Herramientas"
        '
        'ExportButton
        '
        Me.ExportButton.Caption = "Exportar a Excel"
        Me.ExportButton.Id = 10
        Me.ExportButton.ImageOptions.LargeImage = UiResources.GetBitmapOne()
        Me.ExportButton.Name = "ExportButton"
        '
        'FindButton
        '
        Me.FindButton.Caption = "Buscar"
        Me.FindButton.Id = 11
        Me.FindButton.ImageOptions.LargeImage = UiResources.GetBitmapTwo()
        Me.FindButton.Name = "FindButton"
        '
        'AboutButton
        '
        Me.AboutButton.Caption = "Acerca De..."
        Me.AboutButton.Id = 15
        Me.AboutButton.ImageOptions.Image = CType(resources.GetObject("AboutButton.ImageOptions.Image"), System.Drawing.Image)
        Me.AboutButton.ImageOptions.LargeImage = CType(resources.GetObject("AboutButton.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.AboutButton.Name = "AboutButton"
        '
        'ReservedItem
        '
        Me.ReservedItem.Id = 12
        Me.ReservedItem.Name = "ReservedItem"
        '
        'FormLayout
        '
        Me.FormLayout.Controls.Add(Me.RefreshButton)
        Me.FormLayout.Controls.Add(Me.MonthSelector)
        Me.FormLayout.Controls.Add(Me.YearSelector)
        Me.FormLayout.Controls.Add(Me.DataGrid)
        Me.FormLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FormLayout.HiddenItems.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.MonthItem})
        Me.FormLayout.Location = New System.Drawing.Point(0, 0)
        Me.FormLayout.Name = "FormLayout"
        Me.FormLayout.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(484, 336, 650, 400)
        Me.FormLayout.OptionsView.UseDefaultDragAndDropRendering = False
        Me.FormLayout.Root = Me.RootGroup
        Me.FormLayout.Size = New System.Drawing.Size(790, 438)
        Me.FormLayout.TabIndex = 0
        Me.FormLayout.Text = "FormLayout"
        '
        'RefreshButton
        '
        Me.RefreshButton.Location = New System.Drawing.Point(167, 12)
        Me.RefreshButton.Name = "RefreshButton"
        Me.RefreshButton.Size = New System.Drawing.Size(128, 22)
        Me.RefreshButton.StyleController = Me.FormLayout
        Me.RefreshButton.TabIndex = 17
        Me.RefreshButton.Text = "Buscar"
        '
        'MonthSelector
        '
        Me.MonthSelector.Enabled = False
        Me.MonthSelector.Location = New System.Drawing.Point(193, 12)
        Me.MonthSelector.Name = "MonthSelector"
        Me.MonthSelector.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.MonthSelector.Properties.Items.AddRange(New Object() {"Enero", "Febrero", "Marzo", "Abril", "Mayo", "Junio", "Julio", "Agosto", "Septiembre", "Octubre", "Noviembre", "Diciembre"})
        Me.MonthSelector.Size = New System.Drawing.Size(146, 20)
        Me.MonthSelector.StyleController = Me.FormLayout
        Me.MonthSelector.TabIndex = 16
        '
        'YearSelector
        '
        Me.YearSelector.EditValue = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.YearSelector.Location = New System.Drawing.Point(38, 12)
        Me.YearSelector.Name = "YearSelector"
        Me.YearSelector.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.YearSelector.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.YearSelector.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.YearSelector.Properties.IsFloatValue = False
        Me.YearSelector.Properties.Mask.EditMask = "N00"
        Me.YearSelector.Properties.MaxLength = 4
        Me.YearSelector.Properties.MaxValue = New Decimal(New Integer() {2100, 0, 0, 0})
        Me.YearSelector.Properties.MinValue = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.YearSelector.Size = New System.Drawing.Size(125, 20)
        Me.YearSelector.StyleController = Me.FormLayout
        Me.YearSelector.TabIndex = 14
        '
        'DataGrid
        '
        Me.DataGrid.Location = New System.Drawing.Point(12, 38)
        Me.DataGrid.MainView = Me.DataView
        Me.DataGrid.MenuManager = Me.RibbonControl
        Me.DataGrid.Name = "DataGrid"
        Me.DataGrid.Size = New System.Drawing.Size(766, 388)
        Me.DataGrid.TabIndex = 4
        Me.DataGrid.ToolTipController = Me.HintController
        Me.DataGrid.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.DataView})
        '
        'DataView
        '
        Me.DataView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.IdColumn, Me.UuidColumn, Me.RequestedGuardatasColumn, Me.AvailableGuardatasColumn, Me.RfcIssuerColumn, Me.ReceiverColumn, Me.RfcColumn, Me.ReceiverRfcColumn, Me.AmountColumn, Me.TotalColumn, Me.DateColumn, Me.TaxColumn, Me.NotesColumn, Me.DetailColumn, Me.AddressColumn, Me.KeyColumn, Me.StatusColumn, Me.ResultColumn, Me.ReasonColumn, Me.CheckColumn})
        Me.DataView.GridControl = Me.DataGrid
        Me.DataView.Name = "DataView"
        Me.DataView.OptionsBehavior.Editable = False
        Me.DataView.OptionsBehavior.ReadOnly = True
        Me.DataView.OptionsMenu.ShowFooterItem = True
        Me.DataView.OptionsMenu.ShowGroupSummaryEditorItem = True
        Me.DataView.OptionsSelection.CheckBoxSelectorColumnWidth = 60
        Me.DataView.OptionsSelection.MultiSelect = True
        Me.DataView.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.DataView.OptionsSelection.ShowCheckBoxSelectorInColumnHeader = DevExpress.Utils.DefaultBoolean.[True]
        Me.DataView.OptionsSelection.ShowCheckBoxSelectorInGroupRow = DevExpress.Utils.DefaultBoolean.[False]
        Me.DataView.OptionsView.ColumnAutoWidth = False
        Me.DataView.OptionsView.ShowFooter = True
        '
        'IdColumn
        '
        Me.IdColumn.Caption = "Id"
        Me.IdColumn.FieldName = "Id"
        Me.IdColumn.Name = "IdColumn"
        Me.IdColumn.OptionsColumn.AllowEdit = False
        Me.IdColumn.OptionsColumn.ReadOnly = True
        Me.IdColumn.Visible = True
        Me.IdColumn.VisibleIndex = 1
        Me.IdColumn.Width = 49
        '
        'UuidColumn
        '
        Me.UuidColumn.Caption = "UUID"
        Me.UuidColumn.FieldName = "UUID"
        Me.UuidColumn.Name = "UuidColumn"
        Me.UuidColumn.OptionsColumn.AllowEdit = False
        Me.UuidColumn.OptionsColumn.ReadOnly = True
        Me.UuidColumn.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Count, "UUID", "Total: {0}")})
        Me.UuidColumn.Visible = True
        Me.UuidColumn.VisibleIndex = 2
        Me.UuidColumn.Width = 163
        '
        'RequestedGuardatasColumn
        '
        Me.RequestedGuardatasColumn.Caption = "Solicitado (Guardatas)"
        Me.RequestedGuardatasColumn.FieldName = "Guardatas_Solicitados"
        Me.RequestedGuardatasColumn.Name = "RequestedGuardatasColumn"
        Me.RequestedGuardatasColumn.OptionsColumn.AllowEdit = False
        Me.RequestedGuardatasColumn.OptionsColumn.ReadOnly = True
        Me.RequestedGuardatasColumn.Visible = True
        Me.RequestedGuardatasColumn.VisibleIndex = 3
        Me.RequestedGuardatasColumn.Width = 60
        '
        'AvailableGuardatasColumn
        '
        Me.AvailableGuardatasColumn.Caption = "Disponibles (Guardatas)"
        Me.AvailableGuardatasColumn.FieldName = "Guardatas_Disponibles"
        Me.AvailableGuardatasColumn.Name = "AvailableGuardatasColumn"
        Me.AvailableGuardatasColumn.OptionsColumn.AllowEdit = False
        Me.AvailableGuardatasColumn.OptionsColumn.ReadOnly = True
        Me.AvailableGuardatasColumn.Visible = True
        Me.AvailableGuardatasColumn.VisibleIndex = 4
        Me.AvailableGuardatasColumn.Width = 50
        '
        'RfcIssuerColumn
        '
        Me.RfcIssuerColumn.Caption = "RFC Emisor"
        Me.RfcIssuerColumn.FieldName = "RFCEmisor"
        Me.RfcIssuerColumn.Name = "RfcIssuerColumn"
        Me.RfcIssuerColumn.OptionsColumn.AllowEdit = False
        Me.RfcIssuerColumn.OptionsColumn.ReadOnly = True
        Me.RfcIssuerColumn.Visible = True
        Me.RfcIssuerColumn.VisibleIndex = 5
        Me.RfcIssuerColumn.Width = 84
        '
        'ReceiverColumn
        '
        Me.ReceiverColumn.Caption = "Receptor"
        Me.ReceiverColumn.FieldName = "ReceptorRazonSocial"
        Me.ReceiverColumn.Name = "ReceiverColumn"
        Me.ReceiverColumn.OptionsColumn.AllowEdit = False
        Me.ReceiverColumn.OptionsColumn.ReadOnly = True
        Me.ReceiverColumn.Visible = True
        Me.ReceiverColumn.VisibleIndex = 6
        '
        'RfcColumn
        '
        Me.RfcColumn.Caption = "RFC"
        Me.RfcColumn.FieldName = "RFC"
        Me.RfcColumn.Name = "RfcColumn"
        Me.RfcColumn.OptionsColumn.AllowEdit = False
        Me.RfcColumn.OptionsColumn.ReadOnly = True
        Me.RfcColumn.Visible = True
        Me.RfcColumn.VisibleIndex = 7
        Me.RfcColumn.Width = 78
        '
        'ReceiverRfcColumn
        '
        Me.ReceiverRfcColumn.Caption = "RFC Receptor"
        Me.ReceiverRfcColumn.FieldName = "RFCReceptor"
        Me.ReceiverRfcColumn.Name = "ReceiverRfcColumn"
        Me.ReceiverRfcColumn.OptionsColumn.AllowEdit = False
        Me.ReceiverRfcColumn.OptionsColumn.ReadOnly = True
        Me.ReceiverRfcColumn.Visible = True
        Me.ReceiverRfcColumn.VisibleIndex = 8
        '
        'AmountColumn
        '
        Me.AmountColumn.Caption = "Importe"
        Me.AmountColumn.DisplayFormat.FormatString = "{0:n2}"
        Me.AmountColumn.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.AmountColumn.FieldName = "Importe"
        Me.AmountColumn.Name = "AmountColumn"
        Me.AmountColumn.OptionsColumn.AllowEdit = False
        Me.AmountColumn.OptionsColumn.ReadOnly = True
        Me.AmountColumn.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "Importe", "{0:n2}")})
        Me.AmountColumn.Visible = True
        Me.AmountColumn.VisibleIndex = 9
        Me.AmountColumn.Width = 76
        '
        'TotalColumn
        '
        Me.TotalColumn.Caption = "Total"
        Me.TotalColumn.FieldName = "Total"
        Me.TotalColumn.Name = "TotalColumn"
        Me.TotalColumn.OptionsColumn.AllowEdit = False
        Me.TotalColumn.OptionsColumn.ReadOnly = True
        Me.TotalColumn.Visible = True
        Me.TotalColumn.VisibleIndex = 11
        '
        'DateColumn
        '
        Me.DateColumn.Caption = "Fecha"
        Me.DateColumn.FieldName = "FechaEmision"
        Me.DateColumn.Name = "DateColumn"
        Me.DateColumn.OptionsColumn.AllowEdit = False
        Me.DateColumn.OptionsColumn.ReadOnly = True
        Me.DateColumn.Visible = True
        Me.DateColumn.VisibleIndex = 10
        Me.DateColumn.Width = 76
        '
        'TaxColumn
        '
        Me.TaxColumn.Caption = "Impuestos"
        Me.TaxColumn.FieldName = "Impuestos"
        Me.TaxColumn.Name = "TaxColumn"
        Me.TaxColumn.OptionsColumn.AllowEdit = False
        Me.TaxColumn.OptionsColumn.ReadOnly = True
        Me.TaxColumn.Visible = True
        Me.TaxColumn.VisibleIndex = 12
        Me.TaxColumn.Width = 112
        '
        'NotesColumn
        '
        Me.NotesColumn.Caption = "Notas"
        Me.NotesColumn.FieldName = "Notas"
        Me.NotesColumn.Name = "NotesColumn"
        Me.NotesColumn.OptionsColumn.AllowEdit = False
        Me.NotesColumn.OptionsColumn.ReadOnly = True
        '
        'DetailColumn
        '
        Me.DetailColumn.Caption = "Detalle"
        Me.DetailColumn.FieldName = "Detalle"
        Me.DetailColumn.Name = "DetailColumn"
        Me.DetailColumn.OptionsColumn.AllowEdit = False
        Me.DetailColumn.OptionsColumn.ReadOnly = True
        '
        'AddressColumn
        '
        Me.AddressColumn.Caption = "Direccion"
        Me.AddressColumn.FieldName = "Direccion"
        Me.AddressColumn.Name = "AddressColumn"
        Me.AddressColumn.OptionsColumn.AllowEdit = False
        Me.AddressColumn.OptionsColumn.ReadOnly = True
        Me.AddressColumn.Width = 120
        '
        'KeyColumn
        '
        Me.KeyColumn.Caption = "Clave"
        Me.KeyColumn.FieldName = "Clave"
        Me.KeyColumn.Name = "KeyColumn"
        Me.KeyColumn.OptionsColumn.AllowEdit = False
        Me.KeyColumn.OptionsColumn.ReadOnly = True
        '
        'StatusColumn
        '
        Me.StatusColumn.Caption = "Estatus"
        Me.StatusColumn.FieldName = "Estatus"
        Me.StatusColumn.Name = "StatusColumn"
        Me.StatusColumn.OptionsColumn.AllowEdit = False
        Me.StatusColumn.OptionsColumn.ReadOnly = True
        Me.StatusColumn.Visible = True
        Me.StatusColumn.VisibleIndex = 13
        '
        'ResultColumn
        '
        Me.ResultColumn.Caption = "Resultado"
        Me.ResultColumn.FieldName = "Resultado"
        Me.ResultColumn.Name = "ResultColumn"
        Me.ResultColumn.OptionsColumn.AllowEdit = False
        Me.ResultColumn.OptionsColumn.ReadOnly = True
        Me.ResultColumn.Visible = True
        Me.ResultColumn.VisibleIndex = 14
        '
        'ReasonColumn
        '
        Me.ReasonColumn.Caption = "Motivo"
        Me.ReasonColumn.FieldName = "Motivo"
        Me.ReasonColumn.Name = "ReasonColumn"
        Me.ReasonColumn.OptionsColumn.AllowEdit = False
        Me.ReasonColumn.OptionsColumn.ReadOnly = True
        '
        'CheckColumn
        '
        Me.CheckColumn.Caption = "Revisado"
        Me.CheckColumn.FieldName = "Revisado"
        Me.CheckColumn.Name = "CheckColumn"
        Me.CheckColumn.OptionsColumn.AllowEdit = False
        Me.CheckColumn.OptionsColumn.ReadOnly = True
        Me.CheckColumn.Visible = True
        Me.CheckColumn.VisibleIndex = 15
        '
        'MonthItem
        '
        Me.MonthItem.Control = Me.MonthSelector
        Me.MonthItem.Location = New System.Drawing.Point(155, 0)
        Me.MonthItem.Name = "MonthItem"
        Me.MonthItem.Size = New System.Drawing.Size(176, 26)
        Me.MonthItem.Text = "Mes"
        Me.MonthItem.TextSize = New System.Drawing.Size(23, 13)
        '
        'RootGroup
        '
        Me.RootGroup.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.RootGroup.GroupBordersVisible = False
        Me.RootGroup.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.GridItem, Me.ButtonItem, Me.YearItem, Me.SpacerItem})
        Me.RootGroup.Name = "RootGroup"
        Me.RootGroup.Size = New System.Drawing.Size(790, 438)
        Me.RootGroup.TextVisible = False
        '
        'GridItem
        '
        Me.GridItem.Control = Me.DataGrid
        Me.GridItem.Location = New System.Drawing.Point(0, 26)
        Me.GridItem.Name = "GridItem"
        Me.GridItem.Size = New System.Drawing.Size(770, 392)
        Me.GridItem.TextSize = New System.Drawing.Size(0, 0)
        Me.GridItem.TextVisible = False
        '
        'ButtonItem
        '
        Me.ButtonItem.Control = Me.RefreshButton
        Me.ButtonItem.Location = New System.Drawing.Point(155, 0)
        Me.ButtonItem.Name = "ButtonItem"
        Me.ButtonItem.Size = New System.Drawing.Size(132, 26)
        Me.ButtonItem.TextSize = New System.Drawing.Size(0, 0)
        Me.ButtonItem.TextVisible = False
        '
        'YearItem
        '
        Me.YearItem.Control = Me.YearSelector
        Me.YearItem.Location = New System.Drawing.Point(0, 0)
        Me.YearItem.Name = "YearItem"
        Me.YearItem.Size = New System.Drawing.Size(155, 26)
        Me.YearItem.Text = "Año"
        Me.YearItem.TextSize = New System.Drawing.Size(23, 13)
        '
        'SpacerItem
        '
        Me.SpacerItem.AllowHotTrack = False
        Me.SpacerItem.Location = New System.Drawing.Point(287, 0)
        Me.SpacerItem.Name = "SpacerItem"
        Me.SpacerItem.Size = New System.Drawing.Size(483, 26)
        Me.SpacerItem.TextSize = New System.Drawing.Size(0, 0)
        '
        'CancelationForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(790, 599)
        Me.DescripcionFormulario = "Liberar UUID que no se consumieron"
        Me.FechaCreacionFormulario = New Date(2019, 5, 15, 9, 22, 47, 0)
        Me.KeyPreview = True
        Me.Name = "CancelationForm"
        Me.ProgramadorAutor = "Ing. Mario Fuentes Ortiz"
        Me.Text = "Liberar UUID que no se consumieron"
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClientPanel.ResumeLayout(False)
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FormLayout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FormLayout.ResumeLayout(False)
        CType(Me.MonthSelector.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YearSelector.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MonthItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RootGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ButtonItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YearItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpacerItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MainPage As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents FormLayout As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents DataGrid As DevExpress.XtraGrid.GridControl
    Friend WithEvents DataView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents RootGroup As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents GridItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ReservedItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RefreshButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents MonthSelector As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents YearSelector As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents MonthItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ButtonItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents YearItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SpacerItem As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents IdColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents UuidColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RequestedGuardatasColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents AvailableGuardatasColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RfcIssuerColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RfcColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DateColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents AmountColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ExportButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents FindButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ToolsGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents NotesColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DetailColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents AddressColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents TaxColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents TotalColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents KeyColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents StatusColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ReceiverColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ReceiverRfcColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ResultColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SatelliteReportButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ViewXmlButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ReportGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents ReasonColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents HintController As DevExpress.Utils.ToolTipController
    Friend WithEvents CheckColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents AboutButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PlaceholderButton As DevExpress.XtraBars.BarButtonItem
End Class
