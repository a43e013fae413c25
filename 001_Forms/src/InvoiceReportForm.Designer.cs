using System;
using DevExpress.Utils;
using DevExpress.XtraBars;
using DevExpress.XtraGrid;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraGrid.Views.Grid;

partial class InvoiceReportForm
{
    /// <summary>
    /// Variable del diseñador necesaria.
    /// </summary>
    private System.ComponentModel.IContainer components = null;

    /// <summary> 
    /// Limpiar los recursos que se estén usando.
    /// </summary>
    /// <param name="disposing">true si los recursos administrados se deben desechar; false en caso contrario.</param>
    protected override void Dispose(bool disposing)
    {
        if (disposing && (components != null))
        {
            components.Dispose();
        }
        base.Dispose(disposing);
    }

    #region [ ==== COMPONENTE ==== ]

    private void InitializeComponent()
    {
        this.components = new System.ComponentModel.Container();
        System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(InvoiceReportForm));
        this.GCDataFind = new GridControl();
        this.GVDataFind = new GridView();
        this.rpGeneral = new RibbonPage();
        this.rpgData = new RibbonPageGroup();
        this.barButtonItem_LoadDivision = new BarButtonItem();
        this.barButtonItem_SendMail = new BarButtonItem();
        this.barButtonItem_ExportExcel = new BarButtonItem();
        this.imLargeRibbon = new ImageCollection(this.components);
        ((System.ComponentModel.ISupportInitialize)(this.RibbonControl)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.ClientPanel)).BeginInit();
        this.ClientPanel.SuspendLayout();
        ((System.ComponentModel.ISupportInitialize)(this.GeneralSmallImageCollection)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemProgressBar1)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.GCDataFind)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.GVDataFind)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.imLargeRibbon)).BeginInit();
        this.SuspendLayout();
        // 
        // RibbonControl
        // 
        this.RibbonControl.ExpandCollapseItem.Id = 0;
        this.RibbonControl.Items.AddRange(new DevExpress.XtraBars.BarItem[] {
        this.barButtonItem_LoadDivision,
        this.barButtonItem_SendMail,
        this.barButtonItem_ExportExcel});
        this.RibbonControl.LargeImages = this.imLargeRibbon;
        this.RibbonControl.MaxItemId = 12;
        this.RibbonControl.Pages.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPage[] {
        this.rpGeneral});
        this.RibbonControl.Size = new System.Drawing.Size(790, 130);
        this.RibbonControl.Toolbar.ShowCustomizeItem = false;
        // 
        // ClientPanel
        // 
        this.ClientPanel.Controls.Add(this.GCDataFind);
        this.ClientPanel.Location = new System.Drawing.Point(0, 130);
        this.ClientPanel.Size = new System.Drawing.Size(790, 438);
        // 
        // GeneralSmallImageCollection
        // 
        this.GeneralSmallImageCollection.ImageStream = ((DevExpress.Utils.ImageCollectionStreamer)(resources.GetObject("GeneralSmallImageCollection.ImageStream")));
        this.GeneralSmallImageCollection.Images.SetKeyName(0, "WithWithout_16px.png");
        this.GeneralSmallImageCollection.Images.SetKeyName(1, "uncheck_16px.png");
        this.GeneralSmallImageCollection.Images.SetKeyName(2, "check_16px.png");
        this.GeneralSmallImageCollection.Images.SetKeyName(3, "Vale_32px.png");
        this.GeneralSmallImageCollection.Images.SetKeyName(4, "ColeccionVale_32px.png");
        // 
        // GCDataFind
        // 
        this.GCDataFind.Dock = System.Windows.Forms.DockStyle.Fill;
        this.GCDataFind.Location = new System.Drawing.Point(0, 0);
        this.GCDataFind.MainView = this.GVDataFind;
        this.GCDataFind.MenuManager = this.RibbonControl;
        this.GCDataFind.Name = "GCDataFind";
        this.GCDataFind.Size = new System.Drawing.Size(790, 438);
        this.GCDataFind.TabIndex = 0;
        this.GCDataFind.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
        this.GVDataFind});
        // 
        // GVDataFind
        // 
        this.GVDataFind.GridControl = this.GCDataFind;
        this.GVDataFind.Name = "GVDataFind";
        this.GVDataFind.OptionsBehavior.Editable = false;
        // 
        // rpGeneral
        // 
        this.rpGeneral.Groups.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPageGroup[] {
        this.rpgData});
        this.rpGeneral.Name = "rpGeneral";
        this.rpGeneral.Text = "General";
        // 
        // rpgData
        // 
        this.rpgData.ItemLinks.Add(this.barButtonItem_LoadDivision);
        this.rpgData.ItemLinks.Add(this.barButtonItem_SendMail);
        this.rpgData.ItemLinks.Add(this.barButtonItem_ExportExcel);
        this.rpgData.Name = "rpgData";
        this.rpgData.Text = "Datos";
        // 
        // barButtonItem_LoadDivision
        // 
        this.barButtonItem_LoadDivision.Caption = "Cargar Datos";
        this.barButtonItem_LoadDivision.Id = 9;
        this.barButtonItem_LoadDivision.ImageOptions.LargeImageIndex = 0;
        this.barButtonItem_LoadDivision.Name = "barButtonItem_LoadDivision";
        this.barButtonItem_LoadDivision.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
        this.barButtonItem_LoadDivision.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.barButtonItem_LoadDivision_ItemClick);
        // 
        // barButtonItem_SendMail
        // 
        this.barButtonItem_SendMail.Caption = "Envio de Correos";
        this.barButtonItem_SendMail.Id = 10;
        this.barButtonItem_SendMail.ImageOptions.LargeImageIndex = 1;
        this.barButtonItem_SendMail.Name = "barButtonItem_SendMail";
        this.barButtonItem_SendMail.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
        this.barButtonItem_SendMail.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.barButtonItem_SendMail_ItemClick);
        // 
        // barButtonItem_ExportExcel
        // 
        this.barButtonItem_ExportExcel.Caption = "Exportar Excel";
        this.barButtonItem_ExportExcel.Id = 11;
        this.barButtonItem_ExportExcel.ImageOptions.LargeImageIndex = 2;
        this.barButtonItem_ExportExcel.Name = "barButtonItem_ExportExcel";
        this.barButtonItem_ExportExcel.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
        this.barButtonItem_ExportExcel.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.barButtonItem_ExportExcel_ItemClick);
        // 
        // imLargeRibbon
        // 
        this.imLargeRibbon.ImageSize = new System.Drawing.Size(32, 32);
        this.imLargeRibbon.ImageStream = ((DevExpress.Utils.ImageCollectionStreamer)(resources.GetObject("imLargeRibbon.ImageStream")));
        this.imLargeRibbon.Images.SetKeyName(0, "reload_32px.png");
        this.imLargeRibbon.Images.SetKeyName(1, "sendmail_32px.png");
        this.imLargeRibbon.InsertImage(ImageResources.GetBitmapPrimary(), "imLargeRibbon.Images2", typeof(ImageResources), 2);
        this.imLargeRibbon.Images.SetKeyName(2, "imLargeRibbon.Images2");
        // 
        // InvoiceReportForm
        // 
        this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
        this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
        this.ClientSize = new System.Drawing.Size(790, 599);
        this.Name = "frmBlackList";
        this.Text = "Lista Negra";
        this.Load += new System.EventHandler(this.frmBlackList_Load);
        ((System.ComponentModel.ISupportInitialize)(this.RibbonControl)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.ClientPanel)).EndInit();
        this.ClientPanel.ResumeLayout(false);
        ((System.ComponentModel.ISupportInitialize)(this.GeneralSmallImageCollection)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemProgressBar1)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.GCDataFind)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.GVDataFind)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.imLargeRibbon)).EndInit();
        this.ResumeLayout(false);
        this.PerformLayout();
    }

    #endregion

    #region [ ==== VARIABLE ==== ]

    private GridControl GCDataFind;
    private GridView GVDataFind;

    private BarButtonItem barButtonItem_LoadDivision;
    private RibbonPage rpGeneral;
    private RibbonPageGroup rpgData;
    
    private ImageCollection imLargeRibbon;
    private BarButtonItem barButtonItem_SendMail;
    private BarButtonItem barButtonItem_ExportExcel;

    #endregion
}
