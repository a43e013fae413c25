<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CancellationRequestForm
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

    Friend WithEvents CancelItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents MainPage As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents MainPageGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents LayoutHost As DevExpress.XtraLayout.LayoutControl

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CancellationRequestForm))
        Me.MainPage = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.MainPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.CancelItem = New DevExpress.XtraBars.BarButtonItem()
        Me.ExitItem = New DevExpress.XtraBars.BarButtonItem()
        Me.LayoutHost = New DevExpress.XtraLayout.LayoutControl()
        Me.NoteBox = New System.Windows.Forms.TextBox()
        Me.InvoiceGrid = New DevExpress.XtraGrid.GridControl()
        Me.InvoiceGridView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.IssuerRfcColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.UuidColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RequestDateColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.IssuerNameColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.IssueDateColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.TotalColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.StatusColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.IssuerEmailColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ReferenceColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CancelReasonColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.NoteColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ReferenceEdit = New DevExpress.XtraEditors.TextEdit()
        Me.SearchButton = New DevExpress.XtraEditors.SimpleButton()
        Me.RootGroup = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ReferenceItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SearchButtonItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.GridItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.TopSpacerItem = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.BottomSpacerItem = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.NoteItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ReasonEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ReasonItem = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClientPanel.SuspendLayout()
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutHost, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutHost.SuspendLayout()
        CType(Me.InvoiceGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InvoiceGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReferenceEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RootGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReferenceItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchButtonItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TopSpacerItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BottomSpacerItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NoteItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReasonEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReasonItem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.ApplicationButtonImageOptions.Image = CType(resources.GetObject("RibbonControl.ApplicationButtonImageOptions.Image"), System.Drawing.Image)
        Me.RibbonControl.ExpandCollapseItem.Id = 0
        Me.RibbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.CancelItem, Me.ExitItem})
        Me.RibbonControl.MaxItemId = 11
        Me.RibbonControl.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.MainPage})
        Me.RibbonControl.SearchEditItem.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.RibbonControl.SearchEditItem.EditWidth = 150
        Me.RibbonControl.SearchEditItem.Id = -5000
        Me.RibbonControl.SearchEditItem.ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        Me.RibbonControl.Size = New System.Drawing.Size(835, 141)
        Me.RibbonControl.Toolbar.ShowCustomizeItem = False
        '
        'ClientPanel
        '
        Me.ClientPanel.Controls.Add(Me.LayoutHost)
        Me.ClientPanel.Location = New System.Drawing.Point(0, 141)
        Me.ClientPanel.Size = New System.Drawing.Size(835, 473)
        '
        'GeneralSmallImageCollection
        '
        Me.GeneralSmallImageCollection.ImageStream = CType(resources.GetObject("GeneralSmallImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.GeneralSmallImageCollection.Images.SetKeyName(0, "No_Existe.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(1, "ebook_logo.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(2, "ejecutar.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(3, "Menu_Tema_actualizar.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(4, "Salir.png")
        '
        'RepositoryItemProgressBar1
        '
        '
        'MainPage
        '
        Me.MainPage.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.MainPageGroup})
        Me.MainPage.Name = "__rpPagina"
        Me.MainPage.Text = "Principal"
        '
        'MainPageGroup
        '
        Me.MainPageGroup.ItemLinks.Add(Me.CancelItem)
        Me.MainPageGroup.ItemLinks.Add(Me.ExitItem)
        Me.MainPageGroup.Name = "__rpgBiosTemas"
        Me.MainPageGroup.Text = "Solicitudes de Cancelación"
        '
        'CancelItem
        '
        Me.CancelItem.Caption = "Responder Cancelación"
        Me.CancelItem.Id = 9
        Me.CancelItem.ImageOptions.Image = UiResources.GetBitmapNine()
        Me.CancelItem.Name = "__btnBaseDatosSalir"
        Me.CancelItem.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'ExitItem
        '
        Me.ExitItem.Caption = "Salir"
        Me.ExitItem.Id = 10
        Me.ExitItem.ImageOptions.Image = CType(resources.GetObject("__btnMotivoCancelacion.ImageOptions.Image"), System.Drawing.Image)
        Me.ExitItem.ImageOptions.LargeImage = CType(resources.GetObject("__btnMotivoCancelacion.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.ExitItem.Name = "__btnMotivoCancelacion"
        '
        'LayoutHost
        '
        Me.LayoutHost.Controls.Add(Me.ReasonEdit)
        Me.LayoutHost.Controls.Add(Me.NoteBox)
        Me.LayoutHost.Controls.Add(Me.InvoiceGrid)
        Me.LayoutHost.Controls.Add(Me.ReferenceEdit)
        Me.LayoutHost.Controls.Add(Me.SearchButton)
        Me.LayoutHost.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutHost.Location = New System.Drawing.Point(0, 0)
        Me.LayoutHost.Name = "LayoutControl1"
        Me.LayoutHost.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(716, 89, 650, 400)
        Me.LayoutHost.Root = Me.RootGroup
        Me.LayoutHost.Size = New System.Drawing.Size(835, 473)
        Me.LayoutHost.TabIndex = 0
        Me.LayoutHost.Text = "LayoutControl1"
        '
        'NoteBox
        '
        Me.NoteBox.Location = New System.Drawing.Point(148, 12)
        Me.NoteBox.Multiline = True
        Me.NoteBox.Name = "__txtNote"
        Me.NoteBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.NoteBox.Size = New System.Drawing.Size(675, 44)
        Me.NoteBox.TabIndex = 8
        '
        'InvoiceGrid
        '
        Me.InvoiceGrid.Location = New System.Drawing.Point(12, 153)
        Me.InvoiceGrid.MainView = Me.InvoiceGridView
        Me.InvoiceGrid.MenuManager = Me.RibbonControl
        Me.InvoiceGrid.Name = "__grdControl"
        Me.InvoiceGrid.Size = New System.Drawing.Size(811, 308)
        Me.InvoiceGrid.TabIndex = 7
        Me.InvoiceGrid.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.InvoiceGridView})
        '
        'InvoiceGridView
        '
        Me.InvoiceGridView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.IssuerRfcColumn, Me.UuidColumn, Me.RequestDateColumn, Me.IssuerNameColumn, Me.IssueDateColumn, Me.TotalColumn, Me.StatusColumn, Me.IssuerEmailColumn, Me.ReferenceColumn, Me.CancelReasonColumn, Me.NoteColumn})
        Me.InvoiceGridView.GridControl = Me.InvoiceGrid
        Me.InvoiceGridView.GroupCount = 1
        Me.InvoiceGridView.Name = "__grdView"
        Me.InvoiceGridView.OptionsView.AutoCalcPreviewLineCount = True
        Me.InvoiceGridView.OptionsView.ColumnAutoWidth = False
        Me.InvoiceGridView.OptionsView.ShowPreview = True
        Me.InvoiceGridView.OptionsView.ShowViewCaption = True
        Me.InvoiceGridView.PreviewFieldName = "MensajeErrorProcess"
        Me.InvoiceGridView.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.IssuerRfcColumn, DevExpress.Data.ColumnSortOrder.Ascending)})
        Me.InvoiceGridView.ViewCaption = "Solicitudes de cancelación por procesar"
        '
        'IssuerRfcColumn
        '
        Me.IssuerRfcColumn.Caption = "RFC Emisor"
        Me.IssuerRfcColumn.FieldName = "RFC Emisor"
        Me.IssuerRfcColumn.Name = "__transmitter"
        Me.IssuerRfcColumn.Visible = True
        Me.IssuerRfcColumn.VisibleIndex = 0
        '
        'UuidColumn
        '
        Me.UuidColumn.Caption = "UUID Factura"
        Me.UuidColumn.FieldName = "UUID"
        Me.UuidColumn.Name = "__folio"
        Me.UuidColumn.OptionsColumn.AllowEdit = False
        Me.UuidColumn.Visible = True
        Me.UuidColumn.VisibleIndex = 0
        '
        'RequestDateColumn
        '
        Me.RequestDateColumn.Caption = "Fecha Solicitud"
        Me.RequestDateColumn.FieldName = "Fecha Solicitudud"
        Me.RequestDateColumn.Name = "__requestDate"
        Me.RequestDateColumn.OptionsColumn.AllowEdit = False
        Me.RequestDateColumn.Visible = True
        Me.RequestDateColumn.VisibleIndex = 1
        '
        'IssuerNameColumn
        '
        Me.IssuerNameColumn.Caption = "Razón Social Emisor"
        Me.IssuerNameColumn.FieldName = "Razón Social Emisor"
        Me.IssuerNameColumn.Name = "__razonEmisor"
        Me.IssuerNameColumn.OptionsColumn.AllowEdit = False
        Me.IssuerNameColumn.Visible = True
        Me.IssuerNameColumn.VisibleIndex = 2
        '
        'IssueDateColumn
        '
        Me.IssueDateColumn.Caption = "Fecha Emisión"
        Me.IssueDateColumn.FieldName = "Fecha de Emisión"
        Me.IssueDateColumn.Name = "__dateEmision"
        Me.IssueDateColumn.OptionsColumn.AllowEdit = False
        Me.IssueDateColumn.Visible = True
        Me.IssueDateColumn.VisibleIndex = 3
        '
        'TotalColumn
        '
        Me.TotalColumn.Caption = "Total"
        Me.TotalColumn.FieldName = "Total"
        Me.TotalColumn.Name = "__total"
        Me.TotalColumn.OptionsColumn.AllowEdit = False
        Me.TotalColumn.Visible = True
        Me.TotalColumn.VisibleIndex = 4
        '
        'StatusColumn
        '
        Me.StatusColumn.Caption = "Estatus CANCEMAS"
        Me.StatusColumn.FieldName = "Estatus"
        Me.StatusColumn.Name = "__estatus"
        Me.StatusColumn.OptionsColumn.AllowEdit = False
        Me.StatusColumn.Visible = True
        Me.StatusColumn.VisibleIndex = 5
        '
        'IssuerEmailColumn
        '
        Me.IssuerEmailColumn.Caption = "Email Responsable Emisor"
        Me.IssuerEmailColumn.FieldName = "Email Emisor"
        Me.IssuerEmailColumn.Name = "__email"
        Me.IssuerEmailColumn.Visible = True
        Me.IssuerEmailColumn.VisibleIndex = 6
        '
        'ReferenceColumn
        '
        Me.ReferenceColumn.Caption = "Salida SAT (XML)"
        Me.ReferenceColumn.FieldName = "SalidaSAT"
        Me.ReferenceColumn.Name = "__nombre"
        Me.ReferenceColumn.Visible = True
        Me.ReferenceColumn.VisibleIndex = 7
        '
        'CancelReasonColumn
        '
        Me.CancelReasonColumn.Caption = "Motivo de Cancelación"
        Me.CancelReasonColumn.FieldName = "Motivo De Cancelación"
        Me.CancelReasonColumn.Name = "__cancelationMotivo"
        Me.CancelReasonColumn.Visible = True
        Me.CancelReasonColumn.VisibleIndex = 8
        '
        'NoteColumn
        '
        Me.NoteColumn.Caption = "MensajeErrorProcess"
        Me.NoteColumn.FieldName = "MensajeErrorProcess"
        Me.NoteColumn.Name = "__output"
        '
        'ReferenceEdit
        '
        Me.ReferenceEdit.Location = New System.Drawing.Point(148, 60)
        Me.ReferenceEdit.MenuManager = Me.RibbonControl
        Me.ReferenceEdit.Name = "__textEdit1"
        Me.ReferenceEdit.Size = New System.Drawing.Size(675, 20)
        Me.ReferenceEdit.StyleController = Me.LayoutHost
        Me.ReferenceEdit.TabIndex = 5
        '
        'SearchButton
        '
        Me.SearchButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SearchButton.ImageOptions.Image = UiResources.GetBitmapEight()
        Me.SearchButton.Location = New System.Drawing.Point(608, 108)
        Me.SearchButton.Name = "__btnSearch"
        Me.SearchButton.Size = New System.Drawing.Size(215, 22)
        Me.SearchButton.StyleController = Me.LayoutHost
        Me.SearchButton.TabIndex = 6
        Me.SearchButton.Text = "Reponder solicitud de cancelación"
        '
        'RootGroup
        '
        Me.RootGroup.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.RootGroup.GroupBordersVisible = False
        Me.RootGroup.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ReferenceItem, Me.SearchButtonItem, Me.GridItem, Me.TopSpacerItem, Me.BottomSpacerItem, Me.NoteItem, Me.ReasonItem})
        Me.RootGroup.Name = "Root"
        Me.RootGroup.Size = New System.Drawing.Size(835, 473)
        Me.RootGroup.TextVisible = False
        '
        'ReferenceItem
        '
        Me.ReferenceItem.AppearanceItemCaption.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ReferenceItem.AppearanceItemCaption.ForeColor = System.Drawing.Color.Black
        Me.ReferenceItem.AppearanceItemCaption.Options.UseFont = True
        Me.ReferenceItem.AppearanceItemCaption.Options.UseForeColor = True
        Me.ReferenceItem.Control = Me.ReferenceEdit
        Me.ReferenceItem.Location = New System.Drawing.Point(0, 48)
        Me.ReferenceItem.Name = "__lciBaseDatos"
        Me.ReferenceItem.Size = New System.Drawing.Size(815, 24)
        Me.ReferenceItem.Text = "Conexión:"
        Me.ReferenceItem.TextSize = New System.Drawing.Size(133, 13)
        '
        'SearchButtonItem
        '
        Me.SearchButtonItem.Control = Me.SearchButton
        Me.SearchButtonItem.Location = New System.Drawing.Point(596, 96)
        Me.SearchButtonItem.Name = "__lciBSalir"
        Me.SearchButtonItem.Size = New System.Drawing.Size(219, 26)
        Me.SearchButtonItem.TextSize = New System.Drawing.Size(0, 0)
        Me.SearchButtonItem.TextVisible = False
        '
        'GridItem
        '
        Me.GridItem.Control = Me.InvoiceGrid
        Me.GridItem.Location = New System.Drawing.Point(0, 141)
        Me.GridItem.Name = "__lciContactos"
        Me.GridItem.Size = New System.Drawing.Size(815, 312)
        Me.GridItem.TextSize = New System.Drawing.Size(0, 0)
        Me.GridItem.TextVisible = False
        '
        'TopSpacerItem
        '
        Me.TopSpacerItem.AllowHotTrack = False
        Me.TopSpacerItem.Location = New System.Drawing.Point(0, 96)
        Me.TopSpacerItem.Name = "__emptySpaceItem3"
        Me.TopSpacerItem.Size = New System.Drawing.Size(596, 26)
        Me.TopSpacerItem.TextSize = New System.Drawing.Size(0, 0)
        '
        'BottomSpacerItem
        '
        Me.BottomSpacerItem.AllowHotTrack = False
        Me.BottomSpacerItem.Location = New System.Drawing.Point(0, 122)
        Me.BottomSpacerItem.Name = "__emptySpaceItem1"
        Me.BottomSpacerItem.Size = New System.Drawing.Size(815, 19)
        Me.BottomSpacerItem.TextSize = New System.Drawing.Size(0, 0)
        '
        'NoteItem
        '
        Me.NoteItem.AppearanceItemCaption.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.NoteItem.AppearanceItemCaption.ForeColor = System.Drawing.Color.Red
        Me.NoteItem.AppearanceItemCaption.Options.UseFont = True
        Me.NoteItem.AppearanceItemCaption.Options.UseForeColor = True
        Me.NoteItem.Control = Me.NoteBox
        Me.NoteItem.CustomizationFormText = "__lciSearchBox"
        Me.NoteItem.Location = New System.Drawing.Point(0, 0)
        Me.NoteItem.Name = "__lciSearchBox"
        Me.NoteItem.Size = New System.Drawing.Size(815, 48)
        Me.NoteItem.Text = "NOTA: "
        Me.NoteItem.TextSize = New System.Drawing.Size(133, 13)
        '
        'ReasonEdit
        '
        Me.ReasonEdit.Location = New System.Drawing.Point(148, 84)
        Me.ReasonEdit.MenuManager = Me.RibbonControl
        Me.ReasonEdit.Name = "__textEdit2"
        Me.ReasonEdit.Size = New System.Drawing.Size(675, 20)
        Me.ReasonEdit.StyleController = Me.LayoutHost
        Me.ReasonEdit.TabIndex = 9
        '
        'ReasonItem
        '
        Me.ReasonItem.Control = Me.ReasonEdit
        Me.ReasonItem.Location = New System.Drawing.Point(0, 72)
        Me.ReasonItem.Name = "__lciNote"
        Me.ReasonItem.Size = New System.Drawing.Size(815, 24)
        Me.ReasonItem.Text = "Motivo a Procesar: "
        Me.ReasonItem.TextSize = New System.Drawing.Size(133, 13)
        '
        'CancellationRequestForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(835, 638)
        Me.DescripcionFormulario = "ADMINISTRADOR DE CANCELACIONES DE SOLICITUDES (CANCELADECFDI)"
        Me.FechaCreacionFormulario = New Date(2021, 2, 9, 19, 21, 29, 0)
        Me.IconOptions.Icon = CType(resources.GetObject("AdministradorCancelaciones.IconOptions.Icon"), System.Drawing.Icon)
        Me.IconOptions.ShowIcon = False
        Me.KeyPreview = True
        Me.Name = "AdministradorCancelaciones"
        Me.ProgramadorAutor = "Ing. Carlos Ruiz López"
        Me.Text = "ADMINISTRADOR DE SOLICITUDES DE CANCELACIONES (CancelaNET)"
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClientPanel.ResumeLayout(False)
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutHost, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutHost.ResumeLayout(False)
        CType(Me.InvoiceGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InvoiceGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReferenceEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RootGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReferenceItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchButtonItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TopSpacerItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BottomSpacerItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NoteItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReasonEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReasonItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ReferenceEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents SearchButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents RootGroup As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ReferenceItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SearchButtonItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents InvoiceGrid As DevExpress.XtraGrid.GridControl
    Friend WithEvents InvoiceGridView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents UuidColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RequestDateColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents IssuerNameColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents IssueDateColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents TotalColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents StatusColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents IssuerEmailColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CancelReasonColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents TopSpacerItem As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents BottomSpacerItem As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents IssuerRfcColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents NoteBox As System.Windows.Forms.TextBox
    Friend WithEvents NoteItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ExitItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ReferenceColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents NoteColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ReasonEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ReasonItem As DevExpress.XtraLayout.LayoutControlItem
End Class
