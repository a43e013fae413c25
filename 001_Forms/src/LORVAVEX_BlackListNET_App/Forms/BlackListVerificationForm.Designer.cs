namespace LORVAVEX_BlackListNET_App.Forms
{
    partial class BlackListVerificationForm
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(BlackListVerificationForm));
            this.ribbonPageVerification = new DevExpress.XtraBars.Ribbon.RibbonPage();
            this.ribbonPageGroupVerification = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            this.bbiVerificationBlackLists = new DevExpress.XtraBars.BarButtonItem();
            this.bBtnExportAll = new DevExpress.XtraBars.BarButtonItem();
            this.bBtnExportBL = new DevExpress.XtraBars.BarButtonItem();
            this.bBtnExportOK = new DevExpress.XtraBars.BarButtonItem();
            this.layoutControlMain = new DevExpress.XtraLayout.LayoutControl();
            this.tabCenter = new DevExpress.XtraTab.XtraTabControl();
            this.tabBlackLists = new DevExpress.XtraTab.XtraTabPage();
            this.layoutControlBlackLists = new DevExpress.XtraLayout.LayoutControl();
            this.chkList_HasBL = new DevExpress.XtraGrid.GridControl();
            this.chkListBL = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.colBLOrigin = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colBLRfc = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colBLName = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colBLList = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colBLListType = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colBLPublished = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colBLStatus = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colBLQueryDate = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colBLQueryUser = new DevExpress.XtraGrid.Columns.GridColumn();
            this.layoutGroupBlackLists = new DevExpress.XtraLayout.LayoutControlGroup();
            this.layoutItemBlackLists = new DevExpress.XtraLayout.LayoutControlItem();
            this.tabOK = new DevExpress.XtraTab.XtraTabPage();
            this.layoutControlOK = new DevExpress.XtraLayout.LayoutControl();
            this.chkList_NoData = new DevExpress.XtraGrid.GridControl();
            this.chkListOK = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.colOKOrigin = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colOKRfc = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colOKName = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colOKResult = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colOKDetail = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colOKSource = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colOKReference = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colOKComment = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colOKQueryDate = new DevExpress.XtraGrid.Columns.GridColumn();
            this.colOKQueryUser = new DevExpress.XtraGrid.Columns.GridColumn();
            this.layoutGroupOK = new DevExpress.XtraLayout.LayoutControlGroup();
            this.layoutItemOK = new DevExpress.XtraLayout.LayoutControlItem();
            this.panelInput = new DevExpress.XtraEditors.PanelControl();
            this.layoutControlInput = new DevExpress.XtraLayout.LayoutControl();
            this.lbl_InfoData = new DevExpress.XtraEditors.LabelControl();
            this.memoEdit_Mssgs = new System.Windows.Forms.TextBox();
            this.btnClear = new DevExpress.XtraEditors.SimpleButton();
            this.layoutGroupInput = new DevExpress.XtraLayout.LayoutControlGroup();
            this.emptySpaceLeft = new DevExpress.XtraLayout.EmptySpaceItem();
            this.layoutItemClear = new DevExpress.XtraLayout.LayoutControlItem();
            this.emptySpaceRight = new DevExpress.XtraLayout.EmptySpaceItem();
            this.layoutItemInput = new DevExpress.XtraLayout.LayoutControlItem();
            this.layoutItemInfo = new DevExpress.XtraLayout.LayoutControlItem();
            this.layoutGroupMain = new DevExpress.XtraLayout.LayoutControlGroup();
            this.layoutItemPanelInput = new DevExpress.XtraLayout.LayoutControlItem();
            this.layoutItemTabs = new DevExpress.XtraLayout.LayoutControlItem();
            ((System.ComponentModel.ISupportInitialize)(this.RibbonControl)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.ClientPanel)).BeginInit();
            this.ClientPanel.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.GeneralSmallImageCollection)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemProgressBar1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.layoutControlMain)).BeginInit();
            this.layoutControlMain.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.tabCenter)).BeginInit();
            this.tabCenter.SuspendLayout();
            this.tabBlackLists.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.layoutControlBlackLists)).BeginInit();
            this.layoutControlBlackLists.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.chkList_HasBL)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkListBL)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.layoutGroupBlackLists)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.layoutItemBlackLists)).BeginInit();
            this.tabOK.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.layoutControlOK)).BeginInit();
            this.layoutControlOK.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.chkList_NoData)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkListOK)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.layoutGroupOK)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.layoutItemOK)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.panelInput)).BeginInit();
            this.panelInput.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.layoutControlInput)).BeginInit();
            this.layoutControlInput.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.layoutGroupInput)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.emptySpaceLeft)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.layoutItemClear)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.emptySpaceRight)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.layoutItemInput)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.layoutItemInfo)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.layoutGroupMain)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.layoutItemPanelInput)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.layoutItemTabs)).BeginInit();
            this.SuspendLayout();
            // 
            // RibbonControl
            // 
            this.RibbonControl.ExpandCollapseItem.Id = 0;
            this.RibbonControl.Items.AddRange(new DevExpress.XtraBars.BarItem[] {
            this.bbiVerificationBlackLists,
            this.bBtnExportBL,
            this.bBtnExportOK,
            this.bBtnExportAll});
            this.RibbonControl.MaxItemId = 15;
            this.RibbonControl.Pages.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPage[] {
            this.ribbonPageVerification});
            this.RibbonControl.Size = new System.Drawing.Size(784, 130);
            this.RibbonControl.Toolbar.ShowCustomizeItem = false;
            // 
            // ClientPanel
            // 
            this.ClientPanel.Controls.Add(this.layoutControlMain);
            this.ClientPanel.Location = new System.Drawing.Point(0, 130);
            this.ClientPanel.Size = new System.Drawing.Size(784, 400);
            // 
            // GeneralSmallImageCollection
            // 
            this.GeneralSmallImageCollection.ImageStream = ((DevExpress.Utils.ImageCollectionStreamer)(resources.GetObject("GeneralSmallImageCollection.ImageStream")));
            this.GeneralSmallImageCollection.Images.SetKeyName(0, "image1.png");
            this.GeneralSmallImageCollection.Images.SetKeyName(1, "image2.png");
            this.GeneralSmallImageCollection.Images.SetKeyName(2, "image3.png");
            this.GeneralSmallImageCollection.Images.SetKeyName(3, "image4.png");
            this.GeneralSmallImageCollection.Images.SetKeyName(4, "image5.png");
            // 
            // ribbonPageVerification
            // 
            this.ribbonPageVerification.Groups.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPageGroup[] {
            this.ribbonPageGroupVerification});
            this.ribbonPageVerification.Name = "ribbonPageVerification";
            this.ribbonPageVerification.Text = "Verificación";
            // 
            // ribbonPageGroupVerification
            // 
            this.ribbonPageGroupVerification.ItemLinks.Add(this.bbiVerificationBlackLists);
            this.ribbonPageGroupVerification.ItemLinks.Add(this.bBtnExportAll);
            this.ribbonPageGroupVerification.Name = "ribbonPageGroupVerification";
            this.ribbonPageGroupVerification.Text = "Acciones";
            // 
            // bbiVerificationBlackLists
            // 
            this.bbiVerificationBlackLists.Caption = "Verificar en Listas";
            this.bbiVerificationBlackLists.Id = 9;
            this.bbiVerificationBlackLists.ImageOptions.Image = ((System.Drawing.Image)(resources.GetObject("bbiVerificationBlackLists.ImageOptions.Image")));
            this.bbiVerificationBlackLists.Name = "bbiVerificationBlackLists";
            this.bbiVerificationBlackLists.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
            this.bbiVerificationBlackLists.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiVerificationBlackLists_ItemClick);
            // 
            // bBtnExportAll
            // 
            this.bBtnExportAll.Caption = "Exportar a Excel";
            this.bBtnExportAll.Id = 14;
            this.bBtnExportAll.ImageOptions.Image = ImageResources.GetBitmapPrimary();
            this.bBtnExportAll.Name = "bBtnExportAll";
            this.bBtnExportAll.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
            this.bBtnExportAll.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bBtnExportAll_ItemClick);
            // 
            // bBtnExportBL
            // 
            this.bBtnExportBL.Caption = "Exportar Listas Negras";
            this.bBtnExportBL.Id = 12;
            this.bBtnExportBL.Name = "bBtnExportBL";
            this.bBtnExportBL.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bBtnExportBL_ItemClick);
            // 
            // bBtnExportOK
            // 
            this.bBtnExportOK.Caption = "Exportar sin Coincidencias";
            this.bBtnExportOK.Id = 13;
            this.bBtnExportOK.Name = "bBtnExportOK";
            this.bBtnExportOK.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bBtnExportOK_ItemClick);
            // 
            // layoutControlMain
            // 
            this.layoutControlMain.Controls.Add(this.tabCenter);
            this.layoutControlMain.Controls.Add(this.panelInput);
            this.layoutControlMain.Dock = System.Windows.Forms.DockStyle.Fill;
            this.layoutControlMain.Location = new System.Drawing.Point(0, 0);
            this.layoutControlMain.Name = "layoutControlMain";
            this.layoutControlMain.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = new System.Drawing.Rectangle(668, 447, 650, 400);
            this.layoutControlMain.Root = this.layoutGroupMain;
            this.layoutControlMain.Size = new System.Drawing.Size(784, 400);
            this.layoutControlMain.TabIndex = 0;
            this.layoutControlMain.Text = "layoutControlMain";
            // 
            // tabCenter
            // 
            this.tabCenter.Location = new System.Drawing.Point(180, 12);
            this.tabCenter.Name = "tabCenter";
            this.tabCenter.SelectedTabPage = this.tabBlackLists;
            this.tabCenter.Size = new System.Drawing.Size(592, 376);
            this.tabCenter.TabIndex = 7;
            this.tabCenter.TabPages.AddRange(new DevExpress.XtraTab.XtraTabPage[] {
            this.tabBlackLists,
            this.tabOK});
            // 
            // tabBlackLists
            // 
            this.tabBlackLists.Controls.Add(this.layoutControlBlackLists);
            this.tabBlackLists.Name = "tabBlackLists";
            this.tabBlackLists.Size = new System.Drawing.Size(586, 348);
            this.tabBlackLists.Text = "Usuarios en Listas Negras";
            // 
            // layoutControlBlackLists
            // 
            this.layoutControlBlackLists.Controls.Add(this.chkList_HasBL);
            this.layoutControlBlackLists.Dock = System.Windows.Forms.DockStyle.Fill;
            this.layoutControlBlackLists.Location = new System.Drawing.Point(0, 0);
            this.layoutControlBlackLists.Name = "layoutControlBlackLists";
            this.layoutControlBlackLists.Root = this.layoutGroupBlackLists;
            this.layoutControlBlackLists.Size = new System.Drawing.Size(586, 348);
            this.layoutControlBlackLists.TabIndex = 0;
            this.layoutControlBlackLists.Text = "layoutControlBlackLists";
            // 
            // chkList_HasBL
            // 
            this.chkList_HasBL.Location = new System.Drawing.Point(12, 12);
            this.chkList_HasBL.MainView = this.chkListBL;
            this.chkList_HasBL.MenuManager = this.RibbonControl;
            this.chkList_HasBL.Name = "chkList_HasBL";
            this.chkList_HasBL.Size = new System.Drawing.Size(562, 324);
            this.chkList_HasBL.TabIndex = 5;
            this.chkList_HasBL.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.chkListBL});
            // 
            // chkListBL
            // 
            this.chkListBL.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.colBLOrigin,
            this.colBLRfc,
            this.colBLName,
            this.colBLList,
            this.colBLListType,
            this.colBLPublished,
            this.colBLStatus,
            this.colBLQueryDate,
            this.colBLQueryUser});
            this.chkListBL.GridControl = this.chkList_HasBL;
            this.chkListBL.GroupCount = 1;
            this.chkListBL.Name = "chkListBL";
            this.chkListBL.OptionsBehavior.Editable = false;
            this.chkListBL.OptionsView.ColumnAutoWidth = false;
            this.chkListBL.OptionsView.ShowFooter = true;
            this.chkListBL.OptionsView.ShowViewCaption = true;
            this.chkListBL.SortInfo.AddRange(new DevExpress.XtraGrid.Columns.GridColumnSortInfo[] {
            new DevExpress.XtraGrid.Columns.GridColumnSortInfo(this.colBLOrigin, DevExpress.Data.ColumnSortOrder.Ascending)});
            this.chkListBL.ViewCaption = "Usuarios encontrados en Listas Negras";
            // 
            // colBLOrigin
            // 
            this.colBLOrigin.Caption = "Origen";
            this.colBLOrigin.FieldName = "Origen";
            this.colBLOrigin.Name = "colBLOrigin";
            this.colBLOrigin.Visible = true;
            this.colBLOrigin.VisibleIndex = 0;
            // 
            // colBLRfc
            // 
            this.colBLRfc.Caption = "RFC";
            this.colBLRfc.FieldName = "RFC";
            this.colBLRfc.Name = "colBLRfc";
            this.colBLRfc.Visible = true;
            this.colBLRfc.VisibleIndex = 0;
            // 
            // colBLName
            // 
            this.colBLName.Caption = "Nombre";
            this.colBLName.FieldName = "Nombre";
            this.colBLName.Name = "colBLName";
            this.colBLName.Visible = true;
            this.colBLName.VisibleIndex = 1;
            // 
            // colBLList
            // 
            this.colBLList.Caption = "Lista";
            this.colBLList.FieldName = "Lista";
            this.colBLList.Name = "colBLList";
            this.colBLList.Visible = true;
            this.colBLList.VisibleIndex = 2;
            // 
            // colBLListType
            // 
            this.colBLListType.Caption = "Tipo de Lista";
            this.colBLListType.FieldName = "TipoLista";
            this.colBLListType.Name = "colBLListType";
            this.colBLListType.Visible = true;
            this.colBLListType.VisibleIndex = 3;
            // 
            // colBLPublished
            // 
            this.colBLPublished.Caption = "Fecha de Publicación";
            this.colBLPublished.FieldName = "FechaPublicacion";
            this.colBLPublished.Name = "colBLPublished";
            this.colBLPublished.Visible = true;
            this.colBLPublished.VisibleIndex = 4;
            // 
            // colBLStatus
            // 
            this.colBLStatus.Caption = "Situación";
            this.colBLStatus.FieldName = "Situacion";
            this.colBLStatus.Name = "colBLStatus";
            this.colBLStatus.Visible = true;
            this.colBLStatus.VisibleIndex = 5;
            // 
            // colBLQueryDate
            // 
            this.colBLQueryDate.Caption = "Fecha de Consulta";
            this.colBLQueryDate.FieldName = "FechaConsulta";
            this.colBLQueryDate.Name = "colBLQueryDate";
            this.colBLQueryDate.Visible = true;
            this.colBLQueryDate.VisibleIndex = 6;
            // 
            // colBLQueryUser
            // 
            this.colBLQueryUser.Caption = "Usuario de Consulta";
            this.colBLQueryUser.FieldName = "UsuarioConsulta";
            this.colBLQueryUser.Name = "colBLQueryUser";
            this.colBLQueryUser.Visible = true;
            this.colBLQueryUser.VisibleIndex = 7;
            // 
            // layoutGroupBlackLists
            // 
            this.layoutGroupBlackLists.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.True;
            this.layoutGroupBlackLists.GroupBordersVisible = false;
            this.layoutGroupBlackLists.Items.AddRange(new DevExpress.XtraLayout.BaseLayoutItem[] {
            this.layoutItemBlackLists});
            this.layoutGroupBlackLists.Name = "layoutGroupBlackLists";
            this.layoutGroupBlackLists.Size = new System.Drawing.Size(586, 348);
            this.layoutGroupBlackLists.TextVisible = false;
            // 
            // layoutItemBlackLists
            // 
            this.layoutItemBlackLists.Control = this.chkList_HasBL;
            this.layoutItemBlackLists.Location = new System.Drawing.Point(0, 0);
            this.layoutItemBlackLists.Name = "layoutItemBlackLists";
            this.layoutItemBlackLists.Size = new System.Drawing.Size(566, 328);
            this.layoutItemBlackLists.TextSize = new System.Drawing.Size(0, 0);
            this.layoutItemBlackLists.TextVisible = false;
            // 
            // tabOK
            // 
            this.tabOK.Controls.Add(this.layoutControlOK);
            this.tabOK.Name = "tabOK";
            this.tabOK.Size = new System.Drawing.Size(586, 348);
            this.tabOK.Text = "Usuarios sin Coincidencias";
            // 
            // layoutControlOK
            // 
            this.layoutControlOK.Controls.Add(this.chkList_NoData);
            this.layoutControlOK.Dock = System.Windows.Forms.DockStyle.Fill;
            this.layoutControlOK.Location = new System.Drawing.Point(0, 0);
            this.layoutControlOK.Name = "layoutControlOK";
            this.layoutControlOK.Root = this.layoutGroupOK;
            this.layoutControlOK.Size = new System.Drawing.Size(586, 348);
            this.layoutControlOK.TabIndex = 0;
            this.layoutControlOK.Text = "layoutControlOK";
            // 
            // chkList_NoData
            // 
            this.chkList_NoData.Location = new System.Drawing.Point(12, 12);
            this.chkList_NoData.MainView = this.chkListOK;
            this.chkList_NoData.MenuManager = this.RibbonControl;
            this.chkList_NoData.Name = "chkList_NoData";
            this.chkList_NoData.Size = new System.Drawing.Size(562, 324);
            this.chkList_NoData.TabIndex = 6;
            this.chkList_NoData.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.chkListOK});
            // 
            // chkListOK
            // 
            this.chkListOK.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.colOKOrigin,
            this.colOKRfc,
            this.colOKName,
            this.colOKResult,
            this.colOKDetail,
            this.colOKSource,
            this.colOKReference,
            this.colOKComment,
            this.colOKQueryDate,
            this.colOKQueryUser});
            this.chkListOK.GridControl = this.chkList_NoData;
            this.chkListOK.GroupCount = 1;
            this.chkListOK.Name = "chkListOK";
            this.chkListOK.OptionsView.ColumnAutoWidth = false;
            this.chkListOK.OptionsView.ShowFooter = true;
            this.chkListOK.OptionsView.ShowViewCaption = true;
            this.chkListOK.SortInfo.AddRange(new DevExpress.XtraGrid.Columns.GridColumnSortInfo[] {
            new DevExpress.XtraGrid.Columns.GridColumnSortInfo(this.colOKOrigin, DevExpress.Data.ColumnSortOrder.Ascending)});
            this.chkListOK.ViewCaption = "Usuarios sin Coincidencias en Listas Negras";
            // 
            // colOKOrigin
            // 
            this.colOKOrigin.Caption = "Origen";
            this.colOKOrigin.FieldName = "Origen";
            this.colOKOrigin.Name = "colOKOrigin";
            this.colOKOrigin.Visible = true;
            this.colOKOrigin.VisibleIndex = 0;
            // 
            // colOKRfc
            // 
            this.colOKRfc.Caption = "RFC";
            this.colOKRfc.FieldName = "RFC";
            this.colOKRfc.Name = "colOKRfc";
            this.colOKRfc.Visible = true;
            this.colOKRfc.VisibleIndex = 0;
            // 
            // colOKName
            // 
            this.colOKName.Caption = "Nombre";
            this.colOKName.FieldName = "Nombre";
            this.colOKName.Name = "colOKName";
            this.colOKName.Visible = true;
            this.colOKName.VisibleIndex = 1;
            // 
            // colOKResult
            // 
            this.colOKResult.Caption = "Resultado de Consulta";
            this.colOKResult.FieldName = "ResultadoConsulta";
            this.colOKResult.Name = "colOKResult";
            this.colOKResult.Visible = true;
            this.colOKResult.VisibleIndex = 2;
            // 
            // colOKDetail
            // 
            this.colOKDetail.Caption = "Detalle de Consulta";
            this.colOKDetail.FieldName = "DetalleConsulta";
            this.colOKDetail.Name = "colOKDetail";
            this.colOKDetail.Visible = true;
            this.colOKDetail.VisibleIndex = 3;
            // 
            // colOKSource
            // 
            this.colOKSource.Caption = "Fuente de Consulta";
            this.colOKSource.FieldName = "FuenteConsulta";
            this.colOKSource.Name = "colOKSource";
            this.colOKSource.Visible = true;
            this.colOKSource.VisibleIndex = 4;
            // 
            // colOKReference
            // 
            this.colOKReference.Caption = "Referencia de Consulta";
            this.colOKReference.FieldName = "ReferenciaConsulta";
            this.colOKReference.Name = "colOKReference";
            this.colOKReference.Visible = true;
            this.colOKReference.VisibleIndex = 5;
            // 
            // colOKComment
            // 
            this.colOKComment.Caption = "Comentario de Consulta";
            this.colOKComment.FieldName = "ComentarioConsulta";
            this.colOKComment.Name = "colOKComment";
            this.colOKComment.Visible = true;
            this.colOKComment.VisibleIndex = 6;
            // 
            // colOKQueryDate
            // 
            this.colOKQueryDate.Caption = "Fecha de Consulta";
            this.colOKQueryDate.FieldName = "FechaConsulta";
            this.colOKQueryDate.Name = "colOKQueryDate";
            this.colOKQueryDate.Visible = true;
            this.colOKQueryDate.VisibleIndex = 7;
            // 
            // colOKQueryUser
            // 
            this.colOKQueryUser.Caption = "Usuario de Consulta";
            this.colOKQueryUser.FieldName = "UsuarioConsulta";
            this.colOKQueryUser.Name = "colOKQueryUser";
            this.colOKQueryUser.Visible = true;
            this.colOKQueryUser.VisibleIndex = 8;
            // 
            // layoutGroupOK
            // 
            this.layoutGroupOK.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.True;
            this.layoutGroupOK.GroupBordersVisible = false;
            this.layoutGroupOK.Items.AddRange(new DevExpress.XtraLayout.BaseLayoutItem[] {
            this.layoutItemOK});
            this.layoutGroupOK.Name = "layoutGroupOK";
            this.layoutGroupOK.Size = new System.Drawing.Size(586, 348);
            this.layoutGroupOK.TextVisible = false;
            // 
            // layoutItemOK
            // 
            this.layoutItemOK.Control = this.chkList_NoData;
            this.layoutItemOK.Location = new System.Drawing.Point(0, 0);
            this.layoutItemOK.Name = "layoutItemOK";
            this.layoutItemOK.Size = new System.Drawing.Size(566, 328);
            this.layoutItemOK.TextSize = new System.Drawing.Size(0, 0);
            this.layoutItemOK.TextVisible = false;
            // 
            // panelInput
            // 
            this.panelInput.Controls.Add(this.layoutControlInput);
            this.panelInput.Location = new System.Drawing.Point(12, 12);
            this.panelInput.Name = "panelInput";
            this.panelInput.Size = new System.Drawing.Size(164, 376);
            this.panelInput.TabIndex = 4;
            // 
            // layoutControlInput
            // 
            this.layoutControlInput.Controls.Add(this.lbl_InfoData);
            this.layoutControlInput.Controls.Add(this.memoEdit_Mssgs);
            this.layoutControlInput.Controls.Add(this.btnClear);
            this.layoutControlInput.Dock = System.Windows.Forms.DockStyle.Fill;
            this.layoutControlInput.Location = new System.Drawing.Point(2, 2);
            this.layoutControlInput.Name = "layoutControlInput";
            this.layoutControlInput.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = new System.Drawing.Rectangle(626, 250, 650, 400);
            this.layoutControlInput.Root = this.layoutGroupInput;
            this.layoutControlInput.Size = new System.Drawing.Size(160, 372);
            this.layoutControlInput.TabIndex = 0;
            this.layoutControlInput.Text = "layoutControlInput";
            // 
            // lbl_InfoData
            // 
            this.lbl_InfoData.Appearance.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lbl_InfoData.Appearance.Options.UseFont = true;
            this.lbl_InfoData.Location = new System.Drawing.Point(7, 352);
            this.lbl_InfoData.Name = "lbl_InfoData";
            this.lbl_InfoData.Size = new System.Drawing.Size(72, 13);
            this.lbl_InfoData.StyleController = this.layoutControlInput;
            this.lbl_InfoData.TabIndex = 6;
            this.lbl_InfoData.Text = "Ningún Usuario para Verificar en Listas";
            // 
            // memoEdit_Mssgs
            // 
            this.memoEdit_Mssgs.Location = new System.Drawing.Point(7, 33);
            this.memoEdit_Mssgs.MaxLength = 327670000;
            this.memoEdit_Mssgs.Multiline = true;
            this.memoEdit_Mssgs.Name = "memoEdit_Mssgs";
            this.memoEdit_Mssgs.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.memoEdit_Mssgs.Size = new System.Drawing.Size(146, 315);
            this.memoEdit_Mssgs.TabIndex = 5;
            this.memoEdit_Mssgs.TextChanged += new System.EventHandler(this.txtEditor_Input_TextChanged);
            // 
            // btnClear
            // 
            this.btnClear.Location = new System.Drawing.Point(37, 7);
            this.btnClear.Name = "btnClear";
            this.btnClear.Size = new System.Drawing.Size(92, 22);
            this.btnClear.StyleController = this.layoutControlInput;
            this.btnClear.TabIndex = 4;
            this.btnClear.Text = "Limpiar";
            this.btnClear.Click += new System.EventHandler(this.btnClear_Click);
            // 
            // layoutGroupInput
            // 
            this.layoutGroupInput.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.True;
            this.layoutGroupInput.GroupBordersVisible = false;
            this.layoutGroupInput.Items.AddRange(new DevExpress.XtraLayout.BaseLayoutItem[] {
            this.emptySpaceLeft,
            this.layoutItemClear,
            this.emptySpaceRight,
            this.layoutItemInput,
            this.layoutItemInfo});
            this.layoutGroupInput.Name = "Root";
            this.layoutGroupInput.Padding = new DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5);
            this.layoutGroupInput.Size = new System.Drawing.Size(160, 372);
            this.layoutGroupInput.TextVisible = false;
            // 
            // emptySpaceLeft
            // 
            this.emptySpaceLeft.AllowHotTrack = false;
            this.emptySpaceLeft.Location = new System.Drawing.Point(0, 0);
            this.emptySpaceLeft.Name = "emptySpaceLeft";
            this.emptySpaceLeft.Size = new System.Drawing.Size(30, 26);
            this.emptySpaceLeft.TextSize = new System.Drawing.Size(0, 0);
            // 
            // layoutItemClear
            // 
            this.layoutItemClear.Control = this.btnClear;
            this.layoutItemClear.Location = new System.Drawing.Point(30, 0);
            this.layoutItemClear.Name = "layoutItemClear";
            this.layoutItemClear.Size = new System.Drawing.Size(96, 26);
            this.layoutItemClear.TextSize = new System.Drawing.Size(0, 0);
            this.layoutItemClear.TextVisible = false;
            // 
            // emptySpaceRight
            // 
            this.emptySpaceRight.AllowHotTrack = false;
            this.emptySpaceRight.Location = new System.Drawing.Point(126, 0);
            this.emptySpaceRight.Name = "emptySpaceRight";
            this.emptySpaceRight.Size = new System.Drawing.Size(24, 26);
            this.emptySpaceRight.TextSize = new System.Drawing.Size(0, 0);
            // 
            // layoutItemInput
            // 
            this.layoutItemInput.Control = this.memoEdit_Mssgs;
            this.layoutItemInput.Location = new System.Drawing.Point(0, 26);
            this.layoutItemInput.Name = "layoutItemInput";
            this.layoutItemInput.Size = new System.Drawing.Size(150, 319);
            this.layoutItemInput.TextSize = new System.Drawing.Size(0, 0);
            this.layoutItemInput.TextVisible = false;
            // 
            // layoutItemInfo
            // 
            this.layoutItemInfo.Control = this.lbl_InfoData;
            this.layoutItemInfo.Location = new System.Drawing.Point(0, 345);
            this.layoutItemInfo.Name = "layoutItemInfo";
            this.layoutItemInfo.Size = new System.Drawing.Size(150, 17);
            this.layoutItemInfo.TextSize = new System.Drawing.Size(0, 0);
            this.layoutItemInfo.TextVisible = false;
            // 
            // layoutGroupMain
            // 
            this.layoutGroupMain.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.True;
            this.layoutGroupMain.GroupBordersVisible = false;
            this.layoutGroupMain.Items.AddRange(new DevExpress.XtraLayout.BaseLayoutItem[] {
            this.layoutItemPanelInput,
            this.layoutItemTabs});
            this.layoutGroupMain.Name = "Root";
            this.layoutGroupMain.Size = new System.Drawing.Size(784, 400);
            this.layoutGroupMain.TextVisible = false;
            // 
            // layoutItemPanelInput
            // 
            this.layoutItemPanelInput.Control = this.panelInput;
            this.layoutItemPanelInput.Location = new System.Drawing.Point(0, 0);
            this.layoutItemPanelInput.MaxSize = new System.Drawing.Size(168, 0);
            this.layoutItemPanelInput.MinSize = new System.Drawing.Size(168, 78);
            this.layoutItemPanelInput.Name = "layoutItemPanelInput";
            this.layoutItemPanelInput.Size = new System.Drawing.Size(168, 380);
            this.layoutItemPanelInput.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom;
            this.layoutItemPanelInput.TextSize = new System.Drawing.Size(0, 0);
            this.layoutItemPanelInput.TextVisible = false;
            // 
            // layoutItemTabs
            // 
            this.layoutItemTabs.Control = this.tabCenter;
            this.layoutItemTabs.Location = new System.Drawing.Point(168, 0);
            this.layoutItemTabs.Name = "layoutItemTabs";
            this.layoutItemTabs.Size = new System.Drawing.Size(596, 380);
            this.layoutItemTabs.TextSize = new System.Drawing.Size(0, 0);
            this.layoutItemTabs.TextVisible = false;
            // 
            // BlackListVerificationForm
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(784, 561);
            this.Name = "BlackListVerificationForm";
            this.Text = "Verificación de Usuarios en Listas Negras";
            this.Load += new System.EventHandler(this.Form_Load);
            ((System.ComponentModel.ISupportInitialize)(this.RibbonControl)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.ClientPanel)).EndInit();
            this.ClientPanel.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.GeneralSmallImageCollection)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemProgressBar1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.layoutControlMain)).EndInit();
            this.layoutControlMain.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.tabCenter)).EndInit();
            this.tabCenter.ResumeLayout(false);
            this.tabBlackLists.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.layoutControlBlackLists)).EndInit();
            this.layoutControlBlackLists.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.chkList_HasBL)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkListBL)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.layoutGroupBlackLists)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.layoutItemBlackLists)).EndInit();
            this.tabOK.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.layoutControlOK)).EndInit();
            this.layoutControlOK.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.chkList_NoData)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkListOK)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.layoutGroupOK)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.layoutItemOK)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.panelInput)).EndInit();
            this.panelInput.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.layoutControlInput)).EndInit();
            this.layoutControlInput.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.layoutGroupInput)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.emptySpaceLeft)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.layoutItemClear)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.emptySpaceRight)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.layoutItemInput)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.layoutItemInfo)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.layoutGroupMain)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.layoutItemPanelInput)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.layoutItemTabs)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        #endregion

        private DevExpress.XtraBars.Ribbon.RibbonPage ribbonPageVerification;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup ribbonPageGroupVerification;
        private DevExpress.XtraBars.BarButtonItem bbiVerificationBlackLists;
        private DevExpress.XtraBars.BarButtonItem bBtnExportBL;
        private DevExpress.XtraBars.BarButtonItem bBtnExportOK;
        private DevExpress.XtraLayout.LayoutControl layoutControlMain;
        private DevExpress.XtraLayout.LayoutControlGroup layoutGroupMain;
        private DevExpress.XtraEditors.PanelControl panelInput;
        private DevExpress.XtraLayout.LayoutControlItem layoutItemPanelInput;
        private DevExpress.XtraGrid.GridControl chkList_NoData;
        private DevExpress.XtraGrid.Views.Grid.GridView chkListOK;
        private DevExpress.XtraGrid.GridControl chkList_HasBL;
        private DevExpress.XtraGrid.Views.Grid.GridView chkListBL;
        private DevExpress.XtraLayout.LayoutControl layoutControlInput;
        private DevExpress.XtraLayout.LayoutControlGroup layoutGroupInput;
        private DevExpress.XtraLayout.EmptySpaceItem emptySpaceLeft;
        private DevExpress.XtraEditors.SimpleButton btnClear;
        private DevExpress.XtraLayout.LayoutControlItem layoutItemClear;
        private DevExpress.XtraLayout.EmptySpaceItem emptySpaceRight;
        private System.Windows.Forms.TextBox memoEdit_Mssgs;
        private DevExpress.XtraLayout.LayoutControlItem layoutItemInput;
        private DevExpress.XtraEditors.LabelControl lbl_InfoData;
        private DevExpress.XtraLayout.LayoutControlItem layoutItemInfo;
        private DevExpress.XtraGrid.Columns.GridColumn colBLOrigin;
        private DevExpress.XtraGrid.Columns.GridColumn colBLRfc;
        private DevExpress.XtraGrid.Columns.GridColumn colBLName;
        private DevExpress.XtraGrid.Columns.GridColumn colBLList;
        private DevExpress.XtraGrid.Columns.GridColumn colBLListType;
        private DevExpress.XtraGrid.Columns.GridColumn colBLPublished;
        private DevExpress.XtraGrid.Columns.GridColumn colBLStatus;
        private DevExpress.XtraGrid.Columns.GridColumn colBLQueryDate;
        private DevExpress.XtraGrid.Columns.GridColumn colBLQueryUser;
        private DevExpress.XtraGrid.Columns.GridColumn colOKOrigin;
        private DevExpress.XtraGrid.Columns.GridColumn colOKRfc;
        private DevExpress.XtraGrid.Columns.GridColumn colOKName;
        private DevExpress.XtraGrid.Columns.GridColumn colOKResult;
        private DevExpress.XtraGrid.Columns.GridColumn colOKDetail;
        private DevExpress.XtraGrid.Columns.GridColumn colOKSource;
        private DevExpress.XtraGrid.Columns.GridColumn colOKReference;
        private DevExpress.XtraGrid.Columns.GridColumn colOKComment;
        private DevExpress.XtraGrid.Columns.GridColumn colOKQueryDate;
        private DevExpress.XtraGrid.Columns.GridColumn colOKQueryUser;
        private DevExpress.XtraTab.XtraTabControl tabCenter;
        private DevExpress.XtraTab.XtraTabPage tabBlackLists;
        private DevExpress.XtraLayout.LayoutControl layoutControlBlackLists;
        private DevExpress.XtraLayout.LayoutControlGroup layoutGroupBlackLists;
        private DevExpress.XtraLayout.LayoutControlItem layoutItemBlackLists;
        private DevExpress.XtraTab.XtraTabPage tabOK;
        private DevExpress.XtraLayout.LayoutControl layoutControlOK;
        private DevExpress.XtraLayout.LayoutControlGroup layoutGroupOK;
        private DevExpress.XtraLayout.LayoutControlItem layoutItemOK;
        private DevExpress.XtraLayout.LayoutControlItem layoutItemTabs;
        private DevExpress.XtraBars.BarButtonItem bBtnExportAll;
    }
}
