Partial Class InvoiceValidationForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim GridLevelNode3 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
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
        Dim SuperToolTip3 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem5 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem3 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem3 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem6 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip4 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem7 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem4 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem4 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem8 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip5 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem9 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem5 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem5 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem10 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip6 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem11 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem6 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem6 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem12 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(InvoiceValidationForm))
        Me.GridViewPagos = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridControl3 = New DevExpress.XtraGrid.GridControl()
        Me.GridViewFacRec = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.RepositoryItemCheckEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.PCanceladosRepositoryItemCheckEdit = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.PagadoImageCollection = New DevExpress.Utils.ImageCollection(Me.components)
        Me.RepositoryItemPictureEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.SmallImageCollection = New DevExpress.Utils.ImageCollection(Me.components)
        Me.PrincipalRibbonPage = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.OptionsRibbonPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.PreviewBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.ViewXMLBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.CancelBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.ImportCFDBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.HistorialBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.btnValidarContraSAT = New DevExpress.XtraBars.BarButtonItem()
        Me.btnValidacionInterna = New DevExpress.XtraBars.BarButtonItem()
        Me.btnComentarios = New DevExpress.XtraBars.BarButtonItem()
        Me.btnReferencia = New DevExpress.XtraBars.BarButtonItem()
        Me.btnPreviewEntrada = New DevExpress.XtraBars.BarButtonItem()
        Me.EnviaAcuseBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.btnRelSap = New DevExpress.XtraBars.BarButtonItem()
        Me.DigitlizadorRibbonPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.iDatosExtras = New DevExpress.XtraBars.BarButtonItem()
        Me.CbbBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.DigitalizacionBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.AdjuntarPDFBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.GuardataRibbonPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.Sent2GuardataBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.EstatusRibbonPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.sbiPagado = New DevExpress.XtraBars.BarSubItem()
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.PreviewPrintBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.ExportBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.SearchBarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemExporExcelSelec = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemReferencias = New DevExpress.XtraBars.BarButtonItem()
        Me.OtrosRibbonPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.ExportXmlBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.ExportPdfBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.iProgramado = New DevExpress.XtraBars.BarButtonItem()
        Me.iPagado = New DevExpress.XtraBars.BarButtonItem()
        Me.iCancelEstatusPaid = New DevExpress.XtraBars.BarButtonItem()
        Me.LargeImageCollection = New DevExpress.Utils.ImageCollection(Me.components)
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.bbtnAutoFilter = New DevExpress.XtraBars.BarButtonItem()
        Me.XtraProgressControl1 = New LORVAVEX.MINETRA.WinForms.XtraProgressControl()
        Me.GridControl2 = New DevExpress.XtraGrid.GridControl()
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SplashScreenManager1 = New DevExpress.XtraSplashScreen.SplashScreenManager(Me, GetType(LORVAVEX.MINETRA.WinForms.WaitForm1), True, True)
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClientPanel.SuspendLayout()
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewPagos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewFacRec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PCanceladosRepositoryItemCheckEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PagadoImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SmallImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LargeImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.ExpandCollapseItem.Id = 0
        Me.RibbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.PreviewBarButtonItem, Me.ViewXMLBarButtonItem, Me.CancelBarButtonItem, Me.ImportCFDBarButtonItem, Me.PreviewPrintBarButtonItem, Me.ExportBarButtonItem, Me.DigitalizacionBarButtonItem, Me.CbbBarButtonItem, Me.SearchBarButtonItem1, Me.ExportXmlBarButtonItem, Me.ExportPdfBarButtonItem, Me.Sent2GuardataBarButtonItem, Me.iPagado, Me.HistorialBarButtonItem, Me.sbiPagado, Me.iProgramado, Me.iCancelEstatusPaid, Me.iDatosExtras, Me.btnValidarContraSAT, Me.AdjuntarPDFBarButtonItem, Me.EnviaAcuseBarButtonItem, Me.BarButtonItemExporExcelSelec, Me.BarButtonItemReferencias, Me.btnValidacionInterna, Me.btnComentarios, Me.btnReferencia, Me.btnPreviewEntrada, Me.btnRelSap})
        Me.RibbonControl.LargeImages = Me.LargeImageCollection
        Me.RibbonControl.MaxItemId = 41
        Me.RibbonControl.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.PrincipalRibbonPage})
        Me.RibbonControl.Size = New System.Drawing.Size(1182, 130)
        Me.RibbonControl.Toolbar.ShowCustomizeItem = False
        '
        'ClientPanel
        '
        Me.ClientPanel.Controls.Add(Me.LayoutControl1)
        Me.ClientPanel.Controls.Add(Me.GridControl2)
        Me.ClientPanel.Controls.Add(Me.XtraProgressControl1)
        Me.ClientPanel.Location = New System.Drawing.Point(0, 130)
        Me.ClientPanel.Size = New System.Drawing.Size(1182, 418)
        '
        'GeneralSmallImageCollection
        '
        Me.GeneralSmallImageCollection.ImageStream = CType(resources.GetObject("GeneralSmallImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.GeneralSmallImageCollection.Images.SetKeyName(0, "exit_24_hot.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(1, "user_32.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(2, "win_32_hot.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(3, "Help.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(4, "check_add_32x32.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(5, "check_check_32x32 .png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(6, "check_total_32x32.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(7, "check_delete_32x32.png")
        '
        'GridViewPagos
        '
        Me.GridViewPagos.GridControl = Me.GridControl3
        Me.GridViewPagos.Name = "GridViewPagos"
        GridLevelNode3.LevelTemplate = Me.GridViewPagos
        GridLevelNode3.RelationName = "Pagos"
        Me.GridControl3.LevelTree.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {GridLevelNode3})
        Me.GridControl3.Location = New System.Drawing.Point(2, 50)
        Me.GridControl3.MainView = Me.GridViewFacRec
        Me.GridControl3.MenuManager = Me.RibbonControl
        Me.GridControl3.Name = "GridControl3"
        Me.GridControl3.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEdit2})
        Me.GridControl3.Size = New System.Drawing.Size(1178, 366)
        Me.GridControl3.TabIndex = 0
        Me.GridControl3.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewFacRec, Me.GridViewPagos})
        '
        'GridViewFacRec
        '
        Me.GridViewFacRec.GridControl = Me.GridControl3
        Me.GridViewFacRec.Name = "GridViewFacRec"
        Me.GridViewFacRec.OptionsView.ShowFooter = True
        '
        'RepositoryItemCheckEdit2
        '
        Me.RepositoryItemCheckEdit2.AutoHeight = False
        Me.RepositoryItemCheckEdit2.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Style16
        Me.RepositoryItemCheckEdit2.ImageOptions.ImageChecked = My.Resources.Resources.Check
        Me.RepositoryItemCheckEdit2.ImageOptions.ImageGrayed = My.Resources.Resources.Disable
        Me.RepositoryItemCheckEdit2.ImageOptions.ImageUnchecked = My.Resources.Resources.Delete
        Me.RepositoryItemCheckEdit2.Name = "RepositoryItemCheckEdit2"
        '
        'PCanceladosRepositoryItemCheckEdit
        '
        Me.PCanceladosRepositoryItemCheckEdit.AutoHeight = False
        Me.PCanceladosRepositoryItemCheckEdit.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Style16
        Me.PCanceladosRepositoryItemCheckEdit.ImageOptions.ImageChecked = My.Resources.Resources.Delete
        Me.PCanceladosRepositoryItemCheckEdit.Name = "PCanceladosRepositoryItemCheckEdit"
        '
        'RepositoryItemCheckEdit1
        '
        Me.RepositoryItemCheckEdit1.AutoHeight = False
        Me.RepositoryItemCheckEdit1.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Style16
        Me.RepositoryItemCheckEdit1.ImageOptions.ImageChecked = My.Resources.Resources.Check
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        Me.RepositoryItemCheckEdit1.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.Unchecked
        '
        'PagadoImageCollection
        '
        Me.PagadoImageCollection.ImageStream = CType(resources.GetObject("PagadoImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.PagadoImageCollection.Images.SetKeyName(0, "Pag.png")
        Me.PagadoImageCollection.Images.SetKeyName(1, "Prog.png")
        '
        'RepositoryItemPictureEdit1
        '
        Me.RepositoryItemPictureEdit1.Name = "RepositoryItemPictureEdit1"
        Me.RepositoryItemPictureEdit1.NullText = " "
        '
        'SmallImageCollection
        '
        Me.SmallImageCollection.ImageStream = CType(resources.GetObject("SmallImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.SmallImageCollection.Images.SetKeyName(0, "Search.png")
        Me.SmallImageCollection.Images.SetKeyName(1, "FilterStart_16x16.png")
        Me.SmallImageCollection.Images.SetKeyName(2, "check_add_32x32.png")
        Me.SmallImageCollection.Images.SetKeyName(3, "check_check_32x32 .png")
        Me.SmallImageCollection.Images.SetKeyName(4, "check_total_32x32.png")
        '
        'PrincipalRibbonPage
        '
        Me.PrincipalRibbonPage.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.OptionsRibbonPageGroup, Me.DigitlizadorRibbonPageGroup, Me.GuardataRibbonPageGroup, Me.EstatusRibbonPageGroup, Me.RibbonPageGroup1, Me.OtrosRibbonPageGroup})
        Me.PrincipalRibbonPage.Name = "PrincipalRibbonPage"
        Me.PrincipalRibbonPage.Text = "Principal"
        '
        'OptionsRibbonPageGroup
        '
        Me.OptionsRibbonPageGroup.ItemLinks.Add(Me.PreviewBarButtonItem)
        Me.OptionsRibbonPageGroup.ItemLinks.Add(Me.ViewXMLBarButtonItem)
        Me.OptionsRibbonPageGroup.ItemLinks.Add(Me.CancelBarButtonItem)
        Me.OptionsRibbonPageGroup.ItemLinks.Add(Me.ImportCFDBarButtonItem)
        Me.OptionsRibbonPageGroup.ItemLinks.Add(Me.HistorialBarButtonItem)
        Me.OptionsRibbonPageGroup.ItemLinks.Add(Me.btnValidarContraSAT)
        Me.OptionsRibbonPageGroup.ItemLinks.Add(Me.btnValidacionInterna)
        Me.OptionsRibbonPageGroup.ItemLinks.Add(Me.btnComentarios)
        Me.OptionsRibbonPageGroup.ItemLinks.Add(Me.btnReferencia)
        Me.OptionsRibbonPageGroup.ItemLinks.Add(Me.btnPreviewEntrada)
        Me.OptionsRibbonPageGroup.ItemLinks.Add(Me.EnviaAcuseBarButtonItem)
        Me.OptionsRibbonPageGroup.ItemLinks.Add(Me.btnRelSap)
        Me.OptionsRibbonPageGroup.Name = "OptionsRibbonPageGroup"
        Me.OptionsRibbonPageGroup.Text = "Opciones"
        '
        'PreviewBarButtonItem
        '
        Me.PreviewBarButtonItem.Caption = "Visualizar"
        Me.PreviewBarButtonItem.Id = 7
        Me.PreviewBarButtonItem.ImageOptions.LargeImageIndex = 16
        Me.PreviewBarButtonItem.Name = "PreviewBarButtonItem"
        ToolTipTitleItem1.Text = "Visualización de Factura"
        ToolTipItem1.LeftIndent = 6
        ToolTipItem1.Text = "Muestra en pantalla la factura en su formato de impresión configurada."
        ToolTipTitleItem2.LeftIndent = 6
        ToolTipTitleItem2.Text = "Soluciones Ejemplo"
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        SuperToolTip1.Items.Add(ToolTipItem1)
        SuperToolTip1.Items.Add(ToolTipSeparatorItem1)
        SuperToolTip1.Items.Add(ToolTipTitleItem2)
        Me.PreviewBarButtonItem.SuperTip = SuperToolTip1
        '
        'ViewXMLBarButtonItem
        '
        Me.ViewXMLBarButtonItem.Caption = "Visor XML"
        Me.ViewXMLBarButtonItem.Id = 8
        Me.ViewXMLBarButtonItem.ImageOptions.LargeImageIndex = 17
        Me.ViewXMLBarButtonItem.Name = "ViewXMLBarButtonItem"
        ToolTipTitleItem3.Text = "Visor XML"
        ToolTipItem2.LeftIndent = 6
        ToolTipItem2.Text = "Visualiza el archivo XML de la factura seleccionada."
        ToolTipTitleItem4.LeftIndent = 6
        ToolTipTitleItem4.Text = "Soluciones Ejemplo"
        SuperToolTip2.Items.Add(ToolTipTitleItem3)
        SuperToolTip2.Items.Add(ToolTipItem2)
        SuperToolTip2.Items.Add(ToolTipSeparatorItem2)
        SuperToolTip2.Items.Add(ToolTipTitleItem4)
        Me.ViewXMLBarButtonItem.SuperTip = SuperToolTip2
        '
        'CancelBarButtonItem
        '
        Me.CancelBarButtonItem.Caption = "Cancelar"
        Me.CancelBarButtonItem.Id = 9
        Me.CancelBarButtonItem.ImageOptions.LargeImageIndex = 18
        Me.CancelBarButtonItem.Name = "CancelBarButtonItem"
        ToolTipTitleItem5.Text = "Cancelar Factura"
        ToolTipItem3.LeftIndent = 6
        ToolTipItem3.Text = "Opción para cancelar la factura seleccionada."
        ToolTipTitleItem6.LeftIndent = 6
        ToolTipTitleItem6.Text = "Soluciones Ejemplo"
        SuperToolTip3.Items.Add(ToolTipTitleItem5)
        SuperToolTip3.Items.Add(ToolTipItem3)
        SuperToolTip3.Items.Add(ToolTipSeparatorItem3)
        SuperToolTip3.Items.Add(ToolTipTitleItem6)
        Me.CancelBarButtonItem.SuperTip = SuperToolTip3
        '
        'ImportCFDBarButtonItem
        '
        Me.ImportCFDBarButtonItem.Caption = "Importar CFDs"
        Me.ImportCFDBarButtonItem.Id = 10
        Me.ImportCFDBarButtonItem.ImageOptions.LargeImageIndex = 15
        Me.ImportCFDBarButtonItem.Name = "ImportCFDBarButtonItem"
        ToolTipTitleItem7.Text = "Importar CFD"
        ToolTipItem4.LeftIndent = 6
        ToolTipItem4.Text = "Abrir el módulo de importación de CFDs para las facturas recibidas."
        ToolTipTitleItem8.LeftIndent = 6
        ToolTipTitleItem8.Text = "Soluciones Ejemplo"
        SuperToolTip4.Items.Add(ToolTipTitleItem7)
        SuperToolTip4.Items.Add(ToolTipItem4)
        SuperToolTip4.Items.Add(ToolTipSeparatorItem4)
        SuperToolTip4.Items.Add(ToolTipTitleItem8)
        Me.ImportCFDBarButtonItem.SuperTip = SuperToolTip4
        '
        'HistorialBarButtonItem
        '
        Me.HistorialBarButtonItem.Caption = "Historial"
        Me.HistorialBarButtonItem.Id = 22
        Me.HistorialBarButtonItem.ImageOptions.LargeImageIndex = 29
        Me.HistorialBarButtonItem.Name = "HistorialBarButtonItem"
        '
        'btnValidarContraSAT
        '
        Me.btnValidarContraSAT.Caption = "Validar en SAT"
        Me.btnValidarContraSAT.Id = 31
        Me.btnValidarContraSAT.ImageOptions.LargeImageIndex = 35
        Me.btnValidarContraSAT.Name = "btnValidarContraSAT"
        '
        'btnValidacionInterna
        '
        Me.btnValidacionInterna.Caption = "Validacion Interna"
        Me.btnValidacionInterna.Id = 36
        Me.btnValidacionInterna.ImageOptions.LargeImageIndex = 37
        Me.btnValidacionInterna.Name = "btnValidacionInterna"
        '
        'btnComentarios
        '
        Me.btnComentarios.Caption = "Agregar Comentario"
        Me.btnComentarios.Id = 37
        Me.btnComentarios.ImageOptions.LargeImageIndex = 9
        Me.btnComentarios.Name = "btnComentarios"
        '
        'btnReferencia
        '
        Me.btnReferencia.Caption = "Agregar Referencia"
        Me.btnReferencia.Id = 38
        Me.btnReferencia.ImageOptions.LargeImageIndex = 9
        Me.btnReferencia.Name = "btnReferencia"
        '
        'btnPreviewEntrada
        '
        Me.btnPreviewEntrada.Caption = "Visualizar PDF Entrada"
        Me.btnPreviewEntrada.Id = 39
        Me.btnPreviewEntrada.ImageOptions.LargeImageIndex = 25
        Me.btnPreviewEntrada.Name = "btnPreviewEntrada"
        '
        'EnviaAcuseBarButtonItem
        '
        Me.EnviaAcuseBarButtonItem.Caption = "Envía Acuse"
        Me.EnviaAcuseBarButtonItem.Id = 33
        Me.EnviaAcuseBarButtonItem.ImageOptions.LargeImageIndex = 19
        Me.EnviaAcuseBarButtonItem.Name = "EnviaAcuseBarButtonItem"
        '
        'btnRelSap
        '
        Me.btnRelSap.Caption = "Rel SAP"
        Me.btnRelSap.Id = 40
        Me.btnRelSap.ImageOptions.LargeImageIndex = 14
        Me.btnRelSap.Name = "btnRelSap"
        '
        'DigitlizadorRibbonPageGroup
        '
        Me.DigitlizadorRibbonPageGroup.ItemLinks.Add(Me.iDatosExtras)
        Me.DigitlizadorRibbonPageGroup.ItemLinks.Add(Me.CbbBarButtonItem)
        Me.DigitlizadorRibbonPageGroup.ItemLinks.Add(Me.DigitalizacionBarButtonItem)
        Me.DigitlizadorRibbonPageGroup.ItemLinks.Add(Me.AdjuntarPDFBarButtonItem)
        Me.DigitlizadorRibbonPageGroup.Name = "DigitlizadorRibbonPageGroup"
        Me.DigitlizadorRibbonPageGroup.Text = "Digitalizador"
        '
        'iDatosExtras
        '
        Me.iDatosExtras.Caption = "Datos Extras"
        Me.iDatosExtras.Id = 29
        Me.iDatosExtras.ImageOptions.LargeImageIndex = 10
        Me.iDatosExtras.Name = "iDatosExtras"
        '
        'CbbBarButtonItem
        '
        Me.CbbBarButtonItem.Caption = "Ingresar CBB"
        Me.CbbBarButtonItem.Id = 16
        Me.CbbBarButtonItem.ImageOptions.LargeImageIndex = 21
        Me.CbbBarButtonItem.Name = "CbbBarButtonItem"
        '
        'DigitalizacionBarButtonItem
        '
        Me.DigitalizacionBarButtonItem.Caption = "Digitalización"
        Me.DigitalizacionBarButtonItem.Id = 13
        Me.DigitalizacionBarButtonItem.ImageOptions.LargeImageIndex = 20
        Me.DigitalizacionBarButtonItem.Name = "DigitalizacionBarButtonItem"
        '
        'AdjuntarPDFBarButtonItem
        '
        Me.AdjuntarPDFBarButtonItem.Caption = "Adjuntar PDF"
        Me.AdjuntarPDFBarButtonItem.Id = 32
        Me.AdjuntarPDFBarButtonItem.Name = "AdjuntarPDFBarButtonItem"
        '
        'GuardataRibbonPageGroup
        '
        Me.GuardataRibbonPageGroup.ItemLinks.Add(Me.Sent2GuardataBarButtonItem)
        Me.GuardataRibbonPageGroup.Name = "GuardataRibbonPageGroup"
        Me.GuardataRibbonPageGroup.Text = "Guardata"
        Me.GuardataRibbonPageGroup.Visible = False
        '
        'Sent2GuardataBarButtonItem
        '
        Me.Sent2GuardataBarButtonItem.Caption = "Enviar a Guardata"
        Me.Sent2GuardataBarButtonItem.Id = 20
        Me.Sent2GuardataBarButtonItem.ImageOptions.LargeImageIndex = 27
        Me.Sent2GuardataBarButtonItem.Name = "Sent2GuardataBarButtonItem"
        '
        'EstatusRibbonPageGroup
        '
        Me.EstatusRibbonPageGroup.ItemLinks.Add(Me.sbiPagado)
        Me.EstatusRibbonPageGroup.Name = "EstatusRibbonPageGroup"
        Me.EstatusRibbonPageGroup.Text = "Estatus"
        Me.EstatusRibbonPageGroup.Visible = False
        '
        'sbiPagado
        '
        Me.sbiPagado.Caption = "Pagado"
        Me.sbiPagado.Description = "Estado actual dle documento para pago."
        Me.sbiPagado.Hint = "Especifica el estado actual del documento para pago."
        Me.sbiPagado.Id = 24
        Me.sbiPagado.ImageOptions.LargeImageIndex = 31
        Me.sbiPagado.Name = "sbiPagado"
        '
        'RibbonPageGroup1
        '
        Me.RibbonPageGroup1.ItemLinks.Add(Me.PreviewPrintBarButtonItem)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.ExportBarButtonItem)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.SearchBarButtonItem1)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BarButtonItemExporExcelSelec)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BarButtonItemReferencias)
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        Me.RibbonPageGroup1.Text = "Herramientas"
        '
        'PreviewPrintBarButtonItem
        '
        Me.PreviewPrintBarButtonItem.Caption = "Vista Previa"
        Me.PreviewPrintBarButtonItem.Id = 11
        Me.PreviewPrintBarButtonItem.ImageOptions.LargeImageIndex = 24
        Me.PreviewPrintBarButtonItem.Name = "PreviewPrintBarButtonItem"
        ToolTipTitleItem9.Text = "Previo"
        ToolTipItem5.LeftIndent = 6
        ToolTipItem5.Text = "Enviar los datos del cubo a una vista preeliminar."
        ToolTipTitleItem10.LeftIndent = 6
        ToolTipTitleItem10.Text = "Soluciones Ejemplo"
        SuperToolTip5.Items.Add(ToolTipTitleItem9)
        SuperToolTip5.Items.Add(ToolTipItem5)
        SuperToolTip5.Items.Add(ToolTipSeparatorItem5)
        SuperToolTip5.Items.Add(ToolTipTitleItem10)
        Me.PreviewPrintBarButtonItem.SuperTip = SuperToolTip5
        '
        'ExportBarButtonItem
        '
        Me.ExportBarButtonItem.Caption = "Exportar a Excel"
        Me.ExportBarButtonItem.Id = 12
        Me.ExportBarButtonItem.ImageOptions.LargeImageIndex = 23
        Me.ExportBarButtonItem.Name = "ExportBarButtonItem"
        ToolTipTitleItem11.Text = "Exportar a excel"
        ToolTipItem6.LeftIndent = 6
        ToolTipItem6.Text = "Exportar  la vista actual a un archivo de excel."
        ToolTipTitleItem12.LeftIndent = 6
        ToolTipTitleItem12.Text = "Soluciones Ejemplo"
        SuperToolTip6.Items.Add(ToolTipTitleItem11)
        SuperToolTip6.Items.Add(ToolTipItem6)
        SuperToolTip6.Items.Add(ToolTipSeparatorItem6)
        SuperToolTip6.Items.Add(ToolTipTitleItem12)
        Me.ExportBarButtonItem.SuperTip = SuperToolTip6
        '
        'SearchBarButtonItem1
        '
        Me.SearchBarButtonItem1.Caption = "Buscar"
        Me.SearchBarButtonItem1.Id = 17
        Me.SearchBarButtonItem1.ImageOptions.LargeImageIndex = 22
        Me.SearchBarButtonItem1.Name = "SearchBarButtonItem1"
        '
        'BarButtonItemExporExcelSelec
        '
        Me.BarButtonItemExporExcelSelec.Caption = "Exportar a Excel Seleccion"
        Me.BarButtonItemExporExcelSelec.Id = 34
        Me.BarButtonItemExporExcelSelec.ImageOptions.LargeImageIndex = 23
        Me.BarButtonItemExporExcelSelec.Name = "BarButtonItemExporExcelSelec"
        Me.BarButtonItemExporExcelSelec.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'BarButtonItemReferencias
        '
        Me.BarButtonItemReferencias.Caption = "Agregar Referencia a Seleccion"
        Me.BarButtonItemReferencias.Id = 35
        Me.BarButtonItemReferencias.ImageOptions.LargeImageIndex = 36
        Me.BarButtonItemReferencias.Name = "BarButtonItemReferencias"
        Me.BarButtonItemReferencias.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'OtrosRibbonPageGroup
        '
        Me.OtrosRibbonPageGroup.ItemLinks.Add(Me.ExportXmlBarButtonItem)
        Me.OtrosRibbonPageGroup.ItemLinks.Add(Me.ExportPdfBarButtonItem)
        Me.OtrosRibbonPageGroup.Name = "OtrosRibbonPageGroup"
        Me.OtrosRibbonPageGroup.Text = "Otras Herramientas"
        '
        'ExportXmlBarButtonItem
        '
        Me.ExportXmlBarButtonItem.Caption = "Exportar XML"
        Me.ExportXmlBarButtonItem.Id = 18
        Me.ExportXmlBarButtonItem.ImageOptions.LargeImageIndex = 26
        Me.ExportXmlBarButtonItem.Name = "ExportXmlBarButtonItem"
        '
        'ExportPdfBarButtonItem
        '
        Me.ExportPdfBarButtonItem.Caption = "Exportar PDF"
        Me.ExportPdfBarButtonItem.Id = 19
        Me.ExportPdfBarButtonItem.ImageOptions.LargeImageIndex = 25
        Me.ExportPdfBarButtonItem.Name = "ExportPdfBarButtonItem"
        '
        'iProgramado
        '
        Me.iProgramado.Caption = "Estatus Programado"
        Me.iProgramado.Description = "Establece el estado programado para pago."
        Me.iProgramado.Id = 25
        Me.iProgramado.ImageOptions.ImageIndex = 6
        Me.iProgramado.ImageOptions.LargeImageIndex = 32
        Me.iProgramado.Name = "iProgramado"
        '
        'iPagado
        '
        Me.iPagado.Caption = "Estatus Pagado"
        Me.iPagado.Description = "Establece el estado del documento como pagado."
        Me.iPagado.Id = 21
        Me.iPagado.ImageOptions.ImageIndex = 5
        Me.iPagado.ImageOptions.LargeImageIndex = 33
        Me.iPagado.Name = "iPagado"
        '
        'iCancelEstatusPaid
        '
        Me.iCancelEstatusPaid.Caption = "Remover Estatus"
        Me.iCancelEstatusPaid.Description = "Remueve el estatus programado/pagado"
        Me.iCancelEstatusPaid.Id = 28
        Me.iCancelEstatusPaid.ImageOptions.ImageIndex = 7
        Me.iCancelEstatusPaid.ImageOptions.LargeImageIndex = 34
        Me.iCancelEstatusPaid.Name = "iCancelEstatusPaid"
        '
        'LargeImageCollection
        '
        Me.LargeImageCollection.ImageSize = New System.Drawing.Size(32, 32)
        Me.LargeImageCollection.ImageStream = CType(resources.GetObject("LargeImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.LargeImageCollection.Images.SetKeyName(0, "Report Edit 2.png")
        Me.LargeImageCollection.Images.SetKeyName(1, "Save 2.png")
        Me.LargeImageCollection.Images.SetKeyName(2, "Books 3 Add.png")
        Me.LargeImageCollection.Images.SetKeyName(3, "exit_32_hot.png")
        Me.LargeImageCollection.Images.SetKeyName(4, "Data 0 Sitemap.png")
        Me.LargeImageCollection.Images.SetKeyName(5, "Search-Engines.png")
        Me.LargeImageCollection.Images.SetKeyName(6, "ExcelIcon64.png")
        Me.LargeImageCollection.Images.SetKeyName(7, "Printer.png")
        Me.LargeImageCollection.Images.SetKeyName(8, "Printer Search.png")
        Me.LargeImageCollection.Images.SetKeyName(9, "Document 2 Add.png")
        Me.LargeImageCollection.Images.SetKeyName(10, "Document 2 Edit 2.png")
        Me.LargeImageCollection.Images.SetKeyName(11, "Security Security.png")
        Me.LargeImageCollection.Images.SetKeyName(12, "Security Delete.png")
        Me.LargeImageCollection.Images.SetKeyName(13, "add_24.png")
        Me.LargeImageCollection.Images.SetKeyName(14, "Documents Forward.png")
        Me.LargeImageCollection.Images.SetKeyName(15, "Documents Down.png")
        Me.LargeImageCollection.Images.SetKeyName(16, "Documents Search.png")
        Me.LargeImageCollection.Images.SetKeyName(17, "XML Data 1.png")
        Me.LargeImageCollection.Images.SetKeyName(18, "Documents Delete.png")
        Me.LargeImageCollection.Images.SetKeyName(19, "Email Send.png")
        Me.LargeImageCollection.Images.SetKeyName(20, "scanner_32x32.png")
        Me.LargeImageCollection.Images.SetKeyName(21, "Barcode Progress.png")
        Me.LargeImageCollection.Images.SetKeyName(22, "Search.png")
        Me.LargeImageCollection.Images.SetKeyName(23, "Excel.png")
        Me.LargeImageCollection.Images.SetKeyName(24, "Printer.png")
        Me.LargeImageCollection.Images.SetKeyName(25, "ACP_PDF%202_file_document.png")
        Me.LargeImageCollection.Images.SetKeyName(26, "xml.png")
        Me.LargeImageCollection.Images.SetKeyName(27, "guardata-01.png")
        Me.LargeImageCollection.Images.SetKeyName(28, "Symbol Check.png")
        Me.LargeImageCollection.Images.SetKeyName(29, "1431575904_history.png")
        Me.LargeImageCollection.Images.SetKeyName(30, "Wiki_warning_amber.png")
        Me.LargeImageCollection.Images.SetKeyName(31, "check_add_32x32.png")
        Me.LargeImageCollection.Images.SetKeyName(32, "check_total_32x32.png")
        Me.LargeImageCollection.Images.SetKeyName(33, "check_check_32x32 .png")
        Me.LargeImageCollection.Images.SetKeyName(34, "check_delete_32x32.png")
        Me.LargeImageCollection.Images.SetKeyName(35, "isat.png")
        Me.LargeImageCollection.Images.SetKeyName(36, "Rename.png")
        Me.LargeImageCollection.Images.SetKeyName(37, "Document 2 Check.png")
        '
        'PanelControl1
        '
        Me.PanelControl1.Location = New System.Drawing.Point(2, 2)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(1178, 44)
        Me.PanelControl1.TabIndex = 1
        '
        'bbtnAutoFilter
        '
        Me.bbtnAutoFilter.Caption = "Filtro"
        Me.bbtnAutoFilter.Id = 30
        Me.bbtnAutoFilter.ImageOptions.ImageIndex = 1
        Me.bbtnAutoFilter.Name = "bbtnAutoFilter"
        '
        'XtraProgressControl1
        '
        Me.XtraProgressControl1.Location = New System.Drawing.Point(316, 147)
        Me.XtraProgressControl1.MaxValue = 100
        Me.XtraProgressControl1.MinValue = 0
        Me.XtraProgressControl1.Name = "XtraProgressControl1"
        Me.XtraProgressControl1.ShowPorcentage = False
        Me.XtraProgressControl1.Size = New System.Drawing.Size(156, 96)
        Me.XtraProgressControl1.Step = 0
        Me.XtraProgressControl1.TabIndex = 7
        Me.XtraProgressControl1.Value = 0
        '
        'GridControl2
        '
        Me.GridControl2.Location = New System.Drawing.Point(0, 399)
        Me.GridControl2.MainView = Me.GridView2
        Me.GridControl2.MenuManager = Me.RibbonControl
        Me.GridControl2.Name = "GridControl2"
        Me.GridControl2.Size = New System.Drawing.Size(23, 15)
        Me.GridControl2.TabIndex = 8
        Me.GridControl2.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView2})
        Me.GridControl2.Visible = False
        '
        'GridView2
        '
        Me.GridView2.GridControl = Me.GridControl2
        Me.GridView2.Name = "GridView2"
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.GridControl3)
        Me.LayoutControl1.Controls.Add(Me.PanelControl1)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(658, 97, 650, 400)
        Me.LayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        Me.LayoutControl1.Size = New System.Drawing.Size(1182, 418)
        Me.LayoutControl1.TabIndex = 11
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.LayoutControlItem2})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(1182, 418)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.PanelControl1
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.MaxSize = New System.Drawing.Size(0, 48)
        Me.LayoutControlItem1.MinSize = New System.Drawing.Size(5, 48)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(1182, 48)
        Me.LayoutControlItem1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.GridControl3
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 48)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(1182, 370)
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextVisible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'SplashScreenManager1
        '
        Me.SplashScreenManager1.ClosingDelay = 500
        '
        'InvoiceValidationForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(1182, 579)
        Me.Name = "xFEC630016"
        Me.Text = "Facturas Recibidas"
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClientPanel.ResumeLayout(False)
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewPagos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewFacRec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PCanceladosRepositoryItemCheckEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PagadoImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SmallImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LargeImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
