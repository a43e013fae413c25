<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CancellationMonitorForm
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

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CancellationMonitorForm))
        Me.MainPage = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.ToggleGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.StartStopButton = New DevExpress.XtraBars.BarButtonItem()
        Me.SettingsGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.SettingsButton = New DevExpress.XtraBars.BarButtonItem()
        Me.LayoutControl = New DevExpress.XtraLayout.LayoutControl()
        Me.ResultsPanel = New DevExpress.XtraEditors.PanelControl()
        Me.ResultsGrid = New DevExpress.XtraGrid.GridControl()
        Me.ResultsView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.ProjectColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.SupplierRfcColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.SupplierColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ClientColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DateColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ReceptionDateColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.UuidColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CancelDateColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ReasonColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.HiddenColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.StatusColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.LogListView = New System.Windows.Forms.ListView()
        Me.LogColumnHeader = New System.Windows.Forms.ColumnHeader()
        Me.RootGroup = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LogListItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ResultsPanelItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.UnusedButton = New DevExpress.XtraBars.BarButtonItem()
        Me.LargeImages = New DevExpress.Utils.ImageCollection(Me.components)
        Me.TrayIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClientPanel.SuspendLayout()
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl.SuspendLayout()
        CType(Me.ResultsPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ResultsPanel.SuspendLayout()
        CType(Me.ResultsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ResultsView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RootGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LogListItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ResultsPanelItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LargeImages, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.ExpandCollapseItem.Id = 0
        Me.RibbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.SettingsButton, Me.StartStopButton})
        Me.RibbonControl.LargeImages = Me.LargeImages
        Me.RibbonControl.MaxItemId = 12
        Me.RibbonControl.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.MainPage})
        Me.RibbonControl.Size = New System.Drawing.Size(778, 130)
        Me.RibbonControl.Toolbar.ShowCustomizeItem = False
        '
        'ClientPanel
        '
        Me.ClientPanel.Controls.Add(Me.LayoutControl)
        Me.ClientPanel.Location = New System.Drawing.Point(0, 130)
        Me.ClientPanel.Size = New System.Drawing.Size(778, 421)
        Me.ClientPanel.Tag = "form_parent"
        '
        'GeneralSmallImageCollection
        '
        Me.GeneralSmallImageCollection.ImageStream = CType(resources.GetObject("GeneralSmallImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        '
        'MainPage
        '
        Me.MainPage.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.ToggleGroup, Me.SettingsGroup})
        Me.MainPage.Name = "RibbonPage1"
        Me.MainPage.Text = "Control"
        '
        'ToggleGroup
        '
        Me.ToggleGroup.ItemLinks.Add(Me.StartStopButton)
        Me.ToggleGroup.Name = "RibbonPageGroup1"
        Me.ToggleGroup.Text = "Monitor"
        '
        'StartStopButton
        '
        Me.StartStopButton.Caption = "Arrancar"
        Me.StartStopButton.Id = 11
        Me.StartStopButton.ImageOptions.LargeImageIndex = 2
        Me.StartStopButton.Name = "btnMonitorStart"
        Me.StartStopButton.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'SettingsGroup
        '
        Me.SettingsGroup.ItemLinks.Add(Me.SettingsButton)
        Me.SettingsGroup.Name = "btnOcultarVentana"
        Me.SettingsGroup.Text = "Ventana"
        '
        'SettingsButton
        '
        Me.SettingsButton.Caption = "Ventana"
        Me.SettingsButton.Id = 10
        Me.SettingsButton.ImageOptions.LargeImageIndex = 4
        Me.SettingsButton.Name = "btnVerProgramaProceso"
        Me.SettingsButton.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'LayoutControl
        '
        Me.LayoutControl.Controls.Add(Me.ResultsPanel)
        Me.LayoutControl.Controls.Add(Me.LogListView)
        Me.LayoutControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl.Name = "LayoutControl1"
        Me.LayoutControl.OptionsView.UseDefaultDragAndDropRendering = False
        Me.LayoutControl.Root = Me.RootGroup
        Me.LayoutControl.Size = New System.Drawing.Size(778, 421)
        Me.LayoutControl.TabIndex = 0
        Me.LayoutControl.Text = "LayoutControl1"
        '
        'ResultsPanel
        '
        Me.ResultsPanel.Controls.Add(Me.ResultsGrid)
        Me.ResultsPanel.Location = New System.Drawing.Point(12, 269)
        Me.ResultsPanel.Name = "PanelControl1"
        Me.ResultsPanel.Size = New System.Drawing.Size(754, 140)
        Me.ResultsPanel.TabIndex = 6
        Me.ResultsPanel.Visible = False
        '
        'ResultsGrid
        '
        Me.ResultsGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ResultsGrid.Location = New System.Drawing.Point(2, 2)
        Me.ResultsGrid.MainView = Me.ResultsView
        Me.ResultsGrid.MenuManager = Me.RibbonControl
        Me.ResultsGrid.Name = "GridControl1"
        Me.ResultsGrid.Size = New System.Drawing.Size(750, 136)
        Me.ResultsGrid.TabIndex = 5
        Me.ResultsGrid.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.ResultsView})
        Me.ResultsGrid.Visible = False
        '
        'ResultsView
        '
        Me.ResultsView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.ProjectColumn, Me.SupplierRfcColumn, Me.SupplierColumn, Me.ClientColumn, Me.DateColumn, Me.ReceptionDateColumn, Me.UuidColumn, Me.CancelDateColumn, Me.ReasonColumn, Me.HiddenColumn, Me.StatusColumn})
        Me.ResultsView.GridControl = Me.ResultsGrid
        Me.ResultsView.Name = "GridView1"
        Me.ResultsView.OptionsBehavior.Editable = False
        Me.ResultsView.OptionsBehavior.ReadOnly = True
        Me.ResultsView.OptionsPrint.AutoWidth = False
        Me.ResultsView.OptionsPrint.ExpandAllDetails = True
        Me.ResultsView.OptionsPrint.PrintDetails = True
        Me.ResultsView.OptionsPrint.PrintHorzLines = False
        Me.ResultsView.OptionsPrint.PrintPreview = True
        Me.ResultsView.OptionsPrint.PrintVertLines = False
        Me.ResultsView.OptionsPrint.ShowPrintExportProgress = False
        Me.ResultsView.OptionsView.ColumnAutoWidth = False
        '
        'ProjectColumn
        '
        Me.ProjectColumn.Caption = "Proyecto"
        Me.ProjectColumn.FieldName = "ProjectId"
        Me.ProjectColumn.Name = "GridColumn1"
        Me.ProjectColumn.Visible = True
        Me.ProjectColumn.VisibleIndex = 5
        Me.ProjectColumn.Width = 95
        '
        'SupplierRfcColumn
        '
        Me.SupplierRfcColumn.Caption = "RFC"
        Me.SupplierRfcColumn.FieldName = "RfcProveedor"
        Me.SupplierRfcColumn.Name = "GridColumn2"
        Me.SupplierRfcColumn.Visible = True
        Me.SupplierRfcColumn.VisibleIndex = 6
        Me.SupplierRfcColumn.Width = 94
        '
        'SupplierColumn
        '
        Me.SupplierColumn.Caption = "Proveedor"
        Me.SupplierColumn.FieldName = "Proveedor"
        Me.SupplierColumn.Name = "GridColumn5"
        Me.SupplierColumn.Visible = True
        Me.SupplierColumn.VisibleIndex = 3
        Me.SupplierColumn.Width = 82
        '
        'ClientColumn
        '
        Me.ClientColumn.Caption = "Numero"
        Me.ClientColumn.FieldName = "Numero"
        Me.ClientColumn.Name = "GridColumn3"
        Me.ClientColumn.Visible = True
        Me.ClientColumn.VisibleIndex = 4
        Me.ClientColumn.Width = 95
        '
        'DateColumn
        '
        Me.DateColumn.Caption = "Fecha"
        Me.DateColumn.DisplayFormat.FormatString = "g"
        Me.DateColumn.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DateColumn.FieldName = "Fecha"
        Me.DateColumn.Name = "GridColumn8"
        Me.DateColumn.Visible = True
        Me.DateColumn.VisibleIndex = 2
        Me.DateColumn.Width = 93
        '
        'ReceptionDateColumn
        '
        Me.ReceptionDateColumn.Caption = "Recepción"
        Me.ReceptionDateColumn.DisplayFormat.FormatString = "g"
        Me.ReceptionDateColumn.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.ReceptionDateColumn.FieldName = "FechaDeRecepcion"
        Me.ReceptionDateColumn.Name = "GridColumn9"
        Me.ReceptionDateColumn.Visible = True
        Me.ReceptionDateColumn.VisibleIndex = 0
        Me.ReceptionDateColumn.Width = 165
        '
        'UuidColumn
        '
        Me.UuidColumn.Caption = "UUID"
        Me.UuidColumn.FieldName = "UUID"
        Me.UuidColumn.Name = "GridColumn4"
        Me.UuidColumn.Visible = True
        Me.UuidColumn.VisibleIndex = 7
        Me.UuidColumn.Width = 116
        '
        'CancelDateColumn
        '
        Me.CancelDateColumn.Caption = "FechaCancelacion"
        Me.CancelDateColumn.FieldName = "FechaCancelacion"
        Me.CancelDateColumn.Name = "GridColumn6"
        Me.CancelDateColumn.Visible = True
        Me.CancelDateColumn.VisibleIndex = 8
        Me.CancelDateColumn.Width = 81
        '
        'ReasonColumn
        '
        Me.ReasonColumn.Caption = "Motivo"
        Me.ReasonColumn.FieldName = "Motivo"
        Me.ReasonColumn.Name = "GridColumn7"
        Me.ReasonColumn.Visible = True
        Me.ReasonColumn.VisibleIndex = 9
        Me.ReasonColumn.Width = 270
        '
        'HiddenColumn
        '
        Me.HiddenColumn.Caption = GRD_CANCELACION_COLUMN
        Me.HiddenColumn.FieldName = GRD_CANCELACION_COLUMN
        Me.HiddenColumn.Name = "grdAttachedFile"
        Me.HiddenColumn.Width = 122
        '
        'StatusColumn
        '
        Me.StatusColumn.Caption = GRD_CANCELACION_COLUMN
        Me.StatusColumn.FieldName = GRD_CANCELACION_COLUMN_NAME
        Me.StatusColumn.Name = "GridColumn10"
        Me.StatusColumn.Visible = True
        Me.StatusColumn.VisibleIndex = 1
        Me.StatusColumn.Width = 130
        '
        'LogListView
        '
        Me.LogListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.LogColumnHeader})
        Me.LogListView.Location = New System.Drawing.Point(12, 12)
        Me.LogListView.Name = "lvwResultsLog"
        Me.LogListView.Size = New System.Drawing.Size(754, 253)
        Me.LogListView.TabIndex = 4
        Me.LogListView.UseCompatibleStateImageBehavior = False
        Me.LogListView.View = System.Windows.Forms.View.Details
        '
        'LogColumnHeader
        '
        Me.LogColumnHeader.Text = "Estatus"
        Me.LogColumnHeader.Width = 500
        '
        'RootGroup
        '
        Me.RootGroup.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.RootGroup.GroupBordersVisible = False
        Me.RootGroup.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LogListItem, Me.ResultsPanelItem})
        Me.RootGroup.Name = "Root"
        Me.RootGroup.Size = New System.Drawing.Size(778, 421)
        Me.RootGroup.TextVisible = False
        '
        'LogListItem
        '
        Me.LogListItem.Control = Me.LogListView
        Me.LogListItem.Location = New System.Drawing.Point(0, 0)
        Me.LogListItem.Name = "LayoutControlItem1"
        Me.LogListItem.Size = New System.Drawing.Size(758, 257)
        Me.LogListItem.TextSize = New System.Drawing.Size(0, 0)
        Me.LogListItem.TextVisible = False
        '
        'ResultsPanelItem
        '
        Me.ResultsPanelItem.Control = Me.ResultsPanel
        Me.ResultsPanelItem.Location = New System.Drawing.Point(0, 257)
        Me.ResultsPanelItem.Name = "LayoutControlItem2"
        Me.ResultsPanelItem.Size = New System.Drawing.Size(758, 144)
        Me.ResultsPanelItem.TextSize = New System.Drawing.Size(0, 0)
        Me.ResultsPanelItem.TextVisible = False
        Me.ResultsPanelItem.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'UnusedButton
        '
        Me.UnusedButton.Caption = "Arrancar"
        Me.UnusedButton.Id = 9
        Me.UnusedButton.Name = "btnMonitor"
        Me.UnusedButton.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'LargeImages
        '
        Me.LargeImages.ImageSize = New System.Drawing.Size(32, 32)
        Me.LargeImages.ImageStream = CType(resources.GetObject("ImageCollection1.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.LargeImages.Images.SetKeyName(0, "nasalogo.ico")
        Me.LargeImages.Images.SetKeyName(1, "Users16x16.ico")
        Me.LargeImages.Images.SetKeyName(2, "sheet_16px.ico")
        Me.LargeImages.Images.SetKeyName(3, "sheet_16px_2.ico")
        Me.LargeImages.Images.SetKeyName(4, "sheet_16px_3.ico")
        '
        'TrayIcon
        '
        Me.TrayIcon.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.TrayIcon.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.TrayIcon.Text = "Servicio de cancelación de comprobantes"
        '
        'CancellationMonitorForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(778, 582)
        Me.Name = "MW"
        Me.Text = "Servicio de cancelación de comprobantes y notas"
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClientPanel.ResumeLayout(False)
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl.ResumeLayout(False)
        CType(Me.ResultsPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResultsPanel.ResumeLayout(False)
        CType(Me.ResultsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ResultsView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RootGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LogListItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ResultsPanelItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LargeImages, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SettingsButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents MainPage As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents ToggleGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents SettingsGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents LayoutControl As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LogListView As System.Windows.Forms.ListView
    Friend WithEvents RootGroup As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LogListItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents UnusedButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents StartStopButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents LogColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents ResultsGrid As DevExpress.XtraGrid.GridControl
    Friend WithEvents ResultsView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents ProjectColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SupplierRfcColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SupplierColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ClientColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DateColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ReceptionDateColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents UuidColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CancelDateColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ReasonColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents HiddenColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents StatusColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ResultsPanel As DevExpress.XtraEditors.PanelControl
    Friend WithEvents ResultsPanelItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LargeImages As DevExpress.Utils.ImageCollection
    Friend WithEvents TrayIcon As System.Windows.Forms.NotifyIcon
End Class
