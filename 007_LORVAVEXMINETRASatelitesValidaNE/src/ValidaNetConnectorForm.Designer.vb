<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ValidaNetConnectorForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ValidaNetConnectorForm))
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem1 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem2 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip2 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem3 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem2 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem2 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem4 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Me.LargeImage = New DevExpress.Utils.ImageCollection()
        Me.SmallImage = New DevExpress.Utils.ImageCollection()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.DefaultLookAndFeel1 = New DevExpress.LookAndFeel.DefaultLookAndFeel()
        Me.PrincipalRibbonPage = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.OptionsRibbonPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.bbtnGenerarArchivo = New DevExpress.XtraBars.BarButtonItem()
        Me.bbtnExportarExcel = New DevExpress.XtraBars.BarButtonItem()
        Me.btnExportaXlsEdit = New DevExpress.XtraBars.BarButtonItem()
        Me.btnImportXlsEdit = New DevExpress.XtraBars.BarButtonItem()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.dtpFechaFinal = New DevExpress.XtraEditors.DateEdit()
        Me.dtpFechaInicio = New DevExpress.XtraEditors.DateEdit()
        Me.bbtnConsultar = New DevExpress.XtraEditors.SimpleButton()
        Me.MonthLabelControl = New DevExpress.XtraEditors.LabelControl()
        Me.YearLabelControl = New DevExpress.XtraEditors.LabelControl()
        Me.BarStaticItem1111 = New DevExpress.XtraBars.BarStaticItem()
        Me.GridControl2 = New DevExpress.XtraGrid.GridControl()
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumnId = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnMes = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnAnio = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnCarpeta = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnArea = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnNoProveedor = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnRazonSocial = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnRfc = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnReferencia = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnTipoCompra = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnLiquidacion = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnDivisa = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnFechaEmision = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnFechaRecepcion = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnConcepto = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnRefFiscal = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnImporte = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnMetodoPago = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnVencimiento = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnCuentaBancaria = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnCuentaMayor1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnCuentaAuxiliar1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnImporte1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnCuentaMayor2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnCuentaAuxiliar2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnImporte2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnCuentaMayor3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnImporte3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnOperacion = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnNaturaleza1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnBase1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnTipo1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnCuota1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnNaturaleza2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnBase2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnTipo2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnCuota2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnNaturaleza3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnBase3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnTipo3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnCuota3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CachedRpt_Fctrk_CFDsListado1 = New LORVAVEX.MINETRA.Satelites.Facturak.CachedRpt_Fctrk_CFDsListado()
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClientPanel.SuspendLayout()
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LargeImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SmallImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.dtpFechaFinal.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpFechaFinal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpFechaInicio.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpFechaInicio.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.ExpandCollapseItem.Id = 0
        Me.RibbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.bbtnGenerarArchivo, Me.bbtnExportarExcel, Me.btnExportaXlsEdit, Me.btnImportXlsEdit})
        Me.RibbonControl.LargeImages = Me.LargeImage
        Me.RibbonControl.MaxItemId = 11
        Me.RibbonControl.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.PrincipalRibbonPage})
        Me.RibbonControl.ShowApplicationButton = DevExpress.Utils.DefaultBoolean.[True]
        Me.RibbonControl.Size = New System.Drawing.Size(782, 131)
        Me.RibbonControl.Toolbar.ShowCustomizeItem = False
        '
        'ClientPanel
        '
        Me.ClientPanel.Controls.Add(Me.GridControl2)
        Me.ClientPanel.Controls.Add(Me.PanelControl1)
        Me.ClientPanel.Location = New System.Drawing.Point(0, 131)
        Me.ClientPanel.Size = New System.Drawing.Size(782, 417)
        '
        'GeneralSmallImageCollection
        '
        Me.GeneralSmallImageCollection.ImageStream = CType(resources.GetObject("GeneralSmallImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.GeneralSmallImageCollection.Images.SetKeyName(0, "exit_24_hot.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(1, "user_32.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(2, "win_32_hot.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(3, "Help.png")
        '
        'LargeImage
        '
        Me.LargeImage.ImageSize = New System.Drawing.Size(32, 32)
        Me.LargeImage.ImageStream = CType(resources.GetObject("LargeImage.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.LargeImage.Images.SetKeyName(0, "Documents Search_32x32.png")
        Me.LargeImage.Images.SetKeyName(1, "Documents Delete_32x32.png")
        Me.LargeImage.Images.SetKeyName(2, "Mail Send Recieve 2_32x32.png")
        Me.LargeImage.Images.SetKeyName(3, "SpreadSheet Progress_32x32.png")
        Me.LargeImage.Images.SetKeyName(4, "Drive USB Connected_32x32.png")
        Me.LargeImage.Images.SetKeyName(5, "Help.png")
        Me.LargeImage.Images.SetKeyName(6, "exit_32_hot.png")
        Me.LargeImage.Images.SetKeyName(7, "Document 2 Up.png")
        Me.LargeImage.Images.SetKeyName(8, "Document Down.png")
        '
        'SmallImage
        '
        Me.SmallImage.ImageStream = CType(resources.GetObject("SmallImage.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.SmallImage.Images.SetKeyName(0, "Symbol Search_16x16.png")
        '
        'PrincipalRibbonPage
        '
        Me.PrincipalRibbonPage.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.OptionsRibbonPageGroup})
        Me.PrincipalRibbonPage.Name = "PrincipalRibbonPage"
        Me.PrincipalRibbonPage.Text = "Principal"
        '
        'OptionsRibbonPageGroup
        '
        Me.OptionsRibbonPageGroup.ItemLinks.Add(Me.bbtnGenerarArchivo)
        Me.OptionsRibbonPageGroup.ItemLinks.Add(Me.bbtnExportarExcel)
        Me.OptionsRibbonPageGroup.ItemLinks.Add(Me.btnExportaXlsEdit)
        Me.OptionsRibbonPageGroup.ItemLinks.Add(Me.btnImportXlsEdit)
        Me.OptionsRibbonPageGroup.Name = "OptionsRibbonPageGroup"
        Me.OptionsRibbonPageGroup.Text = "Opciones"
        '
        'bbtnGenerarArchivo
        '
        Me.bbtnGenerarArchivo.Caption = "Generar Archivo"
        Me.bbtnGenerarArchivo.Id = 7
        Me.bbtnGenerarArchivo.LargeImageIndex = 4
        Me.bbtnGenerarArchivo.Name = "bbtnGenerarArchivo"
        ToolTipTitleItem1.Text = "Generar Reporte Mensual"
        ToolTipItem1.LeftIndent = 6
        ToolTipItem1.Text = "Opción para generar el formato para el reporte mensual del SAT. No aplica para C" & _
    "FDi."
        ToolTipTitleItem2.LeftIndent = 6
        ToolTipTitleItem2.Text = "Rallenia"
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        SuperToolTip1.Items.Add(ToolTipItem1)
        SuperToolTip1.Items.Add(ToolTipSeparatorItem1)
        SuperToolTip1.Items.Add(ToolTipTitleItem2)
        Me.bbtnGenerarArchivo.SuperTip = SuperToolTip1
        Me.bbtnGenerarArchivo.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'bbtnExportarExcel
        '
        Me.bbtnExportarExcel.Caption = "Exportar"
        Me.bbtnExportarExcel.Id = 8
        Me.bbtnExportarExcel.LargeImageIndex = 3
        Me.bbtnExportarExcel.Name = "bbtnExportarExcel"
        ToolTipTitleItem3.Text = "Exportar a excel"
        ToolTipItem2.LeftIndent = 6
        ToolTipItem2.Text = "Manda a excel la pantalla actual."
        ToolTipTitleItem4.LeftIndent = 6
        ToolTipTitleItem4.Text = "Rallenia"
        SuperToolTip2.Items.Add(ToolTipTitleItem3)
        SuperToolTip2.Items.Add(ToolTipItem2)
        SuperToolTip2.Items.Add(ToolTipSeparatorItem2)
        SuperToolTip2.Items.Add(ToolTipTitleItem4)
        Me.bbtnExportarExcel.SuperTip = SuperToolTip2
        '
        'btnExportaXlsEdit
        '
        Me.btnExportaXlsEdit.Caption = "Exporta Excel [Editar]"
        Me.btnExportaXlsEdit.Id = 9
        Me.btnExportaXlsEdit.LargeImageIndex = 8
        Me.btnExportaXlsEdit.Name = "btnExportaXlsEdit"
        '
        'btnImportXlsEdit
        '
        Me.btnImportXlsEdit.Caption = "Importa Excel [Editar]"
        Me.btnImportXlsEdit.Id = 10
        Me.btnImportXlsEdit.LargeImageIndex = 7
        Me.btnImportXlsEdit.Name = "btnImportXlsEdit"
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.dtpFechaFinal)
        Me.PanelControl1.Controls.Add(Me.dtpFechaInicio)
        Me.PanelControl1.Controls.Add(Me.bbtnConsultar)
        Me.PanelControl1.Controls.Add(Me.MonthLabelControl)
        Me.PanelControl1.Controls.Add(Me.YearLabelControl)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl1.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(782, 42)
        Me.PanelControl1.TabIndex = 0
        '
        'dtpFechaFinal
        '
        Me.dtpFechaFinal.EditValue = Nothing
        Me.dtpFechaFinal.Location = New System.Drawing.Point(242, 9)
        Me.dtpFechaFinal.MenuManager = Me.RibbonControl
        Me.dtpFechaFinal.Name = "dtpFechaFinal"
        Me.dtpFechaFinal.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtpFechaFinal.Properties.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.dtpFechaFinal.Size = New System.Drawing.Size(100, 20)
        Me.dtpFechaFinal.TabIndex = 6
        '
        'dtpFechaInicio
        '
        Me.dtpFechaInicio.EditValue = Nothing
        Me.dtpFechaInicio.Location = New System.Drawing.Point(72, 9)
        Me.dtpFechaInicio.MenuManager = Me.RibbonControl
        Me.dtpFechaInicio.Name = "dtpFechaInicio"
        Me.dtpFechaInicio.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtpFechaInicio.Properties.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.dtpFechaInicio.Size = New System.Drawing.Size(100, 20)
        Me.dtpFechaInicio.TabIndex = 5
        '
        'bbtnConsultar
        '
        Me.bbtnConsultar.Location = New System.Drawing.Point(348, 8)
        Me.bbtnConsultar.Name = "bbtnConsultar"
        Me.bbtnConsultar.Size = New System.Drawing.Size(75, 23)
        Me.bbtnConsultar.TabIndex = 4
        Me.bbtnConsultar.Text = "Consultar"
        '
        'MonthLabelControl
        '
        Me.MonthLabelControl.Location = New System.Drawing.Point(178, 12)
        Me.MonthLabelControl.Name = "MonthLabelControl"
        Me.MonthLabelControl.Size = New System.Drawing.Size(58, 13)
        Me.MonthLabelControl.TabIndex = 2
        Me.MonthLabelControl.Text = "Fecha Final:"
        '
        'YearLabelControl
        '
        Me.YearLabelControl.Location = New System.Drawing.Point(5, 12)
        Me.YearLabelControl.Name = "YearLabelControl"
        Me.YearLabelControl.Size = New System.Drawing.Size(61, 13)
        Me.YearLabelControl.TabIndex = 0
        Me.YearLabelControl.Text = "Fecha Inicio:"
        '
        'BarStaticItem1111
        '
        Me.BarStaticItem1111.Caption = "Año:"
        Me.BarStaticItem1111.Id = 5
        Me.BarStaticItem1111.Name = "BarStaticItem1111"
        Me.BarStaticItem1111.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'GridControl2
        '
        Me.GridControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl2.Location = New System.Drawing.Point(0, 42)
        Me.GridControl2.MainView = Me.GridView2
        Me.GridControl2.MenuManager = Me.RibbonControl
        Me.GridControl2.Name = "GridControl2"
        Me.GridControl2.Size = New System.Drawing.Size(782, 375)
        Me.GridControl2.TabIndex = 2
        Me.GridControl2.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView2})
        '
        'GridView2
        '
        Me.GridView2.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumnId, Me.GridColumnMes, Me.GridColumnAnio, Me.GridColumnCarpeta, Me.GridColumnArea, Me.GridColumnNoProveedor, Me.GridColumnRazonSocial, Me.GridColumnRfc, Me.GridColumnReferencia, Me.GridColumnTipoCompra, Me.GridColumnLiquidacion, Me.GridColumnDivisa, Me.GridColumnFechaEmision, Me.GridColumnFechaRecepcion, Me.GridColumnConcepto, Me.GridColumnRefFiscal, Me.GridColumnImporte, Me.GridColumnMetodoPago, Me.GridColumnVencimiento, Me.GridColumnCuentaBancaria, Me.GridColumnCuentaMayor1, Me.GridColumnCuentaAuxiliar1, Me.GridColumnImporte1, Me.GridColumnCuentaMayor2, Me.GridColumnCuentaAuxiliar2, Me.GridColumnImporte2, Me.GridColumnCuentaMayor3, Me.GridColumnImporte3, Me.GridColumnOperacion, Me.GridColumnNaturaleza1, Me.GridColumnBase1, Me.GridColumnTipo1, Me.GridColumnCuota1, Me.GridColumnNaturaleza2, Me.GridColumnBase2, Me.GridColumnTipo2, Me.GridColumnCuota2, Me.GridColumnNaturaleza3, Me.GridColumnBase3, Me.GridColumnTipo3, Me.GridColumnCuota3})
        Me.GridView2.GridControl = Me.GridControl2
        Me.GridView2.Name = "GridView2"
        Me.GridView2.OptionsView.ShowGroupPanel = False
        '
        'GridColumnId
        '
        Me.GridColumnId.Caption = "NUM_DOC"
        Me.GridColumnId.Name = "GridColumnId"
        '
        'GridColumnMes
        '
        Me.GridColumnMes.Caption = "Mes"
        Me.GridColumnMes.FieldName = "Mes"
        Me.GridColumnMes.Name = "GridColumnMes"
        Me.GridColumnMes.Visible = True
        Me.GridColumnMes.VisibleIndex = 0
        '
        'GridColumnAnio
        '
        Me.GridColumnAnio.Caption = "Año"
        Me.GridColumnAnio.FieldName = "Anio"
        Me.GridColumnAnio.Name = "GridColumnAnio"
        Me.GridColumnAnio.Visible = True
        Me.GridColumnAnio.VisibleIndex = 1
        '
        'GridColumnCarpeta
        '
        Me.GridColumnCarpeta.Caption = "Carpeta"
        Me.GridColumnCarpeta.FieldName = "Carpeta"
        Me.GridColumnCarpeta.Name = "GridColumnCarpeta"
        Me.GridColumnCarpeta.Visible = True
        Me.GridColumnCarpeta.VisibleIndex = 2
        '
        'GridColumnArea
        '
        Me.GridColumnArea.Caption = "Area"
        Me.GridColumnArea.FieldName = "Area"
        Me.GridColumnArea.Name = "GridColumnArea"
        Me.GridColumnArea.Visible = True
        Me.GridColumnArea.VisibleIndex = 3
        '
        'GridColumnNoProveedor
        '
        Me.GridColumnNoProveedor.Caption = "No. Proveedor"
        Me.GridColumnNoProveedor.FieldName = "NoProveedor"
        Me.GridColumnNoProveedor.Name = "GridColumnNoProveedor"
        Me.GridColumnNoProveedor.Visible = True
        Me.GridColumnNoProveedor.VisibleIndex = 4
        '
        'GridColumnRazonSocial
        '
        Me.GridColumnRazonSocial.Caption = "Razon Social"
        Me.GridColumnRazonSocial.FieldName = "RazonSocial"
        Me.GridColumnRazonSocial.Name = "GridColumnRazonSocial"
        Me.GridColumnRazonSocial.Visible = True
        Me.GridColumnRazonSocial.VisibleIndex = 5
        '
        'GridColumnRfc
        '
        Me.GridColumnRfc.Caption = "RFC"
        Me.GridColumnRfc.FieldName = "RFC"
        Me.GridColumnRfc.Name = "GridColumnRfc"
        Me.GridColumnRfc.Visible = True
        Me.GridColumnRfc.VisibleIndex = 6
        '
        'GridColumnReferencia
        '
        Me.GridColumnReferencia.Caption = "Referencia"
        Me.GridColumnReferencia.FieldName = "Referencia"
        Me.GridColumnReferencia.Name = "GridColumnReferencia"
        Me.GridColumnReferencia.Visible = True
        Me.GridColumnReferencia.VisibleIndex = 7
        '
        'GridColumnTipoCompra
        '
        Me.GridColumnTipoCompra.Caption = "Tipo Compra"
        Me.GridColumnTipoCompra.FieldName = "TipoCompra"
        Me.GridColumnTipoCompra.Name = "GridColumnTipoCompra"
        Me.GridColumnTipoCompra.Visible = True
        Me.GridColumnTipoCompra.VisibleIndex = 8
        '
        'GridColumnLiquidacion
        '
        Me.GridColumnLiquidacion.Caption = "Liq. Factura"
        Me.GridColumnLiquidacion.FieldName = "LiquidacionFactura"
        Me.GridColumnLiquidacion.Name = "GridColumnLiquidacion"
        Me.GridColumnLiquidacion.Visible = True
        Me.GridColumnLiquidacion.VisibleIndex = 9
        '
        'GridColumnDivisa
        '
        Me.GridColumnDivisa.Caption = "Divisa"
        Me.GridColumnDivisa.FieldName = "Divisa"
        Me.GridColumnDivisa.Name = "GridColumnDivisa"
        Me.GridColumnDivisa.Visible = True
        Me.GridColumnDivisa.VisibleIndex = 10
        '
        'GridColumnFechaEmision
        '
        Me.GridColumnFechaEmision.Caption = "F. Emision"
        Me.GridColumnFechaEmision.DisplayFormat.FormatString = "d"
        Me.GridColumnFechaEmision.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.GridColumnFechaEmision.FieldName = "FechaEmision"
        Me.GridColumnFechaEmision.Name = "GridColumnFechaEmision"
        Me.GridColumnFechaEmision.Visible = True
        Me.GridColumnFechaEmision.VisibleIndex = 11
        '
        'GridColumnFechaRecepcion
        '
        Me.GridColumnFechaRecepcion.Caption = "F. Recepcion"
        Me.GridColumnFechaRecepcion.DisplayFormat.FormatString = "d"
        Me.GridColumnFechaRecepcion.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.GridColumnFechaRecepcion.FieldName = "FechaRecepcion"
        Me.GridColumnFechaRecepcion.Name = "GridColumnFechaRecepcion"
        Me.GridColumnFechaRecepcion.Visible = True
        Me.GridColumnFechaRecepcion.VisibleIndex = 12
        '
        'GridColumnConcepto
        '
        Me.GridColumnConcepto.Caption = "Concepto"
        Me.GridColumnConcepto.FieldName = "Concepto"
        Me.GridColumnConcepto.Name = "GridColumnConcepto"
        Me.GridColumnConcepto.Visible = True
        Me.GridColumnConcepto.VisibleIndex = 13
        '
        'GridColumnRefFiscal
        '
        Me.GridColumnRefFiscal.Caption = "UUID"
        Me.GridColumnRefFiscal.FieldName = "ReferenciaFiscal"
        Me.GridColumnRefFiscal.Name = "GridColumnRefFiscal"
        Me.GridColumnRefFiscal.Visible = True
        Me.GridColumnRefFiscal.VisibleIndex = 14
        '
        'GridColumnImporte
        '
        Me.GridColumnImporte.Caption = "Importe"
        Me.GridColumnImporte.FieldName = "Importe"
        Me.GridColumnImporte.Name = "GridColumnImporte"
        Me.GridColumnImporte.Visible = True
        Me.GridColumnImporte.VisibleIndex = 15
        '
        'GridColumnMetodoPago
        '
        Me.GridColumnMetodoPago.Caption = "Metodo Pago"
        Me.GridColumnMetodoPago.FieldName = "MetodoPago"
        Me.GridColumnMetodoPago.Name = "GridColumnMetodoPago"
        Me.GridColumnMetodoPago.Visible = True
        Me.GridColumnMetodoPago.VisibleIndex = 16
        '
        'GridColumnVencimiento
        '
        Me.GridColumnVencimiento.Caption = "F. Vencimiento"
        Me.GridColumnVencimiento.DisplayFormat.FormatString = "d"
        Me.GridColumnVencimiento.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.GridColumnVencimiento.FieldName = "FechaVencimiento"
        Me.GridColumnVencimiento.Name = "GridColumnVencimiento"
        Me.GridColumnVencimiento.Visible = True
        Me.GridColumnVencimiento.VisibleIndex = 17
        '
        'GridColumnCuentaBancaria
        '
        Me.GridColumnCuentaBancaria.Caption = "Cuenta Bancaria"
        Me.GridColumnCuentaBancaria.FieldName = "CuentaBancaria"
        Me.GridColumnCuentaBancaria.Name = "GridColumnCuentaBancaria"
        Me.GridColumnCuentaBancaria.Visible = True
        Me.GridColumnCuentaBancaria.VisibleIndex = 18
        '
        'GridColumnCuentaMayor1
        '
        Me.GridColumnCuentaMayor1.Caption = "Cta.Mayor1"
        Me.GridColumnCuentaMayor1.FieldName = "CuentaMayor1"
        Me.GridColumnCuentaMayor1.Name = "GridColumnCuentaMayor1"
        Me.GridColumnCuentaMayor1.Visible = True
        Me.GridColumnCuentaMayor1.VisibleIndex = 19
        '
        'GridColumnCuentaAuxiliar1
        '
        Me.GridColumnCuentaAuxiliar1.Caption = "Cta. Auxiliar1"
        Me.GridColumnCuentaAuxiliar1.FieldName = "CuentaAuxiliar1"
        Me.GridColumnCuentaAuxiliar1.Name = "GridColumnCuentaAuxiliar1"
        Me.GridColumnCuentaAuxiliar1.Visible = True
        Me.GridColumnCuentaAuxiliar1.VisibleIndex = 20
        '
        'GridColumnImporte1
        '
        Me.GridColumnImporte1.Caption = "Importe1"
        Me.GridColumnImporte1.FieldName = "Importe1"
        Me.GridColumnImporte1.Name = "GridColumnImporte1"
        Me.GridColumnImporte1.Visible = True
        Me.GridColumnImporte1.VisibleIndex = 21
        '
        'GridColumnCuentaMayor2
        '
        Me.GridColumnCuentaMayor2.Caption = "Cta.Mayor2"
        Me.GridColumnCuentaMayor2.FieldName = "CuentaMayor2"
        Me.GridColumnCuentaMayor2.Name = "GridColumnCuentaMayor2"
        Me.GridColumnCuentaMayor2.Visible = True
        Me.GridColumnCuentaMayor2.VisibleIndex = 22
        '
        'GridColumnCuentaAuxiliar2
        '
        Me.GridColumnCuentaAuxiliar2.Caption = "Cta. Auxiliar2"
        Me.GridColumnCuentaAuxiliar2.FieldName = "CuentaAuxiliar2"
        Me.GridColumnCuentaAuxiliar2.Name = "GridColumnCuentaAuxiliar2"
        Me.GridColumnCuentaAuxiliar2.Visible = True
        Me.GridColumnCuentaAuxiliar2.VisibleIndex = 23
        '
        'GridColumnImporte2
        '
        Me.GridColumnImporte2.Caption = "Importe2"
        Me.GridColumnImporte2.FieldName = "Importe2"
        Me.GridColumnImporte2.Name = "GridColumnImporte2"
        Me.GridColumnImporte2.Visible = True
        Me.GridColumnImporte2.VisibleIndex = 24
        '
        'GridColumnCuentaMayor3
        '
        Me.GridColumnCuentaMayor3.Caption = "Cta.Mayor3"
        Me.GridColumnCuentaMayor3.FieldName = "CuentaMayor3"
        Me.GridColumnCuentaMayor3.Name = "GridColumnCuentaMayor3"
        Me.GridColumnCuentaMayor3.Visible = True
        Me.GridColumnCuentaMayor3.VisibleIndex = 25
        '
        'GridColumnImporte3
        '
        Me.GridColumnImporte3.Caption = "Importe3"
        Me.GridColumnImporte3.FieldName = "Importe3"
        Me.GridColumnImporte3.Name = "GridColumnImporte3"
        Me.GridColumnImporte3.Visible = True
        Me.GridColumnImporte3.VisibleIndex = 26
        '
        'GridColumnOperacion
        '
        Me.GridColumnOperacion.Caption = "Operacion"
        Me.GridColumnOperacion.FieldName = "Operacion"
        Me.GridColumnOperacion.Name = "GridColumnOperacion"
        Me.GridColumnOperacion.Visible = True
        Me.GridColumnOperacion.VisibleIndex = 27
        '
        'GridColumnNaturaleza1
        '
        Me.GridColumnNaturaleza1.Caption = "Naturaleza1"
        Me.GridColumnNaturaleza1.FieldName = "Naturaleza1"
        Me.GridColumnNaturaleza1.Name = "GridColumnNaturaleza1"
        Me.GridColumnNaturaleza1.Visible = True
        Me.GridColumnNaturaleza1.VisibleIndex = 28
        '
        'GridColumnBase1
        '
        Me.GridColumnBase1.Caption = "Base1"
        Me.GridColumnBase1.FieldName = "Base1"
        Me.GridColumnBase1.Name = "GridColumnBase1"
        Me.GridColumnBase1.Visible = True
        Me.GridColumnBase1.VisibleIndex = 29
        '
        'GridColumnTipo1
        '
        Me.GridColumnTipo1.Caption = "Tipo1"
        Me.GridColumnTipo1.FieldName = "Tipo1"
        Me.GridColumnTipo1.Name = "GridColumnTipo1"
        Me.GridColumnTipo1.Visible = True
        Me.GridColumnTipo1.VisibleIndex = 30
        '
        'GridColumnCuota1
        '
        Me.GridColumnCuota1.Caption = "Cuota1"
        Me.GridColumnCuota1.FieldName = "Cuota1"
        Me.GridColumnCuota1.Name = "GridColumnCuota1"
        Me.GridColumnCuota1.Visible = True
        Me.GridColumnCuota1.VisibleIndex = 31
        '
        'GridColumnNaturaleza2
        '
        Me.GridColumnNaturaleza2.Caption = "Naturaleza2"
        Me.GridColumnNaturaleza2.FieldName = "Naturaleza2"
        Me.GridColumnNaturaleza2.Name = "GridColumnNaturaleza2"
        Me.GridColumnNaturaleza2.Visible = True
        Me.GridColumnNaturaleza2.VisibleIndex = 32
        '
        'GridColumnBase2
        '
        Me.GridColumnBase2.Caption = "Base2"
        Me.GridColumnBase2.FieldName = "Base2"
        Me.GridColumnBase2.Name = "GridColumnBase2"
        Me.GridColumnBase2.Visible = True
        Me.GridColumnBase2.VisibleIndex = 33
        '
        'GridColumnTipo2
        '
        Me.GridColumnTipo2.Caption = "Tipo2"
        Me.GridColumnTipo2.FieldName = "Tipo2"
        Me.GridColumnTipo2.Name = "GridColumnTipo2"
        Me.GridColumnTipo2.Visible = True
        Me.GridColumnTipo2.VisibleIndex = 34
        '
        'GridColumnCuota2
        '
        Me.GridColumnCuota2.Caption = "Cuota2"
        Me.GridColumnCuota2.FieldName = "Cuota2"
        Me.GridColumnCuota2.Name = "GridColumnCuota2"
        Me.GridColumnCuota2.Visible = True
        Me.GridColumnCuota2.VisibleIndex = 35
        '
        'GridColumnNaturaleza3
        '
        Me.GridColumnNaturaleza3.Caption = "Naturaleza3"
        Me.GridColumnNaturaleza3.FieldName = "Naturaleza3"
        Me.GridColumnNaturaleza3.Name = "GridColumnNaturaleza3"
        Me.GridColumnNaturaleza3.Visible = True
        Me.GridColumnNaturaleza3.VisibleIndex = 36
        '
        'GridColumnBase3
        '
        Me.GridColumnBase3.Caption = "Base3"
        Me.GridColumnBase3.FieldName = "Base3"
        Me.GridColumnBase3.Name = "GridColumnBase3"
        Me.GridColumnBase3.Visible = True
        Me.GridColumnBase3.VisibleIndex = 37
        '
        'GridColumnTipo3
        '
        Me.GridColumnTipo3.Caption = "Tipo3"
        Me.GridColumnTipo3.FieldName = "Tipo3"
        Me.GridColumnTipo3.Name = "GridColumnTipo3"
        Me.GridColumnTipo3.Visible = True
        Me.GridColumnTipo3.VisibleIndex = 38
        '
        'GridColumnCuota3
        '
        Me.GridColumnCuota3.Caption = "Cuota3"
        Me.GridColumnCuota3.FieldName = "Cuota3"
        Me.GridColumnCuota3.Name = "GridColumnCuota3"
        Me.GridColumnCuota3.Visible = True
        Me.GridColumnCuota3.VisibleIndex = 39
        '
        'ValidaNetConnectorForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(782, 579)
        Me.Name = "ValidaNetConnectorForm"
        Me.Text = "Conector Valida.NET-[Dorvovik]"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClientPanel.ResumeLayout(False)
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LargeImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SmallImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        Me.PanelControl1.PerformLayout()
        CType(Me.dtpFechaFinal.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpFechaFinal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpFechaInicio.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpFechaInicio.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LargeImage As DevExpress.Utils.ImageCollection
    Friend WithEvents SmallImage As DevExpress.Utils.ImageCollection
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents DefaultLookAndFeel1 As DevExpress.LookAndFeel.DefaultLookAndFeel
    Friend WithEvents bbtnGenerarArchivo As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbtnExportarExcel As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PrincipalRibbonPage As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents OptionsRibbonPageGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents YearLabelControl As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BarStaticItem1111 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents MonthLabelControl As DevExpress.XtraEditors.LabelControl
    Friend WithEvents bbtnConsultar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents dtpFechaFinal As DevExpress.XtraEditors.DateEdit
    Friend WithEvents dtpFechaInicio As DevExpress.XtraEditors.DateEdit
    Friend WithEvents GridControl2 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView2 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColumnId As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnMes As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnAnio As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnCarpeta As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnArea As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnNoProveedor As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnRazonSocial As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnRfc As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnReferencia As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnTipoCompra As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnLiquidacion As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnDivisa As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnFechaEmision As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnFechaRecepcion As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnConcepto As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnRefFiscal As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnImporte As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnMetodoPago As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnVencimiento As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnCuentaBancaria As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnCuentaMayor1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnCuentaAuxiliar1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnImporte1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnCuentaMayor2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnCuentaAuxiliar2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnImporte2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnCuentaMayor3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnImporte3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnOperacion As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnNaturaleza1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnBase1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnTipo1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnCuota1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnNaturaleza2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnBase2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnTipo2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnCuota2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnNaturaleza3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnBase3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnTipo3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnCuota3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CachedRpt_Fctrk_CFDsListado1 As LORVAVEX.MINETRA.Satelites.Facturak.CachedRpt_Fctrk_CFDsListado
    Friend WithEvents btnExportaXlsEdit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnImportXlsEdit As DevExpress.XtraBars.BarButtonItem
End Class
