Imports LORVAVEX.MINETRA.CoreFoundation.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.Facturak.EntityObjects
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.PROCNASA.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.Facturak
Imports LORVAVEX.PROCNASA.BackgroundTask
Imports LORVAVEX.MINETRA.eFacturasWinForms
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.Windows
Imports LORVAVEX.PROCNASA.Controls
Imports LORVAVEX.PROCNASA.Windows
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.Facturak

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial NotInheritable Class CancellationForm2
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
        Dim GridLevelNode1 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem5 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipTitleItem4 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CancellationForm2))
        Dim SuperToolTip2 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem2 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem2 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip3 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem6 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem3 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipTitleItem3 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Me.CancellationView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.CancellationRequestDateColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CancellationUuidColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CancellationReceiverRfcColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CancellationClientNumberColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CancellationNameColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CancellationStatusColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CancellationGrid = New DevExpress.XtraGrid.GridControl()
        Me.DetailsView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.DetailsTaxRegistrationColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DetailsIssuerColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DetailsReceiverRfcColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DetailsClientNumberColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DetailsIssueDateColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DetailsTotalColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DetailsCancellationStatusColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DetailsFolioColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DetailsSubtotalColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DetailsCancellationTotalColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DetailsStatusColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DetailsNoteColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DetailsUuidColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DetailsCertificationDateColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DetailsPacColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DetailsSatCertificateColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DetailsComplementChainColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DetailsStatusDescriptionColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DetailsCancelColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DetailsCheckEdit = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.DetailsSeriesColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.SelectCheckEdit = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.MainCheckEdit = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.StatusCheckEdit = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.LayoutControl = New DevExpress.XtraLayout.LayoutControl()
        Me.SecondaryGrid = New DevExpress.XtraGrid.GridControl()
        Me.SecondaryView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.SecondaryIssuerColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.SecondarySeriesColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.SecondaryAccountNumberColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.SecondaryTaxRegistrationColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.SecondaryTotalColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.SecondaryCancellationStatusColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.SecondaryFolioColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.SecondarySubtotalColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.SecondaryCheckEdit = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.RootLayoutGroup = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.SecondaryLayoutItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.CancellationLayoutItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutSplitter = New DevExpress.XtraLayout.SplitterItem()
        Me.MainPage = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.MainPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.ImportExcelButton = New DevExpress.XtraBars.BarButtonItem()
        Me.ActionsPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.AcceptCancelButton = New DevExpress.XtraBars.BarButtonItem()
        Me.RejectCancelButton = New DevExpress.XtraBars.BarButtonItem()
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClientPanel.SuspendLayout()
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CancellationView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CancellationGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DetailsView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DetailsCheckEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SelectCheckEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MainCheckEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusCheckEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl.SuspendLayout()
        CType(Me.SecondaryGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SecondaryView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SecondaryCheckEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RootLayoutGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SecondaryLayoutItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CancellationLayoutItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutSplitter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.ExpandCollapseItem.Id = 0
        Me.RibbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.AcceptCancelButton, Me.RejectCancelButton, Me.ImportExcelButton})
        Me.RibbonControl.MaxItemId = 13
        Me.RibbonControl.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.MainPage})
        Me.RibbonControl.Size = New System.Drawing.Size(790, 130)
        Me.RibbonControl.Toolbar.ShowCustomizeItem = False
        '
        'ClientPanel
        '
        Me.ClientPanel.Controls.Add(Me.LayoutControl)
        Me.ClientPanel.Location = New System.Drawing.Point(0, 130)
        Me.ClientPanel.Size = New System.Drawing.Size(790, 438)
        '
        'GeneralSmallImageCollection
        '
        Me.GeneralSmallImageCollection.ImageStream = CType(resources.GetObject("GeneralSmallImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.GeneralSmallImageCollection.Images.SetKeyName(0, "enabled_check_box.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(1, "disbaled_check_box.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(2, "download.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(3, "document-send.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(4, "")
        '
        'CancellationView
        '
        Me.CancellationView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.CancellationRequestDateColumn, Me.CancellationUuidColumn, Me.CancellationReceiverRfcColumn, Me.CancellationClientNumberColumn, Me.CancellationNameColumn, Me.CancellationStatusColumn})
        Me.CancellationView.GridControl = Me.CancellationGrid
        Me.CancellationView.Name = "GridView2"
        Me.CancellationView.OptionsBehavior.Editable = False
        Me.CancellationView.OptionsBehavior.ReadOnly = True
        Me.CancellationView.OptionsView.ShowGroupPanel = False
        '
        'CancellationRequestDateColumn
        '
        Me.CancellationRequestDateColumn.Caption = "Fecha Solicitud"
        Me.CancellationRequestDateColumn.DisplayFormat.FormatString = "g"
        Me.CancellationRequestDateColumn.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.CancellationRequestDateColumn.FieldName = "Q_FechaSolicitud"
        Me.CancellationRequestDateColumn.Name = "Q_FechaSolicitud"
        Me.CancellationRequestDateColumn.Visible = True
        Me.CancellationRequestDateColumn.VisibleIndex = 0
        '
        'CancellationUuidColumn
        '
        Me.CancellationUuidColumn.Caption = "UUID"
        Me.CancellationUuidColumn.FieldName = "UUID"
        Me.CancellationUuidColumn.Name = "UUID"
        Me.CancellationUuidColumn.Visible = True
        Me.CancellationUuidColumn.VisibleIndex = 1
        '
        'CancellationReceiverRfcColumn
        '
        Me.CancellationReceiverRfcColumn.Caption = "RFCReceptor"
        Me.CancellationReceiverRfcColumn.FieldName = "RFCReceptor"
        Me.CancellationReceiverRfcColumn.Name = "RFCReceptor"
        Me.CancellationReceiverRfcColumn.Visible = True
        Me.CancellationReceiverRfcColumn.VisibleIndex = 2
        '
        'CancellationClientNumberColumn
        '
        Me.CancellationClientNumberColumn.Caption = "NumCliente"
        Me.CancellationClientNumberColumn.FieldName = "NumCliente"
        Me.CancellationClientNumberColumn.Name = "NumCliente"
        Me.CancellationClientNumberColumn.Visible = True
        Me.CancellationClientNumberColumn.VisibleIndex = 3
        '
        'CancellationNameColumn
        '
        Me.CancellationNameColumn.Caption = "Folio"
        Me.CancellationNameColumn.FieldName = "Folio"
        Me.CancellationNameColumn.Name = "Nombre"
        Me.CancellationNameColumn.Visible = True
        Me.CancellationNameColumn.VisibleIndex = 4
        '
        'CancellationStatusColumn
        '
        Me.CancellationStatusColumn.Caption = "EstatusCancelacion"
        Me.CancellationStatusColumn.FieldName = "EstatusCancelacion"
        Me.CancellationStatusColumn.Name = "EstatusCancelacion"
        '
        'GridLevelNode1
        '
        GridLevelNode1.LevelTemplate = Me.CancellationView
        GridLevelNode1.RelationName = "FK_Detalles"
        '
        'CancellationGrid
        '
        Me.CancellationGrid.LevelTree.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {GridLevelNode1})
        Me.CancellationGrid.Location = New System.Drawing.Point(401, 12)
        Me.CancellationGrid.MainView = Me.DetailsView
        Me.CancellationGrid.MenuManager = Me.RibbonControl
        Me.CancellationGrid.Name = "GridControl2"
        Me.CancellationGrid.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.SelectCheckEdit, Me.MainCheckEdit, Me.DetailsCheckEdit})
        Me.CancellationGrid.Size = New System.Drawing.Size(377, 414)
        Me.CancellationGrid.TabIndex = 7
        Me.CancellationGrid.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.DetailsView, Me.CancellationView})
        '
        'DetailsView
        '
        Me.DetailsView.Appearance.Preview.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DetailsView.Appearance.Preview.ForeColor = System.Drawing.Color.Black
        Me.DetailsView.Appearance.Preview.Options.UseFont = True
        Me.DetailsView.Appearance.Preview.Options.UseForeColor = True
        Me.DetailsView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.DetailsTaxRegistrationColumn, Me.DetailsIssuerColumn, Me.DetailsReceiverRfcColumn, Me.DetailsClientNumberColumn, Me.DetailsIssueDateColumn, Me.DetailsTotalColumn, Me.DetailsCancellationStatusColumn, Me.DetailsFolioColumn, Me.DetailsSubtotalColumn, Me.DetailsCancellationTotalColumn, Me.DetailsStatusColumn, Me.DetailsNoteColumn, Me.DetailsUuidColumn, Me.DetailsCertificationDateColumn, Me.DetailsPacColumn, Me.DetailsSatCertificateColumn, Me.DetailsComplementChainColumn, Me.DetailsStatusDescriptionColumn, Me.DetailsCancelColumn, Me.DetailsSeriesColumn})
        Me.DetailsView.GridControl = Me.CancellationGrid
        Me.DetailsView.Name = "GridView1"
        Me.DetailsView.OptionsBehavior.Editable = False
        Me.DetailsView.OptionsSelection.CheckBoxSelectorColumnWidth = 60
        Me.DetailsView.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.DetailsView.OptionsSelection.MultiSelect = True
        Me.DetailsView.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.DetailsView.OptionsSelection.ShowCheckBoxSelectorInColumnHeader = DevExpress.Utils.DefaultBoolean.[True]
        Me.DetailsView.OptionsSelection.ShowCheckBoxSelectorInGroupRow = DevExpress.Utils.DefaultBoolean.[True]
        Me.DetailsView.OptionsView.AutoCalcPreviewLineCount = True
        Me.DetailsView.OptionsView.BestFitMode = DevExpress.XtraGrid.Views.Grid.GridBestFitMode.Full
        Me.DetailsView.OptionsView.ColumnAutoWidth = False
        Me.DetailsView.OptionsView.ShowFooter = True
        Me.DetailsView.OptionsView.ShowPreview = True
        Me.DetailsView.OptionsView.ShowPreviewRowLines = DevExpress.Utils.DefaultBoolean.[False]
        Me.DetailsView.OptionsView.ShowViewCaption = True
        Me.DetailsView.PreviewFieldName = "DescripcionEstatus"
        Me.DetailsView.ViewCaption = "Facturas"
        '
        'DetailsTaxRegistrationColumn
        '
        Me.DetailsTaxRegistrationColumn.Caption = "NumRegIdTrib"
        Me.DetailsTaxRegistrationColumn.FieldName = "NumRegIdTrib"
        Me.DetailsTaxRegistrationColumn.Name = "NumRegIdTrib"
        '
        'DetailsIssuerColumn
        '
        Me.DetailsIssuerColumn.Caption = "Proveedor"
        Me.DetailsIssuerColumn.FieldName = "Emisor"
        Me.DetailsIssuerColumn.Name = "Emisor"
        Me.DetailsIssuerColumn.Visible = True
        Me.DetailsIssuerColumn.VisibleIndex = 4
        Me.DetailsIssuerColumn.Width = 86
        '
        'DetailsReceiverRfcColumn
        '
        Me.DetailsReceiverRfcColumn.Caption = "RFCReceptor"
        Me.DetailsReceiverRfcColumn.FieldName = "RFCReceptor"
        Me.DetailsReceiverRfcColumn.Name = "NumCuenta"
        Me.DetailsReceiverRfcColumn.Visible = True
        Me.DetailsReceiverRfcColumn.VisibleIndex = 5
        Me.DetailsReceiverRfcColumn.Width = 62
        '
        'DetailsClientNumberColumn
        '
        Me.DetailsClientNumberColumn.Caption = "NumCliente"
        Me.DetailsClientNumberColumn.FieldName = "NumCliente"
        Me.DetailsClientNumberColumn.Name = "Estatus"
        Me.DetailsClientNumberColumn.Visible = True
        Me.DetailsClientNumberColumn.VisibleIndex = 6
        Me.DetailsClientNumberColumn.Width = 71
        '
        'DetailsIssueDateColumn
        '
        Me.DetailsIssueDateColumn.Caption = "Fecha Emisión"
        Me.DetailsIssueDateColumn.FieldName = "FechaEmision"
        Me.DetailsIssueDateColumn.Name = "Proveedor"
        Me.DetailsIssueDateColumn.Visible = True
        Me.DetailsIssueDateColumn.VisibleIndex = 7
        Me.DetailsIssueDateColumn.Width = 113
        '
        'DetailsTotalColumn
        '
        Me.DetailsTotalColumn.Caption = "Total"
        Me.DetailsTotalColumn.FieldName = "Total"
        Me.DetailsTotalColumn.Name = "Serie"
        Me.DetailsTotalColumn.Visible = True
        Me.DetailsTotalColumn.VisibleIndex = 8
        Me.DetailsTotalColumn.Width = 94
        '
        'DetailsCancellationStatusColumn
        '
        Me.DetailsCancellationStatusColumn.Caption = "Estatus Cancel."
        Me.DetailsCancellationStatusColumn.FieldName = "EstatusCancelacion"
        Me.DetailsCancellationStatusColumn.Name = "Folio"
        Me.DetailsCancellationStatusColumn.Visible = True
        Me.DetailsCancellationStatusColumn.VisibleIndex = 9
        Me.DetailsCancellationStatusColumn.Width = 94
        '
        'DetailsFolioColumn
        '
        Me.DetailsFolioColumn.Caption = "Folio"
        Me.DetailsFolioColumn.FieldName = "Folio"
        Me.DetailsFolioColumn.Name = "SubTotal"
        Me.DetailsFolioColumn.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Count, "Folio", "#0 Cancelar")})
        Me.DetailsFolioColumn.Visible = True
        Me.DetailsFolioColumn.VisibleIndex = 10
        Me.DetailsFolioColumn.Width = 94
        '
        'DetailsSubtotalColumn
        '
        Me.DetailsSubtotalColumn.Caption = "SubTotal"
        Me.DetailsSubtotalColumn.DisplayFormat.FormatString = "c"
        Me.DetailsSubtotalColumn.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.DetailsSubtotalColumn.FieldName = "SubTotal"
        Me.DetailsSubtotalColumn.Name = "TotalISR"
        Me.DetailsSubtotalColumn.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "SubTotal", "c")})
        Me.DetailsSubtotalColumn.Visible = True
        Me.DetailsSubtotalColumn.VisibleIndex = 11
        Me.DetailsSubtotalColumn.Width = 94
        '
        'DetailsCancellationTotalColumn
        '
        Me.DetailsCancellationTotalColumn.Caption = "TotalCancelacion"
        Me.DetailsCancellationTotalColumn.DisplayFormat.FormatString = "g"
        Me.DetailsCancellationTotalColumn.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DetailsCancellationTotalColumn.FieldName = "TotalCancelacion"
        Me.DetailsCancellationTotalColumn.Name = "TotalIVA"
        Me.DetailsCancellationTotalColumn.Visible = True
        Me.DetailsCancellationTotalColumn.VisibleIndex = 2
        Me.DetailsCancellationTotalColumn.Width = 94
        '
        'DetailsStatusColumn
        '
        Me.DetailsStatusColumn.Caption = "Estatus"
        Me.DetailsStatusColumn.DisplayFormat.FormatString = "g"
        Me.DetailsStatusColumn.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DetailsStatusColumn.FieldName = "EstatusCancelacion"
        Me.DetailsStatusColumn.Name = "TotalRetencion"
        Me.DetailsStatusColumn.Visible = True
        Me.DetailsStatusColumn.VisibleIndex = 3
        Me.DetailsStatusColumn.Width = 94
        '
        'DetailsNoteColumn
        '
        Me.DetailsNoteColumn.Caption = "Cancelar"
        Me.DetailsNoteColumn.FieldName = gkcFacturasCancelacion_Estatus
        Me.DetailsNoteColumn.Name = "TotalCFDI"
        Me.DetailsNoteColumn.Width = 130
        '
        'DetailsUuidColumn
        '
        Me.DetailsUuidColumn.AppearanceCell.Font = New System.Drawing.Font("Verdana", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.DetailsUuidColumn.AppearanceCell.Options.UseFont = True
        Me.DetailsUuidColumn.Caption = "UUID"
        Me.DetailsUuidColumn.FieldName = "UUID"
        Me.DetailsUuidColumn.Name = "UUID2"
        Me.DetailsUuidColumn.Visible = True
        Me.DetailsUuidColumn.VisibleIndex = 1
        Me.DetailsUuidColumn.Width = 120
        '
        'DetailsCertificationDateColumn
        '
        Me.DetailsCertificationDateColumn.Caption = "FechaCert"
        Me.DetailsCertificationDateColumn.FieldName = "FechaCert"
        Me.DetailsCertificationDateColumn.Name = "FechaCert"
        '
        'DetailsPacColumn
        '
        Me.DetailsPacColumn.Caption = "PAC"
        Me.DetailsPacColumn.FieldName = "PAC"
        Me.DetailsPacColumn.Name = "PAC"
        '
        'DetailsSatCertificateColumn
        '
        Me.DetailsSatCertificateColumn.Caption = "NoCertificadoSAT"
        Me.DetailsSatCertificateColumn.FieldName = "NoCertificadoSAT"
        Me.DetailsSatCertificateColumn.Name = "NoCertificadoSAT"
        '
        'DetailsComplementChainColumn
        '
        Me.DetailsComplementChainColumn.Caption = "CadenaComplemento"
        Me.DetailsComplementChainColumn.FieldName = "CadenaComplemento"
        Me.DetailsComplementChainColumn.Name = "CadenaComplemento"
        '
        'DetailsStatusDescriptionColumn
        '
        Me.DetailsStatusDescriptionColumn.Caption = "DescripcionEstatus"
        Me.DetailsStatusDescriptionColumn.FieldName = "DescripcionEstatus"
        Me.DetailsStatusDescriptionColumn.Name = "DescripcionEstatus"
        Me.DetailsStatusDescriptionColumn.OptionsEditForm.Visible = DevExpress.Utils.DefaultBoolean.[False]
        '
        'DetailsCancelColumn
        '
        Me.DetailsCancelColumn.Caption = "ID"
        Me.DetailsCancelColumn.ColumnEdit = Me.DetailsCheckEdit
        Me.DetailsCancelColumn.FieldName = "Cancelar"
        Me.DetailsCancelColumn.Name = "IdEBookComprobantes"
        '
        'DetailsCheckEdit
        '
        Me.DetailsCheckEdit.AutoHeight = False
        Me.DetailsCheckEdit.DisplayValueChecked = "Seleccionado"
        Me.DetailsCheckEdit.DisplayValueGrayed = "-"
        Me.DetailsCheckEdit.DisplayValueUnchecked = "Cancelar"
        Me.DetailsCheckEdit.Name = "RepositoryItemCheckEdit4"
        '
        'DetailsSeriesColumn
        '
        Me.DetailsSeriesColumn.Caption = "Serie"
        Me.DetailsSeriesColumn.FieldName = "Serie"
        Me.DetailsSeriesColumn.Name = "FechaEmision"
        '
        'SelectCheckEdit
        '
        Me.SelectCheckEdit.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Style14
        Me.SelectCheckEdit.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Flat
        Me.SelectCheckEdit.Name = "RepositoryItemCheckEdit3"
        Me.SelectCheckEdit.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.Unchecked
        '
        'MainCheckEdit
        '
        Me.MainCheckEdit.AutoHeight = False
        Me.MainCheckEdit.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Style14
        Me.MainCheckEdit.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Flat
        Me.MainCheckEdit.Name = "RepositoryItemCheckEdit2"
        Me.MainCheckEdit.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.Unchecked
        '
        'StatusCheckEdit
        '
        Me.StatusCheckEdit.AutoHeight = False
        Me.StatusCheckEdit.DisplayValueChecked = "Seleccionado"
        Me.StatusCheckEdit.DisplayValueGrayed = "-"
        Me.StatusCheckEdit.DisplayValueUnchecked = "Cancelar"
        Me.StatusCheckEdit.Name = "RepositoryItemCheckEdit1"
        '
        'LayoutControl
        '
        Me.LayoutControl.Controls.Add(Me.SecondaryGrid)
        Me.LayoutControl.Controls.Add(Me.CancellationGrid)
        Me.LayoutControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl.Name = "LayoutControl1"
        Me.LayoutControl.OptionsView.UseDefaultDragAndDropRendering = False
        Me.LayoutControl.Root = Me.RootLayoutGroup
        Me.LayoutControl.Size = New System.Drawing.Size(790, 438)
        Me.LayoutControl.TabIndex = 0
        Me.LayoutControl.Text = "LayoutControl1"
        '
        'SecondaryGrid
        '
        Me.SecondaryGrid.Location = New System.Drawing.Point(12, 12)
        Me.SecondaryGrid.MainView = Me.SecondaryView
        Me.SecondaryGrid.MenuManager = Me.RibbonControl
        Me.SecondaryGrid.Name = "GridControl1"
        Me.SecondaryGrid.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.SecondaryCheckEdit})
        Me.SecondaryGrid.Size = New System.Drawing.Size(380, 414)
        Me.SecondaryGrid.TabIndex = 5
        Me.SecondaryGrid.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.SecondaryView})
        '
        'SecondaryView
        '
        Me.SecondaryView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.SecondaryIssuerColumn, Me.SecondarySeriesColumn, Me.SecondaryAccountNumberColumn, Me.SecondaryTaxRegistrationColumn, Me.SecondaryTotalColumn, Me.SecondaryCancellationStatusColumn, Me.SecondaryFolioColumn, Me.SecondarySubtotalColumn})
        Me.SecondaryView.GridControl = Me.SecondaryGrid
        Me.SecondaryView.GroupSummary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Count, "Folio", Nothing, "#0 Facturas"), New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Count, "Folio", Me.SecondaryFolioColumn, "#0 Cancelar")})
        Me.SecondaryView.Name = "GridView4"
        Me.SecondaryView.OptionsBehavior.Editable = False
        Me.SecondaryView.OptionsBehavior.ReadOnly = True
        Me.SecondaryView.OptionsSelection.CheckBoxSelectorColumnWidth = 30
        Me.SecondaryView.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.SecondaryView.OptionsSelection.ShowCheckBoxSelectorInGroupRow = DevExpress.Utils.DefaultBoolean.[False]
        Me.SecondaryView.OptionsView.ShowFooter = True
        Me.SecondaryView.OptionsView.ShowPreview = True
        Me.SecondaryView.OptionsView.ShowViewCaption = True
        Me.SecondaryView.PreviewFieldName = "Seleccionado"
        Me.SecondaryView.ViewCaption = "Facturas"
        '
        'SecondaryIssuerColumn
        '
        Me.SecondaryIssuerColumn.Caption = "Emisor"
        Me.SecondaryIssuerColumn.FieldName = "Emisor"
        Me.SecondaryIssuerColumn.Name = "Emisor2"
        Me.SecondaryIssuerColumn.Visible = True
        Me.SecondaryIssuerColumn.VisibleIndex = 2
        '
        'SecondarySeriesColumn
        '
        Me.SecondarySeriesColumn.Caption = "Serie"
        Me.SecondarySeriesColumn.FieldName = "Serie"
        Me.SecondarySeriesColumn.Name = "Serie2"
        Me.SecondarySeriesColumn.Visible = True
        Me.SecondarySeriesColumn.VisibleIndex = 3
        '
        'SecondaryAccountNumberColumn
        '
        Me.SecondaryAccountNumberColumn.Caption = "NumCuenta"
        Me.SecondaryAccountNumberColumn.FieldName = "NumCuenta"
        Me.SecondaryAccountNumberColumn.Name = "Fecha"
        Me.SecondaryAccountNumberColumn.Visible = True
        Me.SecondaryAccountNumberColumn.VisibleIndex = 4
        '
        'SecondaryTaxRegistrationColumn
        '
        Me.SecondaryTaxRegistrationColumn.Caption = "NumRegIdTrib"
        Me.SecondaryTaxRegistrationColumn.FieldName = "NumRegIdTrib"
        Me.SecondaryTaxRegistrationColumn.Name = "Total"
        Me.SecondaryTaxRegistrationColumn.Visible = True
        Me.SecondaryTaxRegistrationColumn.VisibleIndex = 5
        '
        'SecondaryTotalColumn
        '
        Me.SecondaryTotalColumn.Caption = "Total"
        Me.SecondaryTotalColumn.FieldName = "Total"
        Me.SecondaryTotalColumn.Name = "SecondaryTotalColumn"
        Me.SecondaryTotalColumn.Visible = True
        Me.SecondaryTotalColumn.VisibleIndex = 0
        '
        'SecondaryCancellationStatusColumn
        '
        Me.SecondaryCancellationStatusColumn.Caption = "EstatusCancelacion"
        Me.SecondaryCancellationStatusColumn.FieldName = "EstatusCancelacion"
        Me.SecondaryCancellationStatusColumn.Name = "SecondaryCancellationStatusColumn"
        Me.SecondaryCancellationStatusColumn.Visible = True
        Me.SecondaryCancellationStatusColumn.VisibleIndex = 1
        '
        'SecondaryFolioColumn
        '
        Me.SecondaryFolioColumn.Caption = "Folio"
        Me.SecondaryFolioColumn.FieldName = "Folio"
        Me.SecondaryFolioColumn.Name = "TotalCancelacion"
        Me.SecondaryFolioColumn.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Count, "Folio", "#0 Cancelar")})
        Me.SecondaryFolioColumn.Visible = True
        Me.SecondaryFolioColumn.VisibleIndex = 6
        '
        'SecondarySubtotalColumn
        '
        Me.SecondarySubtotalColumn.Caption = "SubTotal"
        Me.SecondarySubtotalColumn.FieldName = "SubTotal"
        Me.SecondarySubtotalColumn.Name = "UsuarioElaboro"
        Me.SecondarySubtotalColumn.Visible = True
        Me.SecondarySubtotalColumn.VisibleIndex = 7
        '
        'SecondaryCheckEdit
        '
        Me.SecondaryCheckEdit.AutoHeight = False
        Me.SecondaryCheckEdit.DisplayValueChecked = "Cancelar"
        Me.SecondaryCheckEdit.DisplayValueGrayed = "-"
        Me.SecondaryCheckEdit.DisplayValueUnchecked = "Mantener"
        Me.SecondaryCheckEdit.Name = "RepositoryItemCheckEdit5"
        Me.SecondaryCheckEdit.Tag = ""
        '
        'RootLayoutGroup
        '
        Me.RootLayoutGroup.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.RootLayoutGroup.GroupBordersVisible = False
        Me.RootLayoutGroup.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.SecondaryLayoutItem, Me.CancellationLayoutItem, Me.LayoutSplitter})
        Me.RootLayoutGroup.Name = "Root"
        Me.RootLayoutGroup.Size = New System.Drawing.Size(790, 438)
        Me.RootLayoutGroup.TextVisible = False
        '
        'SecondaryLayoutItem
        '
        Me.SecondaryLayoutItem.Control = Me.SecondaryGrid
        Me.SecondaryLayoutItem.Location = New System.Drawing.Point(0, 0)
        Me.SecondaryLayoutItem.Name = "LayoutControlItem3"
        Me.SecondaryLayoutItem.Size = New System.Drawing.Size(384, 418)
        Me.SecondaryLayoutItem.TextSize = New System.Drawing.Size(0, 0)
        Me.SecondaryLayoutItem.TextVisible = False
        '
        'CancellationLayoutItem
        '
        Me.CancellationLayoutItem.Control = Me.CancellationGrid
        Me.CancellationLayoutItem.Location = New System.Drawing.Point(389, 0)
        Me.CancellationLayoutItem.Name = "LayoutControlItem4"
        Me.CancellationLayoutItem.Size = New System.Drawing.Size(381, 418)
        Me.CancellationLayoutItem.TextSize = New System.Drawing.Size(0, 0)
        Me.CancellationLayoutItem.TextVisible = False
        '
        'LayoutSplitter
        '
        Me.LayoutSplitter.AllowHotTrack = True
        Me.LayoutSplitter.Location = New System.Drawing.Point(384, 0)
        Me.LayoutSplitter.Name = "SplitterItem1"
        Me.LayoutSplitter.Size = New System.Drawing.Size(5, 418)
        '
        'MainPage
        '
        Me.MainPage.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.MainPageGroup, Me.ActionsPageGroup})
        Me.MainPage.Name = "RibbonPage1"
        Me.MainPage.Text = "Operaciones"
        '
        'MainPageGroup
        '
        Me.MainPageGroup.ItemLinks.Add(Me.ImportExcelButton)
        Me.MainPageGroup.Name = "RibbonPageGroup1"
        Me.MainPageGroup.Text = "Facturas"
        '
        'ImportExcelButton
        '
        Me.ImportExcelButton.Caption = "Actualizar"
        Me.ImportExcelButton.Id = 12
        Me.ImportExcelButton.ImageOptions.LargeImage = UiResources.GetBitmapOne()
        Me.ImportExcelButton.Name = "BarButtonItemRefresh"
        ToolTipTitleItem5.Text = "Actualizar"
        ToolTipItem1.LeftIndent = 6
        ToolTipItem1.Text = "Actualiza la lista de valores de los catálogos de trabajo."
        ToolTipTitleItem4.LeftIndent = 6
        ToolTipTitleItem4.Text = "Ctrl + Shift + P"
        SuperToolTip1.Items.Add(ToolTipTitleItem5)
        SuperToolTip1.Items.Add(ToolTipItem1)
        SuperToolTip1.Items.Add(ToolTipTitleItem4)
        Me.ImportExcelButton.SuperTip = SuperToolTip1
        '
        'ActionsPageGroup
        '
        Me.ActionsPageGroup.ItemLinks.Add(Me.AcceptCancelButton)
        Me.ActionsPageGroup.ItemLinks.Add(Me.RejectCancelButton)
        Me.ActionsPageGroup.Name = "RibbonPageGroup2"
        Me.ActionsPageGroup.Text = "Cancelar Facturas"
        '
        'AcceptCancelButton
        '
        Me.AcceptCancelButton.Caption = "Enviar Solicitudes de Cancelación"
        Me.AcceptCancelButton.Id = 10
        Me.AcceptCancelButton.ImageOptions.Image = CType(resources.GetObject("BarButtonItemSendCancel.ImageOptions.Image"), System.Drawing.Image)
        Me.AcceptCancelButton.ImageOptions.LargeImage = CType(resources.GetObject("BarButtonItemSendCancel.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.AcceptCancelButton.Name = "BarButtonItemSendCancel"
        ToolTipTitleItem2.Text = "Enviar Solicitudes de Cancelación"
        ToolTipItem2.LeftIndent = 6
        ToolTipItem2.Text = "Se envia la Lista para cargar las Solicitudes de Cancelación"
        ToolTipTitleItem1.LeftIndent = 6
        ToolTipTitleItem1.Text = "Ctrl + Shift + P"
        SuperToolTip2.Items.Add(ToolTipTitleItem2)
        SuperToolTip2.Items.Add(ToolTipItem2)
        SuperToolTip2.Items.Add(ToolTipTitleItem1)
        Me.AcceptCancelButton.SuperTip = SuperToolTip2
        '
        'RejectCancelButton
        '
        Me.RejectCancelButton.Caption = "Quitar Cancelación Definitiva"
        Me.RejectCancelButton.Id = 11
        Me.RejectCancelButton.ImageOptions.Image = CType(resources.GetObject("BarButtonItem1.ImageOptions.Image"), System.Drawing.Image)
        Me.RejectCancelButton.ImageOptions.LargeImage = CType(resources.GetObject("BarButtonItem1.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.RejectCancelButton.Name = "BarButtonItem1"
        ToolTipTitleItem6.Text = "Quitar Cancelación Definitiva"
        ToolTipItem3.LeftIndent = 6
        ToolTipItem3.Text = "Se Envia la Sustitución de Facturas"
        ToolTipTitleItem3.LeftIndent = 6
        ToolTipTitleItem3.Text = "Ctrl + Shift + P"
        SuperToolTip3.Items.Add(ToolTipTitleItem6)
        SuperToolTip3.Items.Add(ToolTipItem3)
        SuperToolTip3.Items.Add(ToolTipTitleItem3)
        Me.RejectCancelButton.SuperTip = SuperToolTip3
        '
        'CancellationForm2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(790, 599)
        Me.DescripcionFormulario = "Cancelar Facturas con asistente"
        Me.FechaCreacionFormulario = New Date(2019, 6, 24, 18, 48, 33, 0)
        Me.KeyPreview = True
        Me.Name = "FRM_CancelacionesWiz"
        Me.ProgramadorAutor = "Programador Ejemplo"
        Me.Text = "Cancelar CFDI"
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClientPanel.ResumeLayout(False)
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CancellationView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CancellationGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DetailsView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DetailsCheckEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SelectCheckEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MainCheckEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusCheckEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl.ResumeLayout(False)
        CType(Me.SecondaryGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SecondaryView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SecondaryCheckEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RootLayoutGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SecondaryLayoutItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CancellationLayoutItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutSplitter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents AcceptCancelButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents MainPage As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents MainPageGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents LayoutControl As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents RootLayoutGroup As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents RejectCancelButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ImportExcelButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ActionsPageGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents StatusCheckEdit As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents CancellationGrid As DevExpress.XtraGrid.GridControl
    Friend WithEvents CancellationView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents CancellationRequestDateColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CancellationUuidColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CancellationReceiverRfcColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CancellationClientNumberColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CancellationNameColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CancellationStatusColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DetailsView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents DetailsTaxRegistrationColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DetailsIssuerColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DetailsReceiverRfcColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DetailsClientNumberColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DetailsIssueDateColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DetailsTotalColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DetailsCancellationStatusColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DetailsFolioColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DetailsSubtotalColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DetailsCancellationTotalColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DetailsStatusColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DetailsNoteColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DetailsUuidColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DetailsCertificationDateColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DetailsPacColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DetailsSatCertificateColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DetailsComplementChainColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DetailsStatusDescriptionColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DetailsCancelColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DetailsCheckEdit As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents DetailsSeriesColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SelectCheckEdit As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents MainCheckEdit As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents CancellationLayoutItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SecondaryGrid As DevExpress.XtraGrid.GridControl
    Friend WithEvents SecondaryView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents SecondaryIssuerColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SecondarySeriesColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SecondaryAccountNumberColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SecondaryTaxRegistrationColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SecondaryCancellationStatusColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SecondaryFolioColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SecondarySubtotalColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SecondaryCheckEdit As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents SecondaryLayoutItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SecondaryTotalColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents LayoutSplitter As DevExpress.XtraLayout.SplitterItem
End Class
