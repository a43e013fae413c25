<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CancelacionDetailForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CancelacionDetailForm))
        Me.DetailGridView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.gDetFecha = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gDetEstatus = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gDetFolio = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gDetRFC = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gDetUUID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gDetComentarios = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.MainGridControl = New DevExpress.XtraGrid.GridControl()
        Me.MainGridView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.gId = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gSerie = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gFolio = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gRFC = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gEmisor_Name = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gCustomerRFC = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gReceptor_Name = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gRFCEmisor = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gEstatusSAT = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gUUID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gTotal = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gFecha_Acuse = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gVencimiento = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gEstatusCancelacion = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gRespuesta = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gMotivoCancelacion = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gRFCReceptor = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gTipoComprobante = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gFolioNumber = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gObservaciones = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gEnProduccion = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.RepositoryItemCheckEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.RepositoryItemCheckEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.RibbonPage1 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.VerifyBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPageGroup4 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.VerBarSubItem = New DevExpress.XtraBars.BarSubItem()
        Me.RelacionarGuardataButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.VerXmlBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.VerAcuseBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.ExportExcelButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPageGroup5 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RespuestaAceptar = New DevExpress.XtraBars.BarButtonItem()
        Me.RespuestaRechazar = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPageGroup3 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.ShowFindPanelBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.LargeImages = New DevExpress.Utils.ImageCollection(Me.components)
        Me.MainLayoutControl = New DevExpress.XtraLayout.LayoutControl()
        Me.LabelControl13 = New DevExpress.XtraEditors.LabelControl()
        Me.MainLayoutControlGroup = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.MainGridControlItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LabelGrupo1LayoutControlItem = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClientPanel.SuspendLayout()
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DetailGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MainGridControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MainGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LargeImages, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MainLayoutControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainLayoutControl.SuspendLayout()
        CType(Me.MainLayoutControlGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MainGridControlItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelGrupo1LayoutControlItem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.ExpandCollapseItem.Id = 0
        Me.RibbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.VerXmlBarButtonItem, Me.RespuestaAceptar, Me.RespuestaRechazar, Me.ShowFindPanelBarButtonItem, Me.VerifyBarButtonItem, Me.VerAcuseBarButtonItem, Me.RelacionarGuardataButtonItem, Me.VerBarSubItem, Me.ExportExcelButtonItem})
        Me.RibbonControl.LargeImages = Me.LargeImages
        Me.RibbonControl.MaxItemId = 27
        Me.RibbonControl.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage1})
        Me.RibbonControl.Size = New System.Drawing.Size(790, 130)
        Me.RibbonControl.Toolbar.ShowCustomizeItem = False
        '
        'ClientPanel
        '
        Me.ClientPanel.Controls.Add(Me.MainLayoutControl)
        Me.ClientPanel.Location = New System.Drawing.Point(0, 130)
        Me.ClientPanel.Size = New System.Drawing.Size(790, 438)
        '
        'GeneralSmallImageCollection
        '
        Me.GeneralSmallImageCollection.ImageStream = CType(resources.GetObject("GeneralSmallImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        '
        'DetailGridView
        '
        Me.DetailGridView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.gDetFecha, Me.gDetEstatus, Me.gDetFolio, Me.gDetRFC, Me.gDetUUID, Me.gDetComentarios})
        Me.DetailGridView.GridControl = Me.MainGridControl
        Me.DetailGridView.Name = "DetailGridView"
        Me.DetailGridView.OptionsBehavior.Editable = False
        Me.DetailGridView.OptionsBehavior.ReadOnly = True
        Me.DetailGridView.OptionsView.ShowGroupPanel = False
        '
        'gDetFecha
        '
        Me.gDetFecha.Caption = "Fecha"
        Me.gDetFecha.DisplayFormat.FormatString = "dd/MM/yyyy HH:mm"
        Me.gDetFecha.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.gDetFecha.FieldName = "FechaRegistro"
        Me.gDetFecha.Name = "gDetFecha"
        Me.gDetFecha.Visible = True
        Me.gDetFecha.VisibleIndex = 0
        '
        'gDetEstatus
        '
        Me.gDetEstatus.Caption = "Estatus"
        Me.gDetEstatus.FieldName = "EstatusDetalle"
        Me.gDetEstatus.Name = "gDetEstatus"
        Me.gDetEstatus.Visible = True
        Me.gDetEstatus.VisibleIndex = 1
        '
        'gDetFolio
        '
        Me.gDetFolio.Caption = "Folio"
        Me.gDetFolio.FieldName = "FolioDetalle"
        Me.gDetFolio.Name = "gDetFolio"
        Me.gDetFolio.Visible = True
        Me.gDetFolio.VisibleIndex = 2
        '
        'gDetRFC
        '
        Me.gDetRFC.Caption = "RFC"
        Me.gDetRFC.FieldName = "RFCDetalle"
        Me.gDetRFC.Name = "gDetRFC"
        Me.gDetRFC.Visible = True
        Me.gDetRFC.VisibleIndex = 3
        '
        'gDetUUID
        '
        Me.gDetUUID.Caption = "UUID"
        Me.gDetUUID.FieldName = "ComprobanteUUID"
        Me.gDetUUID.Name = "gDetUUID"
        Me.gDetUUID.Visible = True
        Me.gDetUUID.VisibleIndex = 4
        '
        'gDetComentarios
        '
        Me.gDetComentarios.Caption = "Comentarios"
        Me.gDetComentarios.FieldName = "ComentariosDetalle"
        Me.gDetComentarios.Name = "gDetComentarios"
        '
        'MainGridControl
        '
        GridLevelNode1.LevelTemplate = Me.DetailGridView
        GridLevelNode1.RelationName = "Detalle"
        Me.MainGridControl.LevelTree.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {GridLevelNode1})
        Me.MainGridControl.Location = New System.Drawing.Point(2, 19)
        Me.MainGridControl.MainView = Me.MainGridView
        Me.MainGridControl.MenuManager = Me.RibbonControl
        Me.MainGridControl.Name = "MainGridControl"
        Me.MainGridControl.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEdit2, Me.RepositoryItemCheckEdit3, Me.RepositoryItemCheckEdit1})
        Me.MainGridControl.Size = New System.Drawing.Size(786, 417)
        Me.MainGridControl.TabIndex = 7
        Me.MainGridControl.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.MainGridView, Me.DetailGridView})
        '
        'MainGridView
        '
        Me.MainGridView.Appearance.Preview.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Italic)
        Me.MainGridView.Appearance.Preview.ForeColor = System.Drawing.Color.Black
        Me.MainGridView.Appearance.Preview.Options.UseFont = True
        Me.MainGridView.Appearance.Preview.Options.UseForeColor = True
        Me.MainGridView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.gId, Me.gSerie, Me.gFolio, Me.gRFC, Me.gEmisor_Name, Me.gCustomerRFC, Me.gReceptor_Name, Me.gRFCEmisor, Me.gEstatusSAT, Me.gUUID, Me.gTotal, Me.gFecha_Acuse, Me.gVencimiento, Me.gEstatusCancelacion, Me.gRespuesta, Me.gMotivoCancelacion, Me.gRFCReceptor, Me.gTipoComprobante, Me.gFolioNumber, Me.gObservaciones, Me.gEnProduccion})
        Me.MainGridView.GridControl = Me.MainGridControl
        Me.MainGridView.Name = "MainGridView"
        Me.MainGridView.OptionsBehavior.Editable = False
        Me.MainGridView.OptionsSelection.CheckBoxSelectorColumnWidth = 60
        Me.MainGridView.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.MainGridView.OptionsSelection.MultiSelect = True
        Me.MainGridView.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.MainGridView.OptionsSelection.ShowCheckBoxSelectorInColumnHeader = DevExpress.Utils.DefaultBoolean.[True]
        Me.MainGridView.OptionsSelection.ShowCheckBoxSelectorInGroupRow = DevExpress.Utils.DefaultBoolean.[True]
        Me.MainGridView.OptionsView.AutoCalcPreviewLineCount = True
        Me.MainGridView.OptionsView.BestFitMode = DevExpress.XtraGrid.Views.Grid.GridBestFitMode.Full
        Me.MainGridView.OptionsView.ColumnAutoWidth = False
        Me.MainGridView.OptionsView.ShowFooter = True
        Me.MainGridView.OptionsView.ShowPreview = True
        Me.MainGridView.OptionsView.ShowPreviewRowLines = DevExpress.Utils.DefaultBoolean.[False]
        Me.MainGridView.OptionsView.ShowViewCaption = True
        Me.MainGridView.PreviewFieldName = "Observaciones"
        Me.MainGridView.ViewCaption = "Cancelaciones"
        '
        'gId
        '
        Me.gId.Caption = "Id"
        Me.gId.FieldName = "IdCancelacion"
        Me.gId.Name = "gId"
        '
        'gSerie
        '
        Me.gSerie.Caption = "Serie"
        Me.gSerie.FieldName = "FolioSerie"
        Me.gSerie.Name = "gSerie"
        Me.gSerie.Visible = True
        Me.gSerie.VisibleIndex = 4
        Me.gSerie.Width = 86
        '
        'gFolio
        '
        Me.gFolio.Caption = "No. Folio"
        Me.gFolio.FieldName = "Folio"
        Me.gFolio.Name = "gFolio"
        Me.gFolio.Visible = True
        Me.gFolio.VisibleIndex = 5
        Me.gFolio.Width = 62
        '
        'gRFC
        '
        Me.gRFC.Caption = "RFC Emisor"
        Me.gRFC.FieldName = "RFC"
        Me.gRFC.Name = "gRFC"
        Me.gRFC.Visible = True
        Me.gRFC.VisibleIndex = 6
        Me.gRFC.Width = 71
        '
        'gEmisor_Name
        '
        Me.gEmisor_Name.Caption = "Nombre del Emisor"
        Me.gEmisor_Name.FieldName = "EmisorRazonSocial"
        Me.gEmisor_Name.Name = "gEmisor_Name"
        Me.gEmisor_Name.Visible = True
        Me.gEmisor_Name.VisibleIndex = 7
        Me.gEmisor_Name.Width = 113
        '
        'gCustomerRFC
        '
        Me.gCustomerRFC.Caption = "RFC Receptor"
        Me.gCustomerRFC.FieldName = "CustomerRFC"
        Me.gCustomerRFC.Name = "gCustomerRFC"
        Me.gCustomerRFC.Visible = True
        Me.gCustomerRFC.VisibleIndex = 8
        Me.gCustomerRFC.Width = 94
        '
        'gReceptor_Name
        '
        Me.gReceptor_Name.Caption = "Nombre del Receptor"
        Me.gReceptor_Name.FieldName = "ReceptorRazonSocial"
        Me.gReceptor_Name.Name = "gReceptor_Name"
        Me.gReceptor_Name.OptionsColumn.AllowEdit = False
        Me.gReceptor_Name.Visible = True
        Me.gReceptor_Name.VisibleIndex = 9
        '
        'gRFCEmisor
        '
        Me.gRFCEmisor.Caption = "RFC Proveedor"
        Me.gRFCEmisor.FieldName = "RFCEmisor"
        Me.gRFCEmisor.Name = "gRFCEmisor"
        Me.gRFCEmisor.Visible = True
        Me.gRFCEmisor.VisibleIndex = 10
        Me.gRFCEmisor.Width = 94
        '
        'gEstatusSAT
        '
        Me.gEstatusSAT.Caption = "Estatus SAT"
        Me.gEstatusSAT.FieldName = "EstatusSAT"
        Me.gEstatusSAT.Name = "gEstatusSAT"
        Me.gEstatusSAT.OptionsColumn.AllowEdit = False
        Me.gEstatusSAT.Visible = True
        Me.gEstatusSAT.VisibleIndex = 11
        '
        'gUUID
        '
        Me.gUUID.Caption = "UUID"
        Me.gUUID.FieldName = "UUID"
        Me.gUUID.Name = "gUUID"
        Me.gUUID.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Count, "UUID", "{0} comprobante(s)")})
        Me.gUUID.Visible = True
        Me.gUUID.VisibleIndex = 12
        Me.gUUID.Width = 94
        '
        'gTotal
        '
        Me.gTotal.Caption = "Total"
        Me.gTotal.DisplayFormat.FormatString = "{0:c2}"
        Me.gTotal.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.gTotal.FieldName = "Total"
        Me.gTotal.Name = "gTotal"
        Me.gTotal.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "Total", "{0:c2}")})
        Me.gTotal.Visible = True
        Me.gTotal.VisibleIndex = 13
        Me.gTotal.Width = 94
        '
        'gFecha_Acuse
        '
        Me.gFecha_Acuse.Caption = "Fecha Acuse"
        Me.gFecha_Acuse.DisplayFormat.FormatString = "dd/MM/yyyy HH:mm"
        Me.gFecha_Acuse.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.gFecha_Acuse.FieldName = "FechaAceptacionRechazo"
        Me.gFecha_Acuse.Name = "gFecha_Acuse"
        Me.gFecha_Acuse.Visible = True
        Me.gFecha_Acuse.VisibleIndex = 2
        Me.gFecha_Acuse.Width = 94
        '
        'gVencimiento
        '
        Me.gVencimiento.Caption = "Vencimiento"
        Me.gVencimiento.DisplayFormat.FormatString = "dd/MM/yyyy HH:mm"
        Me.gVencimiento.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.gVencimiento.FieldName = "FechaVencimiento"
        Me.gVencimiento.Name = "gVencimiento"
        Me.gVencimiento.Visible = True
        Me.gVencimiento.VisibleIndex = 3
        Me.gVencimiento.Width = 94
        '
        'gEstatusCancelacion
        '
        Me.gEstatusCancelacion.Caption = "Estatus Cancelacion"
        Me.gEstatusCancelacion.FieldName = "EstatusCancelacion"
        Me.gEstatusCancelacion.Name = "gEstatusCancelacion"
        Me.gEstatusCancelacion.Width = 130
        '
        'gRespuesta
        '
        Me.gRespuesta.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.gRespuesta.AppearanceCell.Options.UseFont = True
        Me.gRespuesta.Caption = "Respuesta"
        Me.gRespuesta.FieldName = "Respuesta"
        Me.gRespuesta.Name = "gRespuesta"
        Me.gRespuesta.Visible = True
        Me.gRespuesta.VisibleIndex = 1
        Me.gRespuesta.Width = 120
        '
        'gMotivoCancelacion
        '
        Me.gMotivoCancelacion.Caption = "MotivoCancelacion"
        Me.gMotivoCancelacion.FieldName = "MotivoCancelacion"
        Me.gMotivoCancelacion.Name = "gMotivoCancelacion"
        '
        'gRFCReceptor
        '
        Me.gRFCReceptor.Caption = "RFCReceptor"
        Me.gRFCReceptor.FieldName = "RFCReceptor"
        Me.gRFCReceptor.Name = "gRFCReceptor"
        '
        'gTipoComprobante
        '
        Me.gTipoComprobante.Caption = "TipoComprobante"
        Me.gTipoComprobante.FieldName = "TipoComprobante"
        Me.gTipoComprobante.Name = "gTipoComprobante"
        '
        'gFolioNumber
        '
        Me.gFolioNumber.Caption = "FolioNumber"
        Me.gFolioNumber.FieldName = "FolioNumber"
        Me.gFolioNumber.Name = "gFolioNumber"
        '
        'gObservaciones
        '
        Me.gObservaciones.Caption = "Observaciones"
        Me.gObservaciones.FieldName = "Observaciones"
        Me.gObservaciones.Name = "gObservaciones"
        Me.gObservaciones.OptionsEditForm.Visible = DevExpress.Utils.DefaultBoolean.[False]
        '
        'gEnProduccion
        '
        Me.gEnProduccion.Caption = "Producción"
        Me.gEnProduccion.ColumnEdit = Me.RepositoryItemCheckEdit1
        Me.gEnProduccion.FieldName = "EnProduccion"
        Me.gEnProduccion.Name = "gEnProduccion"
        '
        'RepositoryItemCheckEdit1
        '
        Me.RepositoryItemCheckEdit1.AutoHeight = False
        Me.RepositoryItemCheckEdit1.DisplayValueChecked = "Sí"
        Me.RepositoryItemCheckEdit1.DisplayValueGrayed = "N/D"
        Me.RepositoryItemCheckEdit1.DisplayValueUnchecked = "No"
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        '
        'RepositoryItemCheckEdit2
        '
        Me.RepositoryItemCheckEdit2.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Style14
        Me.RepositoryItemCheckEdit2.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Flat
        Me.RepositoryItemCheckEdit2.Name = "RepositoryItemCheckEdit2"
        Me.RepositoryItemCheckEdit2.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.Unchecked
        '
        'RepositoryItemCheckEdit3
        '
        Me.RepositoryItemCheckEdit3.AutoHeight = False
        Me.RepositoryItemCheckEdit3.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Style14
        Me.RepositoryItemCheckEdit3.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Flat
        Me.RepositoryItemCheckEdit3.Name = "RepositoryItemCheckEdit3"
        Me.RepositoryItemCheckEdit3.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.Unchecked
        '
        'RibbonPage1
        '
        Me.RibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup1, Me.RibbonPageGroup4, Me.RibbonPageGroup5, Me.RibbonPageGroup3})
        Me.RibbonPage1.Name = "RibbonPage1"
        Me.RibbonPage1.Text = "xFacturak"
        '
        'RibbonPageGroup1
        '
        Me.RibbonPageGroup1.ItemLinks.Add(Me.VerifyBarButtonItem)
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        Me.RibbonPageGroup1.Text = "Verificar"
        '
        'VerifyBarButtonItem
        '
        Me.VerifyBarButtonItem.Caption = "Verificar"
        Me.VerifyBarButtonItem.Id = 21
        Me.VerifyBarButtonItem.ImageOptions.LargeImageIndex = 5
        Me.VerifyBarButtonItem.Name = "VerifyBarButtonItem"
        Me.VerifyBarButtonItem.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        ToolTipTitleItem1.Text = "Verificar"
        ToolTipItem1.LeftIndent = 6
        ToolTipItem1.Text = "Verificar estado del comprobante con el SAT."
        ToolTipTitleItem2.LeftIndent = 6
        ToolTipTitleItem2.Text = "Presione F1 para obtener ayuda"
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        SuperToolTip1.Items.Add(ToolTipItem1)
        SuperToolTip1.Items.Add(ToolTipTitleItem2)
        Me.VerifyBarButtonItem.SuperTip = SuperToolTip1
        '
        'RibbonPageGroup4
        '
        Me.RibbonPageGroup4.ItemLinks.Add(Me.VerBarSubItem)
        Me.RibbonPageGroup4.ItemLinks.Add(Me.ExportExcelButtonItem)
        Me.RibbonPageGroup4.Name = "RibbonPageGroup4"
        Me.RibbonPageGroup4.Text = "Consultar"
        '
        'VerBarSubItem
        '
        Me.VerBarSubItem.Caption = "Ver"
        Me.VerBarSubItem.Id = 25
        Me.VerBarSubItem.ImageOptions.LargeImageIndex = 0
        Me.VerBarSubItem.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.RelacionarGuardataButtonItem), New DevExpress.XtraBars.LinkPersistInfo(Me.VerXmlBarButtonItem), New DevExpress.XtraBars.LinkPersistInfo(Me.VerAcuseBarButtonItem)})
        Me.VerBarSubItem.Name = "VerBarSubItem"
        '
        'RelacionarGuardataButtonItem
        '
        Me.RelacionarGuardataButtonItem.Caption = "Relacion. Guardata"
        Me.RelacionarGuardataButtonItem.Id = 23
        Me.RelacionarGuardataButtonItem.ImageOptions.LargeImageIndex = 0
        Me.RelacionarGuardataButtonItem.Name = "RelacionarGuardataButtonItem"
        Me.RelacionarGuardataButtonItem.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        ToolTipTitleItem3.Text = "Relacionar Guardata"
        ToolTipItem2.LeftIndent = 6
        ToolTipItem2.Text = "Muestra el comprobante relacionado en Guardata."
        ToolTipTitleItem4.LeftIndent = 6
        ToolTipTitleItem4.Text = "Presione F1 para obtener ayuda"
        SuperToolTip2.Items.Add(ToolTipTitleItem3)
        SuperToolTip2.Items.Add(ToolTipItem2)
        SuperToolTip2.Items.Add(ToolTipTitleItem4)
        Me.RelacionarGuardataButtonItem.SuperTip = SuperToolTip2
        '
        'VerXmlBarButtonItem
        '
        Me.VerXmlBarButtonItem.Caption = "XML"
        Me.VerXmlBarButtonItem.Id = 11
        Me.VerXmlBarButtonItem.ImageOptions.LargeImageIndex = 0
        Me.VerXmlBarButtonItem.Name = "VerXmlBarButtonItem"
        Me.VerXmlBarButtonItem.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        ToolTipTitleItem5.Text = "Ver XML"
        ToolTipItem3.LeftIndent = 6
        ToolTipItem3.Text = "Muestra el XML del comprobante."
        ToolTipTitleItem6.LeftIndent = 6
        ToolTipTitleItem6.Text = "Presione F1 para obtener ayuda"
        SuperToolTip3.Items.Add(ToolTipTitleItem5)
        SuperToolTip3.Items.Add(ToolTipItem3)
        SuperToolTip3.Items.Add(ToolTipTitleItem6)
        Me.VerXmlBarButtonItem.SuperTip = SuperToolTip3
        '
        'VerAcuseBarButtonItem
        '
        Me.VerAcuseBarButtonItem.Caption = "Acuse"
        Me.VerAcuseBarButtonItem.Id = 22
        Me.VerAcuseBarButtonItem.ImageOptions.LargeImageIndex = 0
        Me.VerAcuseBarButtonItem.Name = "VerAcuseBarButtonItem"
        Me.VerAcuseBarButtonItem.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        ToolTipTitleItem7.Text = "Ver Acuse"
        ToolTipItem4.LeftIndent = 6
        ToolTipItem4.Text = "Muestra el acuse de cancelación del comprobante."
        ToolTipTitleItem8.LeftIndent = 6
        ToolTipTitleItem8.Text = "Presione F1 para obtener ayuda"
        SuperToolTip4.Items.Add(ToolTipTitleItem7)
        SuperToolTip4.Items.Add(ToolTipItem4)
        SuperToolTip4.Items.Add(ToolTipTitleItem8)
        Me.VerAcuseBarButtonItem.SuperTip = SuperToolTip4
        '
        'ExportExcelButtonItem
        '
        Me.ExportExcelButtonItem.Caption = "Excel"
        Me.ExportExcelButtonItem.Id = 26
        Me.ExportExcelButtonItem.ImageOptions.LargeImageIndex = 6
        Me.ExportExcelButtonItem.Name = "ExportExcelButtonItem"
        '
        'RibbonPageGroup5
        '
        Me.RibbonPageGroup5.ItemLinks.Add(Me.RespuestaAceptar)
        Me.RibbonPageGroup5.ItemLinks.Add(Me.RespuestaRechazar)
        Me.RibbonPageGroup5.Name = "RibbonPageGroup5"
        Me.RibbonPageGroup5.Text = "Acciones"
        '
        'RespuestaAceptar
        '
        Me.RespuestaAceptar.Caption = "Aceptar"
        Me.RespuestaAceptar.Id = 14
        Me.RespuestaAceptar.ImageOptions.LargeImageIndex = 1
        Me.RespuestaAceptar.Name = "RespuestaAceptar"
        Me.RespuestaAceptar.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        ToolTipTitleItem9.Text = "Aceptar"
        ToolTipItem5.LeftIndent = 6
        ToolTipItem5.Text = "Acepta la solicitud de cancelación del comprobante."
        ToolTipTitleItem10.LeftIndent = 6
        ToolTipTitleItem10.Text = "Presione F1 para obtener ayuda"
        SuperToolTip5.Items.Add(ToolTipTitleItem9)
        SuperToolTip5.Items.Add(ToolTipItem5)
        SuperToolTip5.Items.Add(ToolTipTitleItem10)
        Me.RespuestaAceptar.SuperTip = SuperToolTip5
        '
        'RespuestaRechazar
        '
        Me.RespuestaRechazar.Caption = "Rechazar"
        Me.RespuestaRechazar.Id = 15
        Me.RespuestaRechazar.ImageOptions.LargeImageIndex = 3
        Me.RespuestaRechazar.Name = "RespuestaRechazar"
        Me.RespuestaRechazar.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        ToolTipTitleItem11.Text = "Rechazar"
        ToolTipItem6.LeftIndent = 6
        ToolTipItem6.Text = "Rechaza la solicitud de cancelación del comprobante."
        ToolTipTitleItem12.LeftIndent = 6
        ToolTipTitleItem12.Text = "Presione F1 para obtener ayuda"
        SuperToolTip6.Items.Add(ToolTipTitleItem11)
        SuperToolTip6.Items.Add(ToolTipItem6)
        SuperToolTip6.Items.Add(ToolTipTitleItem12)
        Me.RespuestaRechazar.SuperTip = SuperToolTip6
        '
        'RibbonPageGroup3
        '
        Me.RibbonPageGroup3.ItemLinks.Add(Me.ShowFindPanelBarButtonItem)
        Me.RibbonPageGroup3.Name = "RibbonPageGroup3"
        Me.RibbonPageGroup3.Text = "Encontrar"
        '
        'ShowFindPanelBarButtonItem
        '
        Me.ShowFindPanelBarButtonItem.Caption = "Encontrar"
        Me.ShowFindPanelBarButtonItem.Id = 16
        Me.ShowFindPanelBarButtonItem.ImageOptions.LargeImageIndex = 2
        Me.ShowFindPanelBarButtonItem.Name = "ShowFindPanelBarButtonItem"
        Me.ShowFindPanelBarButtonItem.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'LargeImages
        '
        Me.LargeImages.ImageSize = New System.Drawing.Size(32, 32)
        Me.LargeImages.ImageStream = CType(resources.GetObject("LargeImages.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.LargeImages.Images.SetKeyName(0, "Eye32.png")
        Me.LargeImages.Images.SetKeyName(1, "update_alt.png")
        Me.LargeImages.Images.SetKeyName(2, "save-2.png")
        Me.LargeImages.Images.SetKeyName(3, "refresh-cw.png")
        Me.LargeImages.Images.SetKeyName(4, "shutter.png")
        Me.LargeImages.Images.SetKeyName(5, "xls.png")
        Me.LargeImages.Images.SetKeyName(6, "Mail.png")
        '
        'MainLayoutControl
        '
        Me.MainLayoutControl.Controls.Add(Me.LabelControl13)
        Me.MainLayoutControl.Controls.Add(Me.MainGridControl)
        Me.MainLayoutControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainLayoutControl.Location = New System.Drawing.Point(0, 0)
        Me.MainLayoutControl.Name = "MainLayoutControl"
        Me.MainLayoutControl.OptionsView.UseDefaultDragAndDropRendering = False
        Me.MainLayoutControl.Root = Me.MainLayoutControlGroup
        Me.MainLayoutControl.Size = New System.Drawing.Size(790, 438)
        Me.MainLayoutControl.TabIndex = 0
        Me.MainLayoutControl.Text = "MainLayoutControl"
        '
        'LabelControl13
        '
        Me.LabelControl13.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LabelControl13.Appearance.Options.UseFont = True
        Me.LabelControl13.Location = New System.Drawing.Point(349, 2)
        Me.LabelControl13.Name = "LabelControl13"
        Me.LabelControl13.Size = New System.Drawing.Size(91, 13)
        Me.LabelControl13.StyleController = Me.MainLayoutControl
        Me.LabelControl13.TabIndex = 8
        Me.LabelControl13.Text = "Última Verificación"
        '
        'MainLayoutControlGroup
        '
        Me.MainLayoutControlGroup.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.MainLayoutControlGroup.GroupBordersVisible = False
        Me.MainLayoutControlGroup.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.MainGridControlItem, Me.LabelGrupo1LayoutControlItem})
        Me.MainLayoutControlGroup.Name = "Root"
        Me.MainLayoutControlGroup.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.MainLayoutControlGroup.Size = New System.Drawing.Size(790, 438)
        Me.MainLayoutControlGroup.TextVisible = False
        '
        'MainGridControlItem
        '
        Me.MainGridControlItem.Control = Me.MainGridControl
        Me.MainGridControlItem.Location = New System.Drawing.Point(0, 17)
        Me.MainGridControlItem.Name = "MainGridControlItem"
        Me.MainGridControlItem.Size = New System.Drawing.Size(790, 421)
        Me.MainGridControlItem.TextSize = New System.Drawing.Size(0, 0)
        Me.MainGridControlItem.TextVisible = False
        '
        'LabelGrupo1LayoutControlItem
        '
        Me.LabelGrupo1LayoutControlItem.Control = Me.LabelControl13
        Me.LabelGrupo1LayoutControlItem.ControlAlignment = System.Drawing.ContentAlignment.TopCenter
        Me.LabelGrupo1LayoutControlItem.Location = New System.Drawing.Point(0, 0)
        Me.LabelGrupo1LayoutControlItem.Name = "LabelGrupo1LayoutControlItem"
        Me.LabelGrupo1LayoutControlItem.Size = New System.Drawing.Size(790, 17)
        Me.LabelGrupo1LayoutControlItem.TextSize = New System.Drawing.Size(0, 0)
        Me.LabelGrupo1LayoutControlItem.TextVisible = False
        '
        'CancelacionDetailForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(790, 599)
        Me.Name = "CancelacionDetailForm"
        Me.Text = "Cancelaciones"
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClientPanel.ResumeLayout(False)
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DetailGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MainGridControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MainGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LargeImages, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MainLayoutControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainLayoutControl.ResumeLayout(False)
        CType(Me.MainLayoutControlGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MainGridControlItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelGrupo1LayoutControlItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents RibbonPage1 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents VerXmlBarButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RespuestaAceptar As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RespuestaRechazar As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ShowFindPanelBarButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup3 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents VerifyBarButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GridColumn1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents VerAcuseBarButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup1 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonPageGroup5 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RelacionarGuardataButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup4 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents VerBarSubItem As DevExpress.XtraBars.BarSubItem
    Friend WithEvents LargeImages As DevExpress.Utils.ImageCollection
    Friend WithEvents MainLayoutControl As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LabelControl13 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents MainGridControl As DevExpress.XtraGrid.GridControl
    Friend WithEvents DetailGridView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents gDetFecha As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gDetEstatus As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gDetFolio As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gDetRFC As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gDetUUID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gDetComentarios As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents MainGridView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents gId As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gSerie As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gFolio As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gRFC As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gEmisor_Name As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gCustomerRFC As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gReceptor_Name As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gRFCEmisor As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gEstatusSAT As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gUUID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gTotal As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gFecha_Acuse As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gVencimiento As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gEstatusCancelacion As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gRespuesta As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gMotivoCancelacion As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gRFCReceptor As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gTipoComprobante As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gFolioNumber As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gObservaciones As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gEnProduccion As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents RepositoryItemCheckEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents RepositoryItemCheckEdit3 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents MainLayoutControlGroup As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents MainGridControlItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LabelGrupo1LayoutControlItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ExportExcelButtonItem As DevExpress.XtraBars.BarButtonItem
End Class
