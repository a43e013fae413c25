using System;
using System.Windows.Forms;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.Process;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.Process;
using LORVAVEX.PROCNASA.Controls;

partial class NodeSelectionForm
{
    /// <summary>
    /// Required designer variable.
    /// </summary>
    private System.ComponentModel.IContainer components = null;
    private DevExpress.XtraLayout.LayoutControl layoutControl1;
    private DevExpress.XtraLayout.LayoutControlGroup Root_LOC;
    private DevExpress.XtraTreeList.TreeList TreeListBlackList;
    private DevExpress.XtraLayout.LayoutControlItem LayoutControlItemLN;
    private DevExpress.XtraTreeList.Columns.TreeListColumn treeListColumn2;
    private DevExpress.XtraTreeList.Columns.TreeListColumn treeListColumn3;
    private DevExpress.XtraTreeList.Columns.TreeListColumn treeListColumn4;
    private DevExpress.XtraTreeList.Columns.TreeListColumn treeListColumn6;
    private DevExpress.XtraTreeList.Columns.TreeListColumn treeListColumn7;
    private DevExpress.XtraTreeList.Columns.TreeListColumn treeListColumn8;
    private DevExpress.XtraBars.BarButtonItem barButtonAceptar;
    private DevExpress.XtraBars.Ribbon.RibbonPage ribbonPageMatrixRiesgo;
    private DevExpress.XtraBars.Ribbon.RibbonPageGroup ribbonPageGroup1;
    private DevExpress.Utils.ImageCollection largeImageCollection;
    private DevExpress.XtraTreeList.Columns.TreeListColumn treeListColumnDefault;
    private DevExpress.XtraBars.BarButtonItem barButtonSalir;

    #region Windows Form Designer generated code

    /// <summary>
    /// Clean up any resources being used.
    /// </summary>
    /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
    protected override void Dispose(bool disposing)
    {
        if (disposing && (components != null))
        {
            components.Dispose();
        }
        base.Dispose(disposing);
    }

    /// <summary>
    /// Required method for Designer support - do not modify
    /// the contents of this method with the code editor.
    /// </summary>
    private void InitializeComponent()
    {
        this.components = new System.ComponentModel.Container();
        System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(NodeSelectionForm));
        this.layoutControl1 = new DevExpress.XtraLayout.LayoutControl();
        this.TreeListBlackList = new DevExpress.XtraTreeList.TreeList();
        this.treeListColumn2 = new DevExpress.XtraTreeList.Columns.TreeListColumn();
        this.treeListColumn3 = new DevExpress.XtraTreeList.Columns.TreeListColumn();
        this.treeListColumn4 = new DevExpress.XtraTreeList.Columns.TreeListColumn();
        this.treeListColumn6 = new DevExpress.XtraTreeList.Columns.TreeListColumn();
        this.treeListColumnDefault = new DevExpress.XtraTreeList.Columns.TreeListColumn();
        this.treeListColumn7 = new DevExpress.XtraTreeList.Columns.TreeListColumn();
        this.treeListColumn8 = new DevExpress.XtraTreeList.Columns.TreeListColumn();
        this.Root_LOC = new DevExpress.XtraLayout.LayoutControlGroup();
        this.LayoutControlItemLN = new DevExpress.XtraLayout.LayoutControlItem();
        this.ribbonPageMatrixRiesgo = new DevExpress.XtraBars.Ribbon.RibbonPage();
        this.ribbonPageGroup1 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
        this.barButtonAceptar = new DevExpress.XtraBars.BarButtonItem();
        this.barButtonSalir = new DevExpress.XtraBars.BarButtonItem();
        this.largeImageCollection = new DevExpress.Utils.ImageCollection(this.components);
        ((System.ComponentModel.ISupportInitialize)(this.RibbonControl)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.ClientPanel)).BeginInit();
        this.ClientPanel.SuspendLayout();
        ((System.ComponentModel.ISupportInitialize)(this.GeneralSmallImageCollection)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemProgressBar1)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.layoutControl1)).BeginInit();
        this.layoutControl1.SuspendLayout();
        ((System.ComponentModel.ISupportInitialize)(this.TreeListBlackList)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.Root_LOC)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.LayoutControlItemLN)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.largeImageCollection)).BeginInit();
        this.SuspendLayout();
        // 
        // RibbonControl
        // 
        // 
        // RibbonControl.ExpandCollapseItem
        // 
        this.RibbonControl.ExpandCollapseItem.Id = 0;
        this.RibbonControl.Items.AddRange(new DevExpress.XtraBars.BarItem[] {
        this.barButtonAceptar,
        this.barButtonSalir});
        this.RibbonControl.LargeImages = this.largeImageCollection;
        this.RibbonControl.MaxItemId = 12;
        this.RibbonControl.Pages.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPage[] {
        this.ribbonPageMatrixRiesgo});
        this.RibbonControl.Size = new System.Drawing.Size(476, 130);
        this.RibbonControl.Toolbar.ShowCustomizeItem = false;
        this.RibbonControl.Click += new System.EventHandler(this.treeList2_Click);
        // 
        // ClientPanel
        // 
        this.ClientPanel.Controls.Add(this.layoutControl1);
        this.ClientPanel.Location = new System.Drawing.Point(0, 130);
        this.ClientPanel.Size = new System.Drawing.Size(476, 438);
        // 
        // GeneralSmallImageCollection
        // 
        this.GeneralSmallImageCollection.ImageStream = ((DevExpress.Utils.ImageCollectionStreamer)(resources.GetObject("GeneralSmallImageCollection.ImageStream")));
        this.GeneralSmallImageCollection.Images.SetKeyName(0, "Preview_Img.bmp");
        this.GeneralSmallImageCollection.Images.SetKeyName(1, "Aceptar_Proceso_Bnt.bmp");
        this.GeneralSmallImageCollection.Images.SetKeyName(2, "Reporte_Bnt.bmp");
        this.GeneralSmallImageCollection.Images.SetKeyName(3, "Example_.bmp");
        this.GeneralSmallImageCollection.Images.SetKeyName(4, "Aplicar_Lista_Negra_Btn.bmp");
        // 
        // layoutControl1
        // 
        this.layoutControl1.Controls.Add(this.TreeListBlackList);
        this.layoutControl1.Dock = System.Windows.Forms.DockStyle.Fill;
        this.layoutControl1.Location = new System.Drawing.Point(0, 0);
        this.layoutControl1.Name = "layoutControl1";
        this.layoutControl1.Root = this.Root_LOC;
        this.layoutControl1.Size = new System.Drawing.Size(476, 438);
        this.layoutControl1.TabIndex = 0;
        this.layoutControl1.Text = "layoutControl1";
        // 
        // TreeListBlackList
        // 
        this.TreeListBlackList.Columns.AddRange(new DevExpress.XtraTreeList.Columns.TreeListColumn[] {
        this.treeListColumn2,
        this.treeListColumn3,
        this.treeListColumn4,
        this.treeListColumn6,
        this.treeListColumnDefault,
        this.treeListColumn7,
        this.treeListColumn8});
        this.TreeListBlackList.Cursor = System.Windows.Forms.Cursors.Default;
        this.TreeListBlackList.Location = new System.Drawing.Point(7, 7);
        this.TreeListBlackList.Name = "TreeListBlackList";
        this.TreeListBlackList.Size = new System.Drawing.Size(462, 424);
        this.TreeListBlackList.TabIndex = 4;
        // 
        // treeListColumn2
        // 
        this.treeListColumn2.Caption = "MODALIDAD";
        this.treeListColumn2.FieldName = "MODALIDAD";
        this.treeListColumn2.Name = "treeListColumn2";
        this.treeListColumn2.OptionsColumn.AllowEdit = false;
        // 
        // treeListColumn3
        // 
        this.treeListColumn3.Caption = "CODIGO";
        this.treeListColumn3.FieldName = "CODIGO";
        this.treeListColumn3.Name = "treeListColumn3";
        this.treeListColumn3.OptionsColumn.AllowEdit = false;
        // 
        // treeListColumn4
        // 
        this.treeListColumn4.Caption = "MODALIDAD";
        this.treeListColumn4.FieldName = "MODALIDAD";
        this.treeListColumn4.Name = "treeListColumn4";
        this.treeListColumn4.OptionsColumn.AllowEdit = false;
        // 
        // treeListColumn6
        // 
        this.treeListColumn6.Caption = "LDTABLENAME";
        this.treeListColumn6.FieldName = "LDTABLENAME";
        this.treeListColumn6.Name = "treeListColumn6";
        this.treeListColumn6.OptionsColumn.AllowEdit = false;
        // 
        // treeListColumnDefault
        // 
        this.treeListColumnDefault.Caption = "PATH";
        this.treeListColumnDefault.FieldName = "PATH";
        this.treeListColumnDefault.Name = "treeListColumnDefault";
        // 
        // treeListColumn7
        // 
        this.treeListColumn7.Caption = "MODALIDAD";
        this.treeListColumn7.FieldName = "NAME";
        this.treeListColumn7.Name = "treeListColumn7";
        this.treeListColumn7.OptionsColumn.AllowEdit = false;
        this.treeListColumn7.Visible = true;
        this.treeListColumn7.VisibleIndex = 0;
        // 
        // treeListColumn8
        // 
        this.treeListColumn8.Caption = "NAME";
        this.treeListColumn8.FieldName = "DEFAULT";
        this.treeListColumn8.Name = "treeListColumn8";
        this.treeListColumn8.OptionsColumn.AllowEdit = false;
        this.treeListColumn8.Visible = true;
        this.treeListColumn8.VisibleIndex = 1;
        // 
        // Root_LOC
        // 
        this.Root_LOC.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.True;
        this.Root_LOC.GroupBordersVisible = false;
        this.Root_LOC.Items.AddRange(new DevExpress.XtraLayout.BaseLayoutItem[] {
        this.LayoutControlItemLN});
        this.Root_LOC.Name = "Root_LOC";
        this.Root_LOC.Padding = new DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5);
        this.Root_LOC.Size = new System.Drawing.Size(476, 438);
        this.Root_LOC.TextVisible = false;
        // 
        // LayoutControlItemLN
        // 
        this.LayoutControlItemLN.Control = this.TreeListBlackList;
        this.LayoutControlItemLN.Location = new System.Drawing.Point(0, 0);
        this.LayoutControlItemLN.Name = "LayoutControlItemLN";
        this.LayoutControlItemLN.Size = new System.Drawing.Size(466, 428);
        this.LayoutControlItemLN.TextSize = new System.Drawing.Size(0, 0);
        this.LayoutControlItemLN.TextVisible = false;
        // 
        // ribbonPageMatrixRiesgo
        // 
        this.ribbonPageMatrixRiesgo.Groups.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPageGroup[] {
        this.ribbonPageGroup1});
        this.ribbonPageMatrixRiesgo.Name = "ribbonPageMatrixRiesgo";
        this.ribbonPageMatrixRiesgo.Text = "Opciones";
        // 
        // ribbonPageGroup1
        // 
        this.ribbonPageGroup1.ItemLinks.Add(this.barButtonAceptar);
        this.ribbonPageGroup1.ItemLinks.Add(this.barButtonSalir);
        this.ribbonPageGroup1.Name = "ribbonPageGroup1";
        this.ribbonPageGroup1.Text = "Procesar";
        // 
        // barButtonAceptar
        // 
        this.barButtonAceptar.Caption = "Aceptar";
        this.barButtonAceptar.Id = 9;
        this.barButtonAceptar.ImageOptions.LargeImageIndex = 1;
        this.barButtonAceptar.Name = "barButtonAceptar";
        this.barButtonAceptar.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
        this.barButtonAceptar.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.barButtonAceptar_ItemClick);
        // 
        // barButtonSalir
        // 
        this.barButtonSalir.Caption = "Salir";
        this.barButtonSalir.Id = 10;
        this.barButtonSalir.ImageOptions.LargeImageIndex = 2;
        this.barButtonSalir.Name = "barButtonSalir";
        this.barButtonSalir.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
        this.barButtonSalir.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.barButtonSalir_ItemClick);
        // 
        // largeImageCollection
        // 
        this.largeImageCollection.ImageSize = new System.Drawing.Size(32, 32);
        this.largeImageCollection.ImageStream = ((DevExpress.Utils.ImageCollectionStreamer)(resources.GetObject("largeImageCollection.ImageStream")));
        this.largeImageCollection.Images.SetKeyName(0, "save.gif");
        this.largeImageCollection.Images.SetKeyName(1, "Aceptar_Proceso_Bnt.ico");
        this.largeImageCollection.Images.SetKeyName(2, "Salir_BTN.ico");
        // 
        // NodeSelectionForm
        // 
        this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
        this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
        this.ClientSize = new System.Drawing.Size(476, 599);
        this.MaximizeBox = false;
        this.MinimizeBox = false;
        this.Name = "MDI_CLS_Verificacion_LN_BL";
        this.Text = "Carga Listas Negras";
        this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.Form_FormClosing);
        this.Load += new System.EventHandler(this.Form_Load);
        ((System.ComponentModel.ISupportInitialize)(this.RibbonControl)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.ClientPanel)).EndInit();
        this.ClientPanel.ResumeLayout(false);
        ((System.ComponentModel.ISupportInitialize)(this.GeneralSmallImageCollection)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemProgressBar1)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.layoutControl1)).EndInit();
        this.layoutControl1.ResumeLayout(false);
        ((System.ComponentModel.ISupportInitialize)(this.TreeListBlackList)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.Root_LOC)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.LayoutControlItemLN)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.largeImageCollection)).EndInit();
        this.ResumeLayout(false);
        this.PerformLayout();

    }

    #endregion
}
