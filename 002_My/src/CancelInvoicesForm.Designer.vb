<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CancelInvoicesForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipTitleItem2 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip2 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem3 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem2 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipTitleItem4 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CancelInvoicesForm))
        Dim SuperToolTip3 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem5 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem3 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipTitleItem6 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Me.MainGrid = New DevExpress.XtraGrid.GridControl()
        Me.MainView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.IssuerNameColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ReceiverRfcColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.SeriesColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.FolioColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.IssueDateColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.IssuerRfcColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.TotalColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.UuidColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CancelledColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CancelledCheckEdit = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.ObservationsColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.StatusColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CancelableColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CancellationStatusColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.MainPage = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.MainPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.CancelSelectionButton = New DevExpress.XtraBars.BarButtonItem()
        Me.ImportExcelButton = New DevExpress.XtraBars.BarButtonItem()
        Me.GetInvoicesButton = New DevExpress.XtraBars.BarButtonItem()
        Me.LargeImages = New DevExpress.Utils.ImageCollection(Me.components)
        Me.MainLayout = New DevExpress.XtraLayout.LayoutControl()
        Me.ProgressBar = New DevExpress.XtraEditors.ProgressBarControl()
        Me.RootGroup = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.GridItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ProgressItem = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClientPanel.SuspendLayout()
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MainGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MainView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CancelledCheckEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LargeImages, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MainLayout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainLayout.SuspendLayout()
        CType(Me.ProgressBar.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RootGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProgressItem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.ExpandCollapseItem.Id = 0
        Me.RibbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.ImportExcelButton, Me.CancelSelectionButton, Me.GetInvoicesButton})
        Me.RibbonControl.LargeImages = Me.LargeImages
        Me.RibbonControl.MaxItemId = 13
        Me.RibbonControl.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.MainPage})
        Me.RibbonControl.Size = New System.Drawing.Size(778, 130)
        Me.RibbonControl.Toolbar.ShowCustomizeItem = False
        '
        'ClientPanel
        '
        Me.ClientPanel.Controls.Add(Me.MainLayout)
        Me.ClientPanel.Location = New System.Drawing.Point(0, 130)
        Me.ClientPanel.Size = New System.Drawing.Size(778, 421)
        '
        'GeneralSmallImageCollection
        '
        Me.GeneralSmallImageCollection.ImageStream = CType(resources.GetObject("GeneralSmallImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.GeneralSmallImageCollection.Images.SetKeyName(0, "information.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(1, "Button-Cancel-icon24.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(2, "Break.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(3, "Clear.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(4, "Shutdown-icon24.png")
        '
        'MainGrid
        '
        Me.MainGrid.Location = New System.Drawing.Point(7, 7)
        Me.MainGrid.MainView = Me.MainView
        Me.MainGrid.MenuManager = Me.RibbonControl
        Me.MainGrid.Name = "MainDataGridControl"
        Me.MainGrid.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.CancelledCheckEdit})
        Me.MainGrid.Size = New System.Drawing.Size(764, 387)
        Me.MainGrid.TabIndex = 0
        Me.MainGrid.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.MainView})
        '
        'MainView
        '
        Me.MainView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.IssuerNameColumn, Me.ReceiverRfcColumn, Me.SeriesColumn, Me.FolioColumn, Me.IssueDateColumn, Me.IssuerRfcColumn, Me.TotalColumn, Me.UuidColumn, Me.CancelledColumn, Me.ObservationsColumn, Me.StatusColumn, Me.CancelableColumn, Me.CancellationStatusColumn})
        Me.MainView.GridControl = Me.MainGrid
        Me.MainView.GroupSummary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Count, "Total", Nothing, "{0}"), New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Sum, "Total", Me.TotalColumn, "Total = {0:N2}")})
        Me.MainView.Name = "MainView"
        Me.MainView.OptionsBehavior.Editable = False
        Me.MainView.OptionsBehavior.ReadOnly = True
        Me.MainView.OptionsSelection.CheckBoxSelectorColumnWidth = 30
        Me.MainView.OptionsSelection.MultiSelect = True
        Me.MainView.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.MainView.OptionsSelection.ShowCheckBoxSelectorInGroupRow = DevExpress.Utils.DefaultBoolean.[True]
        Me.MainView.OptionsView.ShowFooter = True
        Me.MainView.OptionsView.ShowGroupPanel = False
        Me.MainView.OptionsView.ShowPreview = True
        Me.MainView.OptionsView.ShowViewCaption = True
        Me.MainView.PreviewFieldName = "Observaciones"
        Me.MainView.ViewCaption = "Comprobantes en base de caja"
        '
        'IssuerNameColumn
        '
        Me.IssuerNameColumn.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.IssuerNameColumn.AppearanceHeader.Options.UseFont = True
        Me.IssuerNameColumn.Caption = "NombreEmisor"
        Me.IssuerNameColumn.FieldName = "NombreEmisor"
        Me.IssuerNameColumn.Name = "GridColumn6"
        Me.IssuerNameColumn.Visible = True
        Me.IssuerNameColumn.VisibleIndex = 1
        '
        'ReceiverRfcColumn
        '
        Me.ReceiverRfcColumn.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ReceiverRfcColumn.AppearanceHeader.Options.UseFont = True
        Me.ReceiverRfcColumn.Caption = "RFCReceptor"
        Me.ReceiverRfcColumn.FieldName = "RFCReceptor"
        Me.ReceiverRfcColumn.Name = "GridColumn7"
        Me.ReceiverRfcColumn.Visible = True
        Me.ReceiverRfcColumn.VisibleIndex = 2
        '
        'SeriesColumn
        '
        Me.SeriesColumn.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.SeriesColumn.AppearanceHeader.Options.UseFont = True
        Me.SeriesColumn.Caption = "Serie"
        Me.SeriesColumn.FieldName = "Serie"
        Me.SeriesColumn.Name = "gcSerie"
        Me.SeriesColumn.Visible = True
        Me.SeriesColumn.VisibleIndex = 3
        '
        'FolioColumn
        '
        Me.FolioColumn.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.FolioColumn.AppearanceHeader.Options.UseFont = True
        Me.FolioColumn.Caption = "Folio"
        Me.FolioColumn.FieldName = "Folio"
        Me.FolioColumn.Name = "GridColumn3"
        Me.FolioColumn.Visible = True
        Me.FolioColumn.VisibleIndex = 4
        '
        'IssueDateColumn
        '
        Me.IssueDateColumn.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.IssueDateColumn.AppearanceHeader.Options.UseFont = True
        Me.IssueDateColumn.Caption = "FechaEmision"
        Me.IssueDateColumn.FieldName = "FechaEmision"
        Me.IssueDateColumn.Name = "GridColumn4"
        Me.IssueDateColumn.Visible = True
        Me.IssueDateColumn.VisibleIndex = 5
        '
        'IssuerRfcColumn
        '
        Me.IssuerRfcColumn.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.IssuerRfcColumn.AppearanceHeader.Options.UseFont = True
        Me.IssuerRfcColumn.Caption = "RFCEmisor"
        Me.IssuerRfcColumn.FieldName = "RFCEmisor"
        Me.IssuerRfcColumn.Name = "GridColumn5"
        Me.IssuerRfcColumn.Visible = True
        Me.IssuerRfcColumn.VisibleIndex = 6
        '
        'TotalColumn
        '
        Me.TotalColumn.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.TotalColumn.AppearanceHeader.Options.UseFont = True
        Me.TotalColumn.Caption = "Total"
        Me.TotalColumn.FieldName = "Total"
        Me.TotalColumn.Name = "GridColumn11"
        Me.TotalColumn.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "Total", "Total = {0:N2}")})
        Me.TotalColumn.Visible = True
        Me.TotalColumn.VisibleIndex = 7
        '
        'UuidColumn
        '
        Me.UuidColumn.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.UuidColumn.AppearanceHeader.Options.UseFont = True
        Me.UuidColumn.Caption = "UUID"
        Me.UuidColumn.FieldName = "UUID"
        Me.UuidColumn.Name = "GridColumn9"
        Me.UuidColumn.Visible = True
        Me.UuidColumn.VisibleIndex = 8
        '
        'CancelledColumn
        '
        Me.CancelledColumn.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CancelledColumn.AppearanceHeader.Options.UseFont = True
        Me.CancelledColumn.Caption = "Cancelado"
        Me.CancelledColumn.ColumnEdit = Me.CancelledCheckEdit
        Me.CancelledColumn.FieldName = "Cancelado"
        Me.CancelledColumn.Name = "GridColumn12"
        Me.CancelledColumn.Visible = True
        Me.CancelledColumn.VisibleIndex = 9
        '
        'CancelledCheckEdit
        '
        Me.CancelledCheckEdit.AutoHeight = False
        Me.CancelledCheckEdit.DisplayValueChecked = "Cancelado"
        Me.CancelledCheckEdit.DisplayValueGrayed = ""
        Me.CancelledCheckEdit.DisplayValueUnchecked = "No cancelado"
        Me.CancelledCheckEdit.Name = "CheckEdit2"
        Me.CancelledCheckEdit.Tag = String.Empty
        '
        'ObservationsColumn
        '
        Me.ObservationsColumn.Caption = "Observaciones"
        Me.ObservationsColumn.FieldName = "Observaciones"
        Me.ObservationsColumn.Name = "GridColumn13"
        '
        'StatusColumn
        '
        Me.StatusColumn.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic)
        Me.StatusColumn.AppearanceHeader.Options.UseFont = True
        Me.StatusColumn.Caption = "Estatus"
        Me.StatusColumn.FieldName = "Estatus"
        Me.StatusColumn.Name = "GridColumn10"
        Me.StatusColumn.Visible = True
        Me.StatusColumn.VisibleIndex = 10
        '
        'CancelableColumn
        '
        Me.CancelableColumn.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CancelableColumn.AppearanceHeader.Options.UseFont = True
        Me.CancelableColumn.Caption = "EsCancelable"
        Me.CancelableColumn.FieldName = "EsCancelable"
        Me.CancelableColumn.Name = "GridColumn16"
        Me.CancelableColumn.Visible = True
        Me.CancelableColumn.VisibleIndex = 11
        '
        'CancellationStatusColumn
        '
        Me.CancellationStatusColumn.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic)
        Me.CancellationStatusColumn.AppearanceHeader.Options.UseFont = True
        Me.CancellationStatusColumn.Caption = "EstatusCancelacion"
        Me.CancellationStatusColumn.FieldName = "EstatusCancelacion"
        Me.CancellationStatusColumn.Name = "GridColumn17"
        Me.CancellationStatusColumn.Visible = True
        Me.CancellationStatusColumn.VisibleIndex = 12
        '
        'MainPage
        '
        Me.MainPage.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.MainPageGroup})
        Me.MainPage.Name = "RibbonPage2"
        Me.MainPage.Text = "Cancelar"
        '
        'MainPageGroup
        '
        Me.MainPageGroup.ItemLinks.Add(Me.CancelSelectionButton)
        Me.MainPageGroup.ItemLinks.Add(Me.ImportExcelButton)
        Me.MainPageGroup.ItemLinks.Add(Me.GetInvoicesButton)
        Me.MainPageGroup.Name = "RibbonPageGroup1"
        Me.MainPageGroup.Text = "Cancelar"
        '
        'CancelSelectionButton
        '
        Me.CancelSelectionButton.Caption = "Cancelar"
        Me.CancelSelectionButton.Id = 11
        Me.CancelSelectionButton.ImageOptions.LargeImageIndex = 0
        Me.CancelSelectionButton.Name = "BarButtonItem1"
        ToolTipTitleItem1.Text = "Cancelar selección"
        ToolTipItem1.LeftIndent = 6
        ToolTipItem1.Text = "Cancelar comprobantes seleccionados del listado"
        ToolTipTitleItem2.LeftIndent = 6
        ToolTipTitleItem2.Text = "Presione F1 para obtener ayuda"
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        SuperToolTip1.Items.Add(ToolTipItem1)
        SuperToolTip1.Items.Add(ToolTipTitleItem2)
        Me.CancelSelectionButton.SuperTip = SuperToolTip1
        '
        'ImportExcelButton
        '
        Me.ImportExcelButton.Caption = "Importar comprobante"
        Me.ImportExcelButton.Id = 9
        Me.ImportExcelButton.ImageOptions.LargeImageIndex = 2
        Me.ImportExcelButton.Name = "ImportZButtonItem"
        ToolTipTitleItem3.Text = "Importar comprobante"
        ToolTipItem2.LeftIndent = 6
        ToolTipItem2.Text = "Importar comprobante desde documento Excel"
        ToolTipTitleItem4.LeftIndent = 6
        ToolTipTitleItem4.Text = "Presione F1 para obtener ayuda"
        SuperToolTip2.Items.Add(ToolTipTitleItem3)
        SuperToolTip2.Items.Add(ToolTipItem2)
        SuperToolTip2.Items.Add(ToolTipTitleItem4)
        Me.ImportExcelButton.SuperTip = SuperToolTip2
        '
        'GetInvoicesButton
        '
        Me.GetInvoicesButton.Caption = "Obtener comprobantes"
        Me.GetInvoicesButton.Id = 12
        Me.GetInvoicesButton.ImageOptions.LargeImage = CType(resources.GetObject("BarButtonItem3.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.GetInvoicesButton.Name = "BarButtonItem3"
        ToolTipTitleItem5.Text = "Obtener comprobantes"
        ToolTipItem3.LeftIndent = 6
        ToolTipItem3.Text = "Obtener comprobantes vigentes"
        ToolTipTitleItem6.LeftIndent = 6
        ToolTipTitleItem6.Text = "Presione F1 para obtener ayuda"
        SuperToolTip3.Items.Add(ToolTipTitleItem5)
        SuperToolTip3.Items.Add(ToolTipItem3)
        SuperToolTip3.Items.Add(ToolTipTitleItem6)
        Me.GetInvoicesButton.SuperTip = SuperToolTip3
        '
        'LargeImages
        '
        Me.LargeImages.ImageSize = New System.Drawing.Size(32, 32)
        Me.LargeImages.ImageStream = CType(resources.GetObject("LargeImageCollection1.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.LargeImages.Images.SetKeyName(0, "xls.png")
        Me.LargeImages.Images.SetKeyName(1, "zip.png")
        Me.LargeImages.Images.SetKeyName(2, "xml.png")
        '
        'MainLayout
        '
        Me.MainLayout.Controls.Add(Me.ProgressBar)
        Me.MainLayout.Controls.Add(Me.MainGrid)
        Me.MainLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainLayout.Location = New System.Drawing.Point(0, 0)
        Me.MainLayout.Name = "LayoutControl1"
        Me.MainLayout.OptionsView.UseDefaultDragAndDropRendering = False
        Me.MainLayout.Root = Me.RootGroup
        Me.MainLayout.Size = New System.Drawing.Size(778, 421)
        Me.MainLayout.TabIndex = 1
        Me.MainLayout.Text = "LayoutControl1"
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(7, 398)
        Me.ProgressBar.MenuManager = Me.RibbonControl
        Me.ProgressBar.Name = "ProcessBarEditRepositoryItem"
        Me.ProgressBar.Properties.ShowTitle = True
        Me.ProgressBar.Size = New System.Drawing.Size(764, 16)
        Me.ProgressBar.StyleController = Me.MainLayout
        Me.ProgressBar.TabIndex = 4
        '
        'RootGroup
        '
        Me.RootGroup.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.RootGroup.GroupBordersVisible = False
        Me.RootGroup.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.GridItem, Me.ProgressItem})
        Me.RootGroup.Name = "Root"
        Me.RootGroup.Padding = New DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5)
        Me.RootGroup.Size = New System.Drawing.Size(778, 421)
        Me.RootGroup.TextVisible = False
        '
        'GridItem
        '
        Me.GridItem.Control = Me.MainGrid
        Me.GridItem.Location = New System.Drawing.Point(0, 0)
        Me.GridItem.Name = "LayoutControlItem1"
        Me.GridItem.Size = New System.Drawing.Size(768, 391)
        Me.GridItem.TextSize = New System.Drawing.Size(0, 0)
        Me.GridItem.TextVisible = False
        '
        'ProgressItem
        '
        Me.ProgressItem.Control = Me.ProgressBar
        Me.ProgressItem.Location = New System.Drawing.Point(0, 391)
        Me.ProgressItem.Name = "LayoutControlItem2"
        Me.ProgressItem.Size = New System.Drawing.Size(768, 20)
        Me.ProgressItem.TextSize = New System.Drawing.Size(0, 0)
        Me.ProgressItem.TextVisible = False
        '
        'CancelInvoicesForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(778, 582)
        Me.Name = "frmComprobantesValidaciones"
        Me.Text = "Cancelar Comprobantes"
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClientPanel.ResumeLayout(False)
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MainGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MainView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CancelledCheckEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LargeImages, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MainLayout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainLayout.ResumeLayout(False)
        CType(Me.ProgressBar.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RootGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProgressItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MainGrid As DevExpress.XtraGrid.GridControl
    Friend WithEvents MainView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents ImportExcelButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents LargeImages As DevExpress.Utils.ImageCollection
    Friend WithEvents MainPage As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents MainPageGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents CancelSelectionButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GetInvoicesButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents IssuerNameColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ReceiverRfcColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SeriesColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents FolioColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents IssuerRfcColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents TotalColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents UuidColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents MainLayout As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents ProgressBar As DevExpress.XtraEditors.ProgressBarControl
    Friend WithEvents RootGroup As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents GridItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ProgressItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ObservationsColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CancelledColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CancelledCheckEdit As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents StatusColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CancelableColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CancellationStatusColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents IssueDateColumn As DevExpress.XtraGrid.Columns.GridColumn
End Class
