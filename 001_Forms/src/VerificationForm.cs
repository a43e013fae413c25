using System;
using BusinessLayer = LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer;
using EntityObjects = LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects;
using WinForms = LORVAVEX.MINETRA.WinForms;
using CoreFoundation = LORVAVEX.MINETRA.CoreFoundation;
using PROCNASA = LORVAVEX.PROCNASA;

public sealed class VerificationForm : WinForms.eBookGeneralRibbonForm
{
    /// <summary>
    ///   Required designer variable.
    /// </summary>
    private System.ComponentModel.IContainer components;

    #region Windows Form Designer generated code

    /// <summary>
    ///   Clean up any resources being used.
    /// </summary>
    /// <param name="disposing"> true if managed resources should be disposed; otherwise, false. </param>
    protected override void Dispose(
        bool disposing)
    {
        if (disposing && (components != null))
        {
            components.Dispose();
        }
        base.Dispose(disposing);
    }

    /// <summary>
    ///   Required method for Designer support - do not modify
    ///   the contents of this method with the code editor.
    /// </summary>
    private void InitializeComponent()
    {
        this.components = new System.ComponentModel.Container();
        System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(VerificationForm));
        this.MainRibbonPage = new DevExpress.XtraBars.Ribbon.RibbonPage();
        this.ActionsRibbonPageGroup = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
        this.StartVerificationBarButtonItem = new DevExpress.XtraBars.BarButtonItem();
        this.LoadingDataBarButtonItem = new DevExpress.XtraBars.BarButtonItem();
        this.SendResultsBarButtonItem = new DevExpress.XtraBars.BarButtonItem();
        this.Article69ReportBarButtonItem = new DevExpress.XtraBars.BarButtonItem();
        this.AdditionalLoadBarButtonItem = new DevExpress.XtraBars.BarButtonItem();
        this.ExportBarButtonItem = new DevExpress.XtraBars.BarButtonItem();
        this.ChangeStatusBarButtonItem = new DevExpress.XtraBars.BarButtonItem();
        this.ReloadBarButtonItem = new DevExpress.XtraBars.BarButtonItem();
        this.InvestigationStatusBarSubItem = new DevExpress.XtraBars.BarSubItem();
        this.LargeImageCollection = new DevExpress.Utils.ImageCollection(this.components);
        this.UtilitiesRibbonPageGroup = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
        this.QuickLoadBarButtonItem = new DevExpress.XtraBars.BarButtonItem();
        this.RequestSatFilesBarButtonItem = new DevExpress.XtraBars.BarButtonItem();
        this.ConfigurationRibbonPageGroup = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
        this.MainLayoutControl = new DevExpress.XtraLayout.LayoutControl();
        this.TimerCaptionLabel = new DevExpress.XtraEditors.LabelControl();
        this.TimerValueLabel = new DevExpress.XtraEditors.LabelControl();
        this.NextLabel = new DevExpress.XtraEditors.LabelControl();
        this.ArticlesTabControl = new DevExpress.XtraTab.XtraTabControl();
        this.Article69ATabPage = new DevExpress.XtraTab.XtraTabPage();
        this.Article69ALayoutControl = new DevExpress.XtraLayout.LayoutControl();
        this.Article69AGridControl = new DevExpress.XtraGrid.GridControl();
        this.Article69AGridView = new DevExpress.XtraGrid.Views.Grid.GridView();
        this.Article69ACheckedComboBoxRepositoryItem = new DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit();
        this.Article69AMarkCheckEdit = new DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit();
        this.Article69ACheckEdit = new DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit();
        this.Article69AFilterPanel = new DevExpress.XtraEditors.PanelControl();
        this.Article69AEndDateEdit = new DevExpress.XtraEditors.DateEdit();
        this.Article69AStartDateEdit = new DevExpress.XtraEditors.DateEdit();
        this.Article69AEndDateLabel = new DevExpress.XtraEditors.LabelControl();
        this.Article69AStartDateLabel = new DevExpress.XtraEditors.LabelControl();
        this.Article69AOriginComboBox = new DevExpress.XtraEditors.ComboBoxEdit();
        this.Article69ATypeComboBox = new DevExpress.XtraEditors.ComboBoxEdit();
        this.Article69ALayoutGroup = new DevExpress.XtraLayout.LayoutControlGroup();
        this.Article69AFilterLayoutItem = new DevExpress.XtraLayout.LayoutControlItem();
        this.Article69AGridLayoutItem = new DevExpress.XtraLayout.LayoutControlItem();
        this.Article69BTabPage = new DevExpress.XtraTab.XtraTabPage();
        this.Article69BLayoutControl = new DevExpress.XtraLayout.LayoutControl();
        this.RfcPanel = new DevExpress.XtraEditors.PanelControl();
        this.RfcLayoutControl = new DevExpress.XtraLayout.LayoutControl();
        this.RfcTextBox = new System.Windows.Forms.TextBox();
        this.ClearTextButton = new DevExpress.XtraEditors.SimpleButton();
        this.RfcCaptionLabel = new DevExpress.XtraEditors.LabelControl();
        this.RfcLayoutGroup = new DevExpress.XtraLayout.LayoutControlGroup();
        this.RfcCaptionLayoutItem = new DevExpress.XtraLayout.LayoutControlItem();
        this.RfcCaptionLeftSpaceItem = new DevExpress.XtraLayout.EmptySpaceItem();
        this.RfcCaptionRightSpaceItem = new DevExpress.XtraLayout.EmptySpaceItem();
        this.ClearTextButtonLayoutItem = new DevExpress.XtraLayout.LayoutControlItem();
        this.ClearButtonLeftSpaceItem = new DevExpress.XtraLayout.EmptySpaceItem();
        this.ClearButtonRightSpaceItem = new DevExpress.XtraLayout.EmptySpaceItem();
        this.RfcTextBoxLayoutItem = new DevExpress.XtraLayout.LayoutControlItem();
        this.Article69BGridControl = new DevExpress.XtraGrid.GridControl();
        this.Article69BGridView = new DevExpress.XtraGrid.Views.Grid.GridView();
        this.Article69BMarkCheckEdit = new DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit();
        this.Article69BCheckEdit = new DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit();
        this.Article69BFilterPanel = new DevExpress.XtraEditors.PanelControl();
        this.Article69BEndDateEdit = new DevExpress.XtraEditors.DateEdit();
        this.Article69BStartDateEdit = new DevExpress.XtraEditors.DateEdit();
        this.Article69BEndDateLabel = new DevExpress.XtraEditors.LabelControl();
        this.Article69BStartDateLabel = new DevExpress.XtraEditors.LabelControl();
        this.Article69BOriginComboBox = new DevExpress.XtraEditors.ComboBoxEdit();
        this.Article69BTypeComboBox = new DevExpress.XtraEditors.ComboBoxEdit();
        this.Article69BLayoutGroup = new DevExpress.XtraLayout.LayoutControlGroup();
        this.Article69BFilterLayoutItem = new DevExpress.XtraLayout.LayoutControlItem();
        this.Article69BGridLayoutItem = new DevExpress.XtraLayout.LayoutControlItem();
        this.RfcPanelLayoutItem = new DevExpress.XtraLayout.LayoutControlItem();
        this.AcknowledgementsLabel = new DevExpress.XtraEditors.LabelControl();
        this.MainLayoutGroup = new DevExpress.XtraLayout.LayoutControlGroup();
        this.TabControlLayoutItem = new DevExpress.XtraLayout.LayoutControlItem();
        this.LeftEmptySpaceItem = new DevExpress.XtraLayout.EmptySpaceItem();
        this.AcknowledgementsLayoutItem = new DevExpress.XtraLayout.LayoutControlItem();
        this.RightEmptySpaceItem = new DevExpress.XtraLayout.EmptySpaceItem();
        this.NextLabelLayoutItem = new DevExpress.XtraLayout.LayoutControlItem();
        this.TimerValueLayoutItem = new DevExpress.XtraLayout.LayoutControlItem();
        this.TimerCaptionLayoutItem = new DevExpress.XtraLayout.LayoutControlItem();
        this.TimerEmptySpaceItem = new DevExpress.XtraLayout.EmptySpaceItem();
        this.CheckedComboBoxRepositoryItem = new DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit();
        this.LayoutSeparator = new DevExpress.XtraLayout.SimpleSeparator();
        this.Article69BRibbonPageGroup = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
        ((System.ComponentModel.ISupportInitialize)(this.RibbonControl)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.ClientPanel)).BeginInit();
        this.ClientPanel.SuspendLayout();
        ((System.ComponentModel.ISupportInitialize)(this.GeneralSmallImageCollection)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemProgressBar1)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.LargeImageCollection)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.MainLayoutControl)).BeginInit();
        this.MainLayoutControl.SuspendLayout();
        ((System.ComponentModel.ISupportInitialize)(this.ArticlesTabControl)).BeginInit();
        this.ArticlesTabControl.SuspendLayout();
        this.Article69ATabPage.SuspendLayout();
        ((System.ComponentModel.ISupportInitialize)(this.Article69ALayoutControl)).BeginInit();
        this.Article69ALayoutControl.SuspendLayout();
        ((System.ComponentModel.ISupportInitialize)(this.Article69AGridControl)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69AGridView)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69ACheckedComboBoxRepositoryItem)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69AMarkCheckEdit)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69ACheckEdit)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69AFilterPanel)).BeginInit();
        this.Article69AFilterPanel.SuspendLayout();
        ((System.ComponentModel.ISupportInitialize)(this.Article69AEndDateEdit.Properties.CalendarTimeProperties)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69AEndDateEdit.Properties)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69AStartDateEdit.Properties.CalendarTimeProperties)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69AStartDateEdit.Properties)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69AOriginComboBox.Properties)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69ATypeComboBox.Properties)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69ALayoutGroup)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69AFilterLayoutItem)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69AGridLayoutItem)).BeginInit();
        this.Article69BTabPage.SuspendLayout();
        ((System.ComponentModel.ISupportInitialize)(this.Article69BLayoutControl)).BeginInit();
        this.Article69BLayoutControl.SuspendLayout();
        ((System.ComponentModel.ISupportInitialize)(this.RfcPanel)).BeginInit();
        this.RfcPanel.SuspendLayout();
        ((System.ComponentModel.ISupportInitialize)(this.RfcLayoutControl)).BeginInit();
        this.RfcLayoutControl.SuspendLayout();
        ((System.ComponentModel.ISupportInitialize)(this.RfcLayoutGroup)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.RfcCaptionLayoutItem)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.RfcCaptionLeftSpaceItem)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.RfcCaptionRightSpaceItem)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.ClearTextButtonLayoutItem)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.ClearButtonLeftSpaceItem)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.ClearButtonRightSpaceItem)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.RfcTextBoxLayoutItem)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69BGridControl)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69BGridView)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69BMarkCheckEdit)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69BCheckEdit)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69BFilterPanel)).BeginInit();
        this.Article69BFilterPanel.SuspendLayout();
        ((System.ComponentModel.ISupportInitialize)(this.Article69BEndDateEdit.Properties.CalendarTimeProperties)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69BEndDateEdit.Properties)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69BStartDateEdit.Properties.CalendarTimeProperties)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69BStartDateEdit.Properties)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69BOriginComboBox.Properties)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69BTypeComboBox.Properties)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69BLayoutGroup)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69BFilterLayoutItem)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69BGridLayoutItem)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.RfcPanelLayoutItem)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.MainLayoutGroup)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.TabControlLayoutItem)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.LeftEmptySpaceItem)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.AcknowledgementsLayoutItem)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.RightEmptySpaceItem)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.NextLabelLayoutItem)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.TimerValueLayoutItem)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.TimerCaptionLayoutItem)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.TimerEmptySpaceItem)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.CheckedComboBoxRepositoryItem)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.LayoutSeparator)).BeginInit();
        this.SuspendLayout();
        // 
        // RibbonControl
        // 
        this.RibbonControl.ExpandCollapseItem.Id = 0;
        this.RibbonControl.Items.AddRange(new DevExpress.XtraBars.BarItem[] {
        this.LoadingDataBarButtonItem,
        this.StartVerificationBarButtonItem,
        this.ExportBarButtonItem,
        this.SendResultsBarButtonItem,
        this.Article69ReportBarButtonItem,
        this.ChangeStatusBarButtonItem,
        this.ReloadBarButtonItem,
        this.InvestigationStatusBarSubItem,
        this.QuickLoadBarButtonItem,
        this.RequestSatFilesBarButtonItem,
        this.AdditionalLoadBarButtonItem});
        this.RibbonControl.LargeImages = this.LargeImageCollection;
        this.RibbonControl.MaxItemId = 27;
        this.RibbonControl.Pages.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPage[] {
        this.MainRibbonPage});
        this.RibbonControl.Size = new System.Drawing.Size(865, 130);
        this.RibbonControl.Toolbar.ShowCustomizeItem = false;
        // 
        // ClientPanel
        // 
        this.ClientPanel.Controls.Add(this.MainLayoutControl);
        this.ClientPanel.Location = new System.Drawing.Point(0, 130);
        this.ClientPanel.Size = new System.Drawing.Size(865, 438);
        // 
        // GeneralSmallImageCollection
        // 
        this.GeneralSmallImageCollection.ImageStream = ((DevExpress.Utils.ImageCollectionStreamer)(resources.GetObject("GeneralSmallImageCollection.ImageStream")));
        this.GeneralSmallImageCollection.Images.SetKeyName(0, "SmallImage0");
        this.GeneralSmallImageCollection.Images.SetKeyName(1, "SmallImage1");
        this.GeneralSmallImageCollection.Images.SetKeyName(2, "SmallImage2");
        this.GeneralSmallImageCollection.Images.SetKeyName(3, "SmallImage3");
        this.GeneralSmallImageCollection.Images.SetKeyName(4, "SmallImage4");
        // 
        // MainRibbonPage
        // 
        this.MainRibbonPage.Groups.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPageGroup[] {
        this.ActionsRibbonPageGroup,
        this.UtilitiesRibbonPageGroup,
        this.Article69BRibbonPageGroup,
        this.ConfigurationRibbonPageGroup});
        this.MainRibbonPage.Name = "MainRibbonPage";
        this.MainRibbonPage.Text = "Principal";
        // 
        // ActionsRibbonPageGroup
        // 
        this.ActionsRibbonPageGroup.ItemLinks.Add(this.StartVerificationBarButtonItem);
        this.ActionsRibbonPageGroup.ItemLinks.Add(this.LoadingDataBarButtonItem);
        this.ActionsRibbonPageGroup.ItemLinks.Add(this.SendResultsBarButtonItem);
        this.ActionsRibbonPageGroup.ItemLinks.Add(this.Article69ReportBarButtonItem);
        this.ActionsRibbonPageGroup.ItemLinks.Add(this.AdditionalLoadBarButtonItem);
        this.ActionsRibbonPageGroup.Name = "ActionsRibbonPageGroup";
        this.ActionsRibbonPageGroup.Text = "Opciones de Validación";
        // 
        // StartVerificationBarButtonItem
        // 
        this.StartVerificationBarButtonItem.Caption = "Opciones de Validación";
        this.StartVerificationBarButtonItem.Id = 10;
        this.StartVerificationBarButtonItem.ImageOptions.LargeImageIndex = 1;
        this.StartVerificationBarButtonItem.Name = "StartVerificationBarButtonItem";
        this.StartVerificationBarButtonItem.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
        this.StartVerificationBarButtonItem.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.StartVerificationBarButtonItem_ItemClick);
        // 
        // LoadingDataBarButtonItem
        // 
        this.LoadingDataBarButtonItem.Caption = "Cargando Datos...";
        this.LoadingDataBarButtonItem.Id = 9;
        this.LoadingDataBarButtonItem.ImageOptions.LargeImageIndex = 0;
        this.LoadingDataBarButtonItem.Name = "LoadingDataBarButtonItem";
        this.LoadingDataBarButtonItem.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
        this.LoadingDataBarButtonItem.Visibility = DevExpress.XtraBars.BarItemVisibility.OnlyInCustomizing;
        // 
        // SendResultsBarButtonItem
        // 
        this.SendResultsBarButtonItem.Caption = "Envio de Resultados";
        this.SendResultsBarButtonItem.Id = 12;
        this.SendResultsBarButtonItem.ImageOptions.LargeImageIndex = 10;
        this.SendResultsBarButtonItem.Name = "SendResultsBarButtonItem";
        this.SendResultsBarButtonItem.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
        this.SendResultsBarButtonItem.Visibility = DevExpress.XtraBars.BarItemVisibility.OnlyInCustomizing;
        // 
        // Article69ReportBarButtonItem
        // 
        this.Article69ReportBarButtonItem.Caption = "Reporte del Artículo 69";
        this.Article69ReportBarButtonItem.Id = 13;
        this.Article69ReportBarButtonItem.ImageOptions.LargeImageIndex = 9;
        this.Article69ReportBarButtonItem.Name = "Article69ReportBarButtonItem";
        this.Article69ReportBarButtonItem.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
        this.Article69ReportBarButtonItem.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.Article69ReportBarButtonItem_ItemClick);
        // 
        // AdditionalLoadBarButtonItem
        // 
        this.AdditionalLoadBarButtonItem.Caption = "Carga Adicional";
        this.AdditionalLoadBarButtonItem.Enabled = false;
        this.AdditionalLoadBarButtonItem.Id = 26;
        this.AdditionalLoadBarButtonItem.ImageOptions.LargeImageIndex = 7;
        this.AdditionalLoadBarButtonItem.Name = "AdditionalLoadBarButtonItem";
        this.AdditionalLoadBarButtonItem.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
        this.AdditionalLoadBarButtonItem.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.AdditionalLoadBarButtonItem_ItemClick);
        // 
        // ExportBarButtonItem
        // 
        this.ExportBarButtonItem.Caption = "Exportar";
        this.ExportBarButtonItem.Id = 11;
        this.ExportBarButtonItem.ImageOptions.LargeImageIndex = 21;
        this.ExportBarButtonItem.Name = "ExportBarButtonItem";
        this.ExportBarButtonItem.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
        this.ExportBarButtonItem.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.ExportBarButtonItem_ItemClick);
        // 
        // ChangeStatusBarButtonItem
        // 
        this.ChangeStatusBarButtonItem.Caption = "Cambiar Estatus";
        this.ChangeStatusBarButtonItem.Id = 18;
        this.ChangeStatusBarButtonItem.ImageOptions.LargeImageIndex = 14;
        this.ChangeStatusBarButtonItem.Name = "ChangeStatusBarButtonItem";
        this.ChangeStatusBarButtonItem.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
        this.ChangeStatusBarButtonItem.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.ChangeStatusBarButtonItem_ItemClick);
        // 
        // ReloadBarButtonItem
        // 
        this.ReloadBarButtonItem.Caption = "Recargar";
        this.ReloadBarButtonItem.Id = 20;
        this.ReloadBarButtonItem.ImageOptions.LargeImageIndex = 16;
        this.ReloadBarButtonItem.Name = "ReloadBarButtonItem";
        this.ReloadBarButtonItem.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
        this.ReloadBarButtonItem.Visibility = DevExpress.XtraBars.BarItemVisibility.OnlyInCustomizing;
        // 
        // InvestigationStatusBarSubItem
        // 
        this.InvestigationStatusBarSubItem.Caption = "Estatus Investigación";
        this.InvestigationStatusBarSubItem.Id = 23;
        this.InvestigationStatusBarSubItem.ImageOptions.LargeImageIndex = 13;
        this.InvestigationStatusBarSubItem.Name = "InvestigationStatusBarSubItem";
        this.InvestigationStatusBarSubItem.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
        // 
        // LargeImageCollection
        // 
        this.LargeImageCollection.ImageSize = new System.Drawing.Size(32, 32);
        this.LargeImageCollection.ImageStream = ((DevExpress.Utils.ImageCollectionStreamer)(resources.GetObject("aaz.ImageStream")));
        this.LargeImageCollection.Images.SetKeyName(0, "refresh_32x32.png");
        this.LargeImageCollection.Images.SetKeyName(1, "Generate_Report.png");
        this.LargeImageCollection.InsertImage(ImageResources.GetBitmapSenary(), "EXPORT_EXCEL", typeof(ImageResources), 2);
        this.LargeImageCollection.Images.SetKeyName(2, "EXPORT_EXCEL");
        this.LargeImageCollection.Images.SetKeyName(3, "search.png");
        this.LargeImageCollection.Images.SetKeyName(4, "Search-32x32.png");
        this.LargeImageCollection.Images.SetKeyName(5, "file-151460044.png");
        this.LargeImageCollection.Images.SetKeyName(6, "Ok-32x32.png");
        this.LargeImageCollection.Images.SetKeyName(7, "pdf_32x32.png");
        this.LargeImageCollection.Images.SetKeyName(8, "sincronizacion.png");
        this.LargeImageCollection.Images.SetKeyName(9, "Text+File_32x32.png");
        this.LargeImageCollection.Images.SetKeyName(10, "Verificacion Masiva.png");
        this.LargeImageCollection.Images.SetKeyName(11, "addEmail64.png");
        this.LargeImageCollection.Images.SetKeyName(12, "addEmail32.png");
        this.LargeImageCollection.Images.SetKeyName(13, "folderadd_32x32.png");
        this.LargeImageCollection.Images.SetKeyName(14, "Cursor-paper icon.png");
        this.LargeImageCollection.Images.SetKeyName(15, "dojs_32x32.png");
        this.LargeImageCollection.Images.SetKeyName(16, "eliminate64.png");
        this.LargeImageCollection.Images.SetKeyName(17, "installer_");
        this.LargeImageCollection.Images.SetKeyName(18, "verifyrfc_32x32.png");
        this.LargeImageCollection.Images.SetKeyName(19, "xSap64-2.png");
        this.LargeImageCollection.Images.SetKeyName(20, "xSap64.png");
        this.LargeImageCollection.Images.SetKeyName(21, "ExportExcel_32x32.png");
        // 
        // UtilitiesRibbonPageGroup
        // 
        this.UtilitiesRibbonPageGroup.ItemLinks.Add(this.QuickLoadBarButtonItem);
        this.UtilitiesRibbonPageGroup.ItemLinks.Add(this.RequestSatFilesBarButtonItem);
        this.UtilitiesRibbonPageGroup.Name = "UtilitiesRibbonPageGroup";
        this.UtilitiesRibbonPageGroup.Text = "Utilerias";
        // 
        // QuickLoadBarButtonItem
        // 
        this.QuickLoadBarButtonItem.Caption = "Carga Rapida";
        this.QuickLoadBarButtonItem.Id = 24;
        this.QuickLoadBarButtonItem.ImageOptions.LargeImageIndex = 20;
        this.QuickLoadBarButtonItem.Name = "QuickLoadBarButtonItem";
        this.QuickLoadBarButtonItem.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
        this.QuickLoadBarButtonItem.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.QuickLoadBarButtonItem_ItemClick);
        // 
        // RequestSatFilesBarButtonItem
        // 
        this.RequestSatFilesBarButtonItem.Caption = "Solicitar Archivos SAT";
        this.RequestSatFilesBarButtonItem.Id = 25;
        this.RequestSatFilesBarButtonItem.ImageOptions.LargeImageIndex = 19;
        this.RequestSatFilesBarButtonItem.Name = "RequestSatFilesBarButtonItem";
        this.RequestSatFilesBarButtonItem.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
        this.RequestSatFilesBarButtonItem.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.RequestSatFilesBarButtonItem_ItemClick);
        // 
        // ConfigurationRibbonPageGroup
        // 
        this.ConfigurationRibbonPageGroup.ItemLinks.Add(this.ExportBarButtonItem);
        this.ConfigurationRibbonPageGroup.ItemLinks.Add(this.ReloadBarButtonItem);
        this.ConfigurationRibbonPageGroup.Name = "ConfigurationRibbonPageGroup";
        this.ConfigurationRibbonPageGroup.Text = "Configuración";
        // 
        // MainLayoutControl
        // 
        this.MainLayoutControl.Controls.Add(this.TimerCaptionLabel);
        this.MainLayoutControl.Controls.Add(this.TimerValueLabel);
        this.MainLayoutControl.Controls.Add(this.NextLabel);
        this.MainLayoutControl.Controls.Add(this.ArticlesTabControl);
        this.MainLayoutControl.Controls.Add(this.AcknowledgementsLabel);
        this.MainLayoutControl.Dock = System.Windows.Forms.DockStyle.Fill;
        this.MainLayoutControl.Location = new System.Drawing.Point(0, 0);
        this.MainLayoutControl.Name = "MainLayoutControl";
        this.MainLayoutControl.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = new System.Drawing.Rectangle(1045, 416, 650, 400);
        this.MainLayoutControl.Root = this.MainLayoutGroup;
        this.MainLayoutControl.Size = new System.Drawing.Size(865, 438);
        this.MainLayoutControl.TabIndex = 0;
        this.MainLayoutControl.Text = "MainLayoutControl";
        // 
        // TimerCaptionLabel
        // 
        this.TimerCaptionLabel.Appearance.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
        this.TimerCaptionLabel.Appearance.Options.UseFont = true;
        this.TimerCaptionLabel.Appearance.Options.UseTextOptions = true;
        this.TimerCaptionLabel.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
        this.TimerCaptionLabel.ImageAlignToText = DevExpress.XtraEditors.ImageAlignToText.LeftCenter;
        this.TimerCaptionLabel.Location = new System.Drawing.Point(209, 2);
        this.TimerCaptionLabel.Name = "TimerCaptionLabel";
        this.TimerCaptionLabel.Size = new System.Drawing.Size(168, 13);
        this.TimerCaptionLabel.StyleController = this.MainLayoutControl;
        this.TimerCaptionLabel.TabIndex = 12;
        this.TimerCaptionLabel.Text = "Hora de inicio";
        // 
        // TimerValueLabel
        // 
        this.TimerValueLabel.Location = new System.Drawing.Point(381, 2);
        this.TimerValueLabel.Name = "TimerValueLabel";
        this.TimerValueLabel.Size = new System.Drawing.Size(148, 13);
        this.TimerValueLabel.StyleController = this.MainLayoutControl;
        this.TimerValueLabel.TabIndex = 11;
        // 
        // NextLabel
        // 
        this.NextLabel.Location = new System.Drawing.Point(663, 2);
        this.NextLabel.Name = "NextLabel";
        this.NextLabel.Size = new System.Drawing.Size(169, 13);
        this.NextLabel.StyleController = this.MainLayoutControl;
        this.NextLabel.TabIndex = 10;
        // 
        // ArticlesTabControl
        // 
        this.ArticlesTabControl.Location = new System.Drawing.Point(2, 19);
        this.ArticlesTabControl.Name = "ArticlesTabControl";
        this.ArticlesTabControl.SelectedTabPage = this.Article69ATabPage;
        this.ArticlesTabControl.Size = new System.Drawing.Size(861, 417);
        this.ArticlesTabControl.TabIndex = 4;
        this.ArticlesTabControl.TabPages.AddRange(new DevExpress.XtraTab.XtraTabPage[] {
        this.Article69ATabPage,
        this.Article69BTabPage});
        // 
        // Article69ATabPage
        // 
        this.Article69ATabPage.Controls.Add(this.Article69ALayoutControl);
        this.Article69ATabPage.Name = "Article69ATabPage";
        this.Article69ATabPage.Size = new System.Drawing.Size(855, 389);
        this.Article69ATabPage.Text = "Articulo 69A";
        // 
        // Article69ALayoutControl
        // 
        this.Article69ALayoutControl.Controls.Add(this.Article69AGridControl);
        this.Article69ALayoutControl.Controls.Add(this.Article69AFilterPanel);
        this.Article69ALayoutControl.Dock = System.Windows.Forms.DockStyle.Fill;
        this.Article69ALayoutControl.Location = new System.Drawing.Point(0, 0);
        this.Article69ALayoutControl.Name = "Article69ALayoutControl";
        this.Article69ALayoutControl.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = new System.Drawing.Rectangle(847, 571, 650, 400);
        this.Article69ALayoutControl.Root = this.Article69ALayoutGroup;
        this.Article69ALayoutControl.Size = new System.Drawing.Size(855, 389);
        this.Article69ALayoutControl.TabIndex = 0;
        this.Article69ALayoutControl.Text = "Article69ALayoutControl";
        // 
        // Article69AGridControl
        // 
        this.Article69AGridControl.Location = new System.Drawing.Point(2, 37);
        this.Article69AGridControl.MainView = this.Article69AGridView;
        this.Article69AGridControl.MenuManager = this.RibbonControl;
        this.Article69AGridControl.Name = "Article69AGridControl";
        this.Article69AGridControl.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
        this.Article69ACheckedComboBoxRepositoryItem,
        this.Article69AMarkCheckEdit,
        this.Article69ACheckEdit});
        this.Article69AGridControl.Size = new System.Drawing.Size(851, 350);
        this.Article69AGridControl.TabIndex = 5;
        this.Article69AGridControl.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
        this.Article69AGridView});
        // 
        // Article69AGridView
        // 
        this.Article69AGridView.GridControl = this.Article69AGridControl;
        this.Article69AGridView.Name = "Article69AGridView";
        this.Article69AGridView.OptionsBehavior.Editable = false;
        this.Article69AGridView.OptionsFind.AlwaysVisible = true;
        this.Article69AGridView.OptionsPrint.AutoWidth = false;
        this.Article69AGridView.OptionsView.ColumnAutoWidth = false;
        this.Article69AGridView.OptionsView.ShowFooter = true;
        // 
        // Article69ACheckedComboBoxRepositoryItem
        // 
        this.Article69ACheckedComboBoxRepositoryItem.Name = "Article69ACheckedComboBoxRepositoryItem";
        // 
        // Article69AMarkCheckEdit
        // 
        this.Article69AMarkCheckEdit.AutoHeight = false;
        this.Article69AMarkCheckEdit.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Style16;
        this.Article69AMarkCheckEdit.ImageOptions.ImageChecked = ImageResources.GetBitmapSeptenary();
        this.Article69AMarkCheckEdit.ImageOptions.ImageGrayed = ImageResources.GetBitmapQuinary();
        this.Article69AMarkCheckEdit.ImageOptions.ImageUnchecked = ImageResources.GetBitmapQuinary();
        this.Article69AMarkCheckEdit.Name = "Article69AMarkCheckEdit";
        // 
        // Article69ACheckEdit
        // 
        this.Article69ACheckEdit.AutoHeight = false;
        this.Article69ACheckEdit.Name = "Article69ACheckEdit";
        // 
        // Article69AFilterPanel
        // 
        this.Article69AFilterPanel.Controls.Add(this.Article69AEndDateEdit);
        this.Article69AFilterPanel.Controls.Add(this.Article69AStartDateEdit);
        this.Article69AFilterPanel.Controls.Add(this.Article69AEndDateLabel);
        this.Article69AFilterPanel.Controls.Add(this.Article69AStartDateLabel);
        this.Article69AFilterPanel.Controls.Add(this.Article69AOriginComboBox);
        this.Article69AFilterPanel.Controls.Add(this.Article69ATypeComboBox);
        this.Article69AFilterPanel.Location = new System.Drawing.Point(2, 2);
        this.Article69AFilterPanel.Name = "Article69AFilterPanel";
        this.Article69AFilterPanel.Size = new System.Drawing.Size(851, 31);
        this.Article69AFilterPanel.TabIndex = 4;
        this.Article69AFilterPanel.Visible = false;
        // 
        // Article69AEndDateEdit
        // 
        this.Article69AEndDateEdit.EditValue = null;
        this.Article69AEndDateEdit.Location = new System.Drawing.Point(600, 5);
        this.Article69AEndDateEdit.Name = "Article69AEndDateEdit";
        this.Article69AEndDateEdit.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
        new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
        this.Article69AEndDateEdit.Properties.CalendarTimeProperties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
        new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
        this.Article69AEndDateEdit.Size = new System.Drawing.Size(153, 20);
        this.Article69AEndDateEdit.TabIndex = 3;
        // 
        // Article69AStartDateEdit
        // 
        this.Article69AStartDateEdit.EditValue = null;
        this.Article69AStartDateEdit.Location = new System.Drawing.Point(377, 5);
        this.Article69AStartDateEdit.MenuManager = this.RibbonControl;
        this.Article69AStartDateEdit.Name = "Article69AStartDateEdit";
        this.Article69AStartDateEdit.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
        new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
        this.Article69AStartDateEdit.Properties.CalendarTimeProperties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
        new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
        this.Article69AStartDateEdit.Size = new System.Drawing.Size(153, 20);
        this.Article69AStartDateEdit.TabIndex = 3;
        // 
        // Article69AEndDateLabel
        // 
        this.Article69AEndDateLabel.Location = new System.Drawing.Point(536, 8);
        this.Article69AEndDateLabel.Name = "Article69AEndDateLabel";
        this.Article69AEndDateLabel.Size = new System.Drawing.Size(58, 13);
        this.Article69AEndDateLabel.TabIndex = 2;
        this.Article69AEndDateLabel.Text = "Fecha Final";
        // 
        // Article69AStartDateLabel
        // 
        this.Article69AStartDateLabel.Location = new System.Drawing.Point(308, 8);
        this.Article69AStartDateLabel.Name = "Article69AStartDateLabel";
        this.Article69AStartDateLabel.Size = new System.Drawing.Size(63, 13);
        this.Article69AStartDateLabel.TabIndex = 2;
        this.Article69AStartDateLabel.Text = "Fecha Inicial";
        // 
        // Article69AOriginComboBox
        // 
        this.Article69AOriginComboBox.Location = new System.Drawing.Point(152, 5);
        this.Article69AOriginComboBox.MenuManager = this.RibbonControl;
        this.Article69AOriginComboBox.Name = "Article69AOriginComboBox";
        this.Article69AOriginComboBox.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
        new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
        this.Article69AOriginComboBox.Size = new System.Drawing.Size(150, 20);
        this.Article69AOriginComboBox.TabIndex = 1;
        // 
        // Article69ATypeComboBox
        // 
        this.Article69ATypeComboBox.Location = new System.Drawing.Point(7, 5);
        this.Article69ATypeComboBox.MenuManager = this.RibbonControl;
        this.Article69ATypeComboBox.Name = "Article69ATypeComboBox";
        this.Article69ATypeComboBox.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
        new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
        this.Article69ATypeComboBox.Size = new System.Drawing.Size(139, 20);
        this.Article69ATypeComboBox.TabIndex = 0;
        // 
        // Article69ALayoutGroup
        // 
        this.Article69ALayoutGroup.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.True;
        this.Article69ALayoutGroup.GroupBordersVisible = false;
        this.Article69ALayoutGroup.Items.AddRange(new DevExpress.XtraLayout.BaseLayoutItem[] {
        this.Article69AFilterLayoutItem,
        this.Article69AGridLayoutItem});
        this.Article69ALayoutGroup.Name = "Root";
        this.Article69ALayoutGroup.Padding = new DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0);
        this.Article69ALayoutGroup.Size = new System.Drawing.Size(855, 389);
        this.Article69ALayoutGroup.TextVisible = false;
        // 
        // Article69AFilterLayoutItem
        // 
        this.Article69AFilterLayoutItem.Control = this.Article69AFilterPanel;
        this.Article69AFilterLayoutItem.Location = new System.Drawing.Point(0, 0);
        this.Article69AFilterLayoutItem.MaxSize = new System.Drawing.Size(0, 35);
        this.Article69AFilterLayoutItem.MinSize = new System.Drawing.Size(5, 35);
        this.Article69AFilterLayoutItem.Name = "Article69AFilterLayoutItem";
        this.Article69AFilterLayoutItem.Size = new System.Drawing.Size(855, 35);
        this.Article69AFilterLayoutItem.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom;
        this.Article69AFilterLayoutItem.TextSize = new System.Drawing.Size(0, 0);
        this.Article69AFilterLayoutItem.TextVisible = false;
        this.Article69AFilterLayoutItem.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.OnlyInCustomization;
        // 
        // Article69AGridLayoutItem
        // 
        this.Article69AGridLayoutItem.Control = this.Article69AGridControl;
        this.Article69AGridLayoutItem.Location = new System.Drawing.Point(0, 35);
        this.Article69AGridLayoutItem.Name = "Article69AGridLayoutItem";
        this.Article69AGridLayoutItem.Size = new System.Drawing.Size(855, 354);
        this.Article69AGridLayoutItem.TextSize = new System.Drawing.Size(0, 0);
        this.Article69AGridLayoutItem.TextVisible = false;
        // 
        // Article69BTabPage
        // 
        this.Article69BTabPage.Controls.Add(this.Article69BLayoutControl);
        this.Article69BTabPage.Name = "Article69BTabPage";
        this.Article69BTabPage.Size = new System.Drawing.Size(780, 389);
        this.Article69BTabPage.Text = "Articulo 69B";
        // 
        // Article69BLayoutControl
        // 
        this.Article69BLayoutControl.Controls.Add(this.RfcPanel);
        this.Article69BLayoutControl.Controls.Add(this.Article69BGridControl);
        this.Article69BLayoutControl.Controls.Add(this.Article69BFilterPanel);
        this.Article69BLayoutControl.Dock = System.Windows.Forms.DockStyle.Fill;
        this.Article69BLayoutControl.Location = new System.Drawing.Point(0, 0);
        this.Article69BLayoutControl.Name = "Article69BLayoutControl";
        this.Article69BLayoutControl.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = new System.Drawing.Rectangle(1038, 308, 650, 400);
        this.Article69BLayoutControl.Root = this.Article69BLayoutGroup;
        this.Article69BLayoutControl.Size = new System.Drawing.Size(780, 389);
        this.Article69BLayoutControl.TabIndex = 0;
        this.Article69BLayoutControl.Text = "Article69BLayoutControl";
        // 
        // RfcPanel
        // 
        this.RfcPanel.Controls.Add(this.RfcLayoutControl);
        this.RfcPanel.Location = new System.Drawing.Point(2, 37);
        this.RfcPanel.Name = "RfcPanel";
        this.RfcPanel.Size = new System.Drawing.Size(200, 350);
        this.RfcPanel.TabIndex = 6;
        // 
        // RfcLayoutControl
        // 
        this.RfcLayoutControl.Controls.Add(this.RfcTextBox);
        this.RfcLayoutControl.Controls.Add(this.ClearTextButton);
        this.RfcLayoutControl.Controls.Add(this.RfcCaptionLabel);
        this.RfcLayoutControl.Dock = System.Windows.Forms.DockStyle.Fill;
        this.RfcLayoutControl.Location = new System.Drawing.Point(2, 2);
        this.RfcLayoutControl.Name = "RfcLayoutControl";
        this.RfcLayoutControl.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = new System.Drawing.Rectangle(1012, 381, 650, 400);
        this.RfcLayoutControl.Root = this.RfcLayoutGroup;
        this.RfcLayoutControl.Size = new System.Drawing.Size(196, 346);
        this.RfcLayoutControl.TabIndex = 0;
        this.RfcLayoutControl.Text = "RfcLayoutControl";
        // 
        // RfcTextBox
        // 
        this.RfcTextBox.Location = new System.Drawing.Point(7, 50);
        this.RfcTextBox.MaxLength = 16000000;
        this.RfcTextBox.Multiline = true;
        this.RfcTextBox.Name = "RfcTextBox";
        this.RfcTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Both;
        this.RfcTextBox.Size = new System.Drawing.Size(182, 289);
        this.RfcTextBox.TabIndex = 6;
        // 
        // ClearTextButton
        // 
        this.ClearTextButton.Location = new System.Drawing.Point(33, 24);
        this.ClearTextButton.Name = "ClearTextButton";
        this.ClearTextButton.Size = new System.Drawing.Size(134, 22);
        this.ClearTextButton.StyleController = this.RfcLayoutControl;
        this.ClearTextButton.TabIndex = 5;
        this.ClearTextButton.Text = "Limpiar Cuadro de Texto";
        this.ClearTextButton.Click += new System.EventHandler(this.ClearTextButton_Click);
        // 
        // RfcCaptionLabel
        // 
        this.RfcCaptionLabel.Appearance.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
        this.RfcCaptionLabel.Appearance.Options.UseFont = true;
        this.RfcCaptionLabel.Location = new System.Drawing.Point(59, 7);
        this.RfcCaptionLabel.Name = "RfcCaptionLabel";
        this.RfcCaptionLabel.Size = new System.Drawing.Size(74, 13);
        this.RfcCaptionLabel.StyleController = this.RfcLayoutControl;
        this.RfcCaptionLabel.TabIndex = 4;
        this.RfcCaptionLabel.Text = "Dar de baja el(los)";
        // 
        // RfcLayoutGroup
        // 
        this.RfcLayoutGroup.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.True;
        this.RfcLayoutGroup.GroupBordersVisible = false;
        this.RfcLayoutGroup.Items.AddRange(new DevExpress.XtraLayout.BaseLayoutItem[] {
        this.RfcCaptionLayoutItem,
        this.RfcCaptionLeftSpaceItem,
        this.RfcCaptionRightSpaceItem,
        this.ClearTextButtonLayoutItem,
        this.ClearButtonLeftSpaceItem,
        this.ClearButtonRightSpaceItem,
        this.RfcTextBoxLayoutItem});
        this.RfcLayoutGroup.Name = "Root";
        this.RfcLayoutGroup.Padding = new DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5);
        this.RfcLayoutGroup.Size = new System.Drawing.Size(196, 346);
        this.RfcLayoutGroup.TextVisible = false;
        // 
        // RfcCaptionLayoutItem
        // 
        this.RfcCaptionLayoutItem.Control = this.RfcCaptionLabel;
        this.RfcCaptionLayoutItem.Location = new System.Drawing.Point(52, 0);
        this.RfcCaptionLayoutItem.MaxSize = new System.Drawing.Size(78, 17);
        this.RfcCaptionLayoutItem.MinSize = new System.Drawing.Size(78, 17);
        this.RfcCaptionLayoutItem.Name = "RfcCaptionLayoutItem";
        this.RfcCaptionLayoutItem.Size = new System.Drawing.Size(78, 17);
        this.RfcCaptionLayoutItem.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom;
        this.RfcCaptionLayoutItem.TextSize = new System.Drawing.Size(0, 0);
        this.RfcCaptionLayoutItem.TextVisible = false;
        // 
        // RfcCaptionLeftSpaceItem
        // 
        this.RfcCaptionLeftSpaceItem.AllowHotTrack = false;
        this.RfcCaptionLeftSpaceItem.Location = new System.Drawing.Point(0, 0);
        this.RfcCaptionLeftSpaceItem.MaxSize = new System.Drawing.Size(52, 17);
        this.RfcCaptionLeftSpaceItem.MinSize = new System.Drawing.Size(52, 17);
        this.RfcCaptionLeftSpaceItem.Name = "RfcCaptionLeftSpaceItem";
        this.RfcCaptionLeftSpaceItem.Size = new System.Drawing.Size(52, 17);
        this.RfcCaptionLeftSpaceItem.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom;
        this.RfcCaptionLeftSpaceItem.TextSize = new System.Drawing.Size(0, 0);
        // 
        // RfcCaptionRightSpaceItem
        // 
        this.RfcCaptionRightSpaceItem.AllowHotTrack = false;
        this.RfcCaptionRightSpaceItem.Location = new System.Drawing.Point(130, 0);
        this.RfcCaptionRightSpaceItem.MaxSize = new System.Drawing.Size(56, 17);
        this.RfcCaptionRightSpaceItem.MinSize = new System.Drawing.Size(56, 17);
        this.RfcCaptionRightSpaceItem.Name = "RfcCaptionRightSpaceItem";
        this.RfcCaptionRightSpaceItem.Size = new System.Drawing.Size(56, 17);
        this.RfcCaptionRightSpaceItem.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom;
        this.RfcCaptionRightSpaceItem.TextSize = new System.Drawing.Size(0, 0);
        // 
        // ClearTextButtonLayoutItem
        // 
        this.ClearTextButtonLayoutItem.Control = this.ClearTextButton;
        this.ClearTextButtonLayoutItem.Location = new System.Drawing.Point(26, 17);
        this.ClearTextButtonLayoutItem.MaxSize = new System.Drawing.Size(138, 26);
        this.ClearTextButtonLayoutItem.MinSize = new System.Drawing.Size(138, 26);
        this.ClearTextButtonLayoutItem.Name = "ClearTextButtonLayoutItem";
        this.ClearTextButtonLayoutItem.Size = new System.Drawing.Size(138, 26);
        this.ClearTextButtonLayoutItem.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom;
        this.ClearTextButtonLayoutItem.TextSize = new System.Drawing.Size(0, 0);
        this.ClearTextButtonLayoutItem.TextVisible = false;
        // 
        // ClearButtonLeftSpaceItem
        // 
        this.ClearButtonLeftSpaceItem.AllowHotTrack = false;
        this.ClearButtonLeftSpaceItem.Location = new System.Drawing.Point(0, 17);
        this.ClearButtonLeftSpaceItem.MaxSize = new System.Drawing.Size(26, 26);
        this.ClearButtonLeftSpaceItem.MinSize = new System.Drawing.Size(26, 26);
        this.ClearButtonLeftSpaceItem.Name = "ClearButtonLeftSpaceItem";
        this.ClearButtonLeftSpaceItem.Size = new System.Drawing.Size(26, 26);
        this.ClearButtonLeftSpaceItem.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom;
        this.ClearButtonLeftSpaceItem.TextSize = new System.Drawing.Size(0, 0);
        // 
        // ClearButtonRightSpaceItem
        // 
        this.ClearButtonRightSpaceItem.AllowHotTrack = false;
        this.ClearButtonRightSpaceItem.Location = new System.Drawing.Point(164, 17);
        this.ClearButtonRightSpaceItem.MaxSize = new System.Drawing.Size(22, 26);
        this.ClearButtonRightSpaceItem.MinSize = new System.Drawing.Size(22, 26);
        this.ClearButtonRightSpaceItem.Name = "ClearButtonRightSpaceItem";
        this.ClearButtonRightSpaceItem.Size = new System.Drawing.Size(22, 26);
        this.ClearButtonRightSpaceItem.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom;
        this.ClearButtonRightSpaceItem.TextSize = new System.Drawing.Size(0, 0);
        // 
        // RfcTextBoxLayoutItem
        // 
        this.RfcTextBoxLayoutItem.Control = this.RfcTextBox;
        this.RfcTextBoxLayoutItem.Location = new System.Drawing.Point(0, 43);
        this.RfcTextBoxLayoutItem.MaxSize = new System.Drawing.Size(186, 0);
        this.RfcTextBoxLayoutItem.MinSize = new System.Drawing.Size(186, 24);
        this.RfcTextBoxLayoutItem.Name = "RfcTextBoxLayoutItem";
        this.RfcTextBoxLayoutItem.Size = new System.Drawing.Size(186, 293);
        this.RfcTextBoxLayoutItem.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom;
        this.RfcTextBoxLayoutItem.TextSize = new System.Drawing.Size(0, 0);
        this.RfcTextBoxLayoutItem.TextVisible = false;
        // 
        // Article69BGridControl
        // 
        this.Article69BGridControl.Location = new System.Drawing.Point(206, 37);
        this.Article69BGridControl.MainView = this.Article69BGridView;
        this.Article69BGridControl.MenuManager = this.RibbonControl;
        this.Article69BGridControl.Name = "Article69BGridControl";
        this.Article69BGridControl.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
        this.Article69BMarkCheckEdit,
        this.Article69BCheckEdit});
        this.Article69BGridControl.Size = new System.Drawing.Size(572, 350);
        this.Article69BGridControl.TabIndex = 5;
        this.Article69BGridControl.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
        this.Article69BGridView});
        // 
        // Article69BGridView
        // 
        this.Article69BGridView.GridControl = this.Article69BGridControl;
        this.Article69BGridView.Name = "Article69BGridView";
        this.Article69BGridView.OptionsBehavior.Editable = false;
        this.Article69BGridView.OptionsFind.AlwaysVisible = true;
        this.Article69BGridView.OptionsPrint.AutoWidth = false;
        this.Article69BGridView.OptionsView.ColumnAutoWidth = false;
        this.Article69BGridView.OptionsView.ShowFooter = true;
        // 
        // Article69BMarkCheckEdit
        // 
        this.Article69BMarkCheckEdit.AutoHeight = false;
        this.Article69BMarkCheckEdit.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Style16;
        this.Article69BMarkCheckEdit.ImageOptions.ImageChecked = ImageResources.GetBitmapSeptenary();
        this.Article69BMarkCheckEdit.ImageOptions.ImageGrayed = ImageResources.GetBitmapQuinary();
        this.Article69BMarkCheckEdit.ImageOptions.ImageUnchecked = ImageResources.GetBitmapQuinary();
        this.Article69BMarkCheckEdit.Name = "Article69BMarkCheckEdit";
        // 
        // Article69BCheckEdit
        // 
        this.Article69BCheckEdit.AutoHeight = false;
        this.Article69BCheckEdit.Name = "Article69BCheckEdit";
        // 
        // Article69BFilterPanel
        // 
        this.Article69BFilterPanel.Controls.Add(this.Article69BEndDateEdit);
        this.Article69BFilterPanel.Controls.Add(this.Article69BStartDateEdit);
        this.Article69BFilterPanel.Controls.Add(this.Article69BEndDateLabel);
        this.Article69BFilterPanel.Controls.Add(this.Article69BStartDateLabel);
        this.Article69BFilterPanel.Controls.Add(this.Article69BOriginComboBox);
        this.Article69BFilterPanel.Controls.Add(this.Article69BTypeComboBox);
        this.Article69BFilterPanel.Location = new System.Drawing.Point(2, 2);
        this.Article69BFilterPanel.Name = "Article69BFilterPanel";
        this.Article69BFilterPanel.Size = new System.Drawing.Size(776, 31);
        this.Article69BFilterPanel.TabIndex = 4;
        this.Article69BFilterPanel.Visible = false;
        // 
        // Article69BEndDateEdit
        // 
        this.Article69BEndDateEdit.EditValue = null;
        this.Article69BEndDateEdit.Location = new System.Drawing.Point(675, 5);
        this.Article69BEndDateEdit.Name = "Article69BEndDateEdit";
        this.Article69BEndDateEdit.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
        new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
        this.Article69BEndDateEdit.Properties.CalendarTimeProperties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
        new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
        this.Article69BEndDateEdit.Size = new System.Drawing.Size(153, 20);
        this.Article69BEndDateEdit.TabIndex = 8;
        // 
        // Article69BStartDateEdit
        // 
        this.Article69BStartDateEdit.EditValue = null;
        this.Article69BStartDateEdit.Location = new System.Drawing.Point(452, 5);
        this.Article69BStartDateEdit.MenuManager = this.RibbonControl;
        this.Article69BStartDateEdit.Name = "Article69BStartDateEdit";
        this.Article69BStartDateEdit.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
        new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
        this.Article69BStartDateEdit.Properties.CalendarTimeProperties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
        new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
        this.Article69BStartDateEdit.Size = new System.Drawing.Size(153, 20);
        this.Article69BStartDateEdit.TabIndex = 9;
        // 
        // Article69BEndDateLabel
        // 
        this.Article69BEndDateLabel.Location = new System.Drawing.Point(611, 8);
        this.Article69BEndDateLabel.Name = "Article69BEndDateLabel";
        this.Article69BEndDateLabel.Size = new System.Drawing.Size(58, 13);
        this.Article69BEndDateLabel.TabIndex = 6;
        this.Article69BEndDateLabel.Text = "Fecha Final";
        // 
        // Article69BStartDateLabel
        // 
        this.Article69BStartDateLabel.Location = new System.Drawing.Point(383, 8);
        this.Article69BStartDateLabel.Name = "Article69BStartDateLabel";
        this.Article69BStartDateLabel.Size = new System.Drawing.Size(63, 13);
        this.Article69BStartDateLabel.TabIndex = 7;
        this.Article69BStartDateLabel.Text = "Fecha Inicial";
        // 
        // Article69BOriginComboBox
        // 
        this.Article69BOriginComboBox.Location = new System.Drawing.Point(184, 5);
        this.Article69BOriginComboBox.MenuManager = this.RibbonControl;
        this.Article69BOriginComboBox.Name = "Article69BOriginComboBox";
        this.Article69BOriginComboBox.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
        new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
        this.Article69BOriginComboBox.Size = new System.Drawing.Size(171, 20);
        this.Article69BOriginComboBox.TabIndex = 5;
        // 
        // Article69BTypeComboBox
        // 
        this.Article69BTypeComboBox.Location = new System.Drawing.Point(7, 5);
        this.Article69BTypeComboBox.MenuManager = this.RibbonControl;
        this.Article69BTypeComboBox.Name = "Article69BTypeComboBox";
        this.Article69BTypeComboBox.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
        new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
        this.Article69BTypeComboBox.Properties.Items.AddRange(new object[] {
        "Generales",
        "ARTICULO 69-B",
        "ARTICULO 69-BIS"});
        this.Article69BTypeComboBox.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor;
        this.Article69BTypeComboBox.Size = new System.Drawing.Size(171, 20);
        this.Article69BTypeComboBox.TabIndex = 4;
        // 
        // Article69BLayoutGroup
        // 
        this.Article69BLayoutGroup.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.True;
        this.Article69BLayoutGroup.GroupBordersVisible = false;
        this.Article69BLayoutGroup.Items.AddRange(new DevExpress.XtraLayout.BaseLayoutItem[] {
        this.Article69BFilterLayoutItem,
        this.Article69BGridLayoutItem,
        this.RfcPanelLayoutItem});
        this.Article69BLayoutGroup.Name = "Root";
        this.Article69BLayoutGroup.Padding = new DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0);
        this.Article69BLayoutGroup.Size = new System.Drawing.Size(780, 389);
        this.Article69BLayoutGroup.TextVisible = false;
        // 
        // Article69BFilterLayoutItem
        // 
        this.Article69BFilterLayoutItem.Control = this.Article69BFilterPanel;
        this.Article69BFilterLayoutItem.Location = new System.Drawing.Point(0, 0);
        this.Article69BFilterLayoutItem.MaxSize = new System.Drawing.Size(0, 35);
        this.Article69BFilterLayoutItem.MinSize = new System.Drawing.Size(5, 35);
        this.Article69BFilterLayoutItem.Name = "Article69BFilterLayoutItem";
        this.Article69BFilterLayoutItem.Size = new System.Drawing.Size(780, 35);
        this.Article69BFilterLayoutItem.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom;
        this.Article69BFilterLayoutItem.TextSize = new System.Drawing.Size(0, 0);
        this.Article69BFilterLayoutItem.TextVisible = false;
        this.Article69BFilterLayoutItem.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.OnlyInCustomization;
        // 
        // Article69BGridLayoutItem
        // 
        this.Article69BGridLayoutItem.Control = this.Article69BGridControl;
        this.Article69BGridLayoutItem.Location = new System.Drawing.Point(204, 35);
        this.Article69BGridLayoutItem.Name = "Article69BGridLayoutItem";
        this.Article69BGridLayoutItem.Size = new System.Drawing.Size(576, 354);
        this.Article69BGridLayoutItem.TextSize = new System.Drawing.Size(0, 0);
        this.Article69BGridLayoutItem.TextVisible = false;
        // 
        // RfcPanelLayoutItem
        // 
        this.RfcPanelLayoutItem.Control = this.RfcPanel;
        this.RfcPanelLayoutItem.Location = new System.Drawing.Point(0, 35);
        this.RfcPanelLayoutItem.MaxSize = new System.Drawing.Size(204, 0);
        this.RfcPanelLayoutItem.MinSize = new System.Drawing.Size(204, 5);
        this.RfcPanelLayoutItem.Name = "RfcPanelLayoutItem";
        this.RfcPanelLayoutItem.Size = new System.Drawing.Size(204, 354);
        this.RfcPanelLayoutItem.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom;
        this.RfcPanelLayoutItem.TextSize = new System.Drawing.Size(0, 0);
        this.RfcPanelLayoutItem.TextVisible = false;
        // 
        // AcknowledgementsLabel
        // 
        this.AcknowledgementsLabel.Appearance.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
        this.AcknowledgementsLabel.Appearance.Options.UseFont = true;
        this.AcknowledgementsLabel.Location = new System.Drawing.Point(551, 2);
        this.AcknowledgementsLabel.Name = "AcknowledgementsLabel";
        this.AcknowledgementsLabel.Size = new System.Drawing.Size(108, 13);
        this.AcknowledgementsLabel.StyleController = this.MainLayoutControl;
        this.AcknowledgementsLabel.TabIndex = 9;
        this.AcknowledgementsLabel.Text = "Acuses de Verificación";
        // 
        // MainLayoutGroup
        // 
        this.MainLayoutGroup.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.True;
        this.MainLayoutGroup.GroupBordersVisible = false;
        this.MainLayoutGroup.Items.AddRange(new DevExpress.XtraLayout.BaseLayoutItem[] {
        this.TabControlLayoutItem,
        this.LeftEmptySpaceItem,
        this.AcknowledgementsLayoutItem,
        this.RightEmptySpaceItem,
        this.NextLabelLayoutItem,
        this.TimerValueLayoutItem,
        this.TimerCaptionLayoutItem,
        this.TimerEmptySpaceItem});
        this.MainLayoutGroup.Name = "Root";
        this.MainLayoutGroup.Padding = new DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0);
        this.MainLayoutGroup.Size = new System.Drawing.Size(865, 438);
        this.MainLayoutGroup.TextVisible = false;
        // 
        // TabControlLayoutItem
        // 
        this.TabControlLayoutItem.Control = this.ArticlesTabControl;
        this.TabControlLayoutItem.Location = new System.Drawing.Point(0, 17);
        this.TabControlLayoutItem.Name = "TabControlLayoutItem";
        this.TabControlLayoutItem.Size = new System.Drawing.Size(865, 421);
        this.TabControlLayoutItem.TextSize = new System.Drawing.Size(0, 0);
        this.TabControlLayoutItem.TextVisible = false;
        // 
        // LeftEmptySpaceItem
        // 
        this.LeftEmptySpaceItem.AllowHotTrack = false;
        this.LeftEmptySpaceItem.Location = new System.Drawing.Point(0, 0);
        this.LeftEmptySpaceItem.Name = "LeftEmptySpaceItem";
        this.LeftEmptySpaceItem.Size = new System.Drawing.Size(241, 17);
        this.LeftEmptySpaceItem.TextSize = new System.Drawing.Size(0, 0);
        // 
        // AcknowledgementsLayoutItem
        // 
        this.AcknowledgementsLayoutItem.Control = this.AcknowledgementsLabel;
        this.AcknowledgementsLayoutItem.Location = new System.Drawing.Point(549, 0);
        this.AcknowledgementsLayoutItem.Name = "AcknowledgementsLayoutItem";
        this.AcknowledgementsLayoutItem.Size = new System.Drawing.Size(112, 17);
        this.AcknowledgementsLayoutItem.TextSize = new System.Drawing.Size(0, 0);
        this.AcknowledgementsLayoutItem.TextVisible = false;
        // 
        // RightEmptySpaceItem
        // 
        this.RightEmptySpaceItem.AllowHotTrack = false;
        this.RightEmptySpaceItem.Location = new System.Drawing.Point(978, 0);
        this.RightEmptySpaceItem.MaxSize = new System.Drawing.Size(31, 17);
        this.RightEmptySpaceItem.MinSize = new System.Drawing.Size(31, 17);
        this.RightEmptySpaceItem.Name = "RightEmptySpaceItem";
        this.RightEmptySpaceItem.Size = new System.Drawing.Size(31, 17);
        this.RightEmptySpaceItem.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom;
        this.RightEmptySpaceItem.TextSize = new System.Drawing.Size(0, 0);
        // 
        // NextLabelLayoutItem
        // 
        this.NextLabelLayoutItem.Control = this.NextLabel;
        this.NextLabelLayoutItem.Location = new System.Drawing.Point(661, 0);
        this.NextLabelLayoutItem.Name = "NextLabelLayoutItem";
        this.NextLabelLayoutItem.Size = new System.Drawing.Size(173, 17);
        this.NextLabelLayoutItem.TextSize = new System.Drawing.Size(0, 0);
        this.NextLabelLayoutItem.TextVisible = false;
        // 
        // TimerValueLayoutItem
        // 
        this.TimerValueLayoutItem.Control = this.TimerValueLabel;
        this.TimerValueLayoutItem.Location = new System.Drawing.Point(379, 0);
        this.TimerValueLayoutItem.MaxSize = new System.Drawing.Size(152, 17);
        this.TimerValueLayoutItem.MinSize = new System.Drawing.Size(152, 17);
        this.TimerValueLayoutItem.Name = "TimerValueLayoutItem";
        this.TimerValueLayoutItem.Size = new System.Drawing.Size(152, 17);
        this.TimerValueLayoutItem.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom;
        this.TimerValueLayoutItem.TextSize = new System.Drawing.Size(0, 0);
        this.TimerValueLayoutItem.TextVisible = false;
        // 
        // TimerCaptionLayoutItem
        // 
        this.TimerCaptionLayoutItem.Control = this.TimerCaptionLabel;
        this.TimerCaptionLayoutItem.Location = new System.Drawing.Point(207, 0);
        this.TimerCaptionLayoutItem.MaxSize = new System.Drawing.Size(172, 17);
        this.TimerCaptionLayoutItem.MinSize = new System.Drawing.Size(172, 17);
        this.TimerCaptionLayoutItem.Name = "TimerCaptionLayoutItem";
        this.TimerCaptionLayoutItem.Size = new System.Drawing.Size(172, 17);
        this.TimerCaptionLayoutItem.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom;
        this.TimerCaptionLayoutItem.TextSize = new System.Drawing.Size(0, 0);
        this.TimerCaptionLayoutItem.TextVisible = false;
        // 
        // TimerEmptySpaceItem
        // 
        this.TimerEmptySpaceItem.AllowHotTrack = false;
        this.TimerEmptySpaceItem.Location = new System.Drawing.Point(565, 0);
        this.TimerEmptySpaceItem.MaxSize = new System.Drawing.Size(18, 0);
        this.TimerEmptySpaceItem.MinSize = new System.Drawing.Size(18, 10);
        this.TimerEmptySpaceItem.Name = "TimerEmptySpaceItem";
        this.TimerEmptySpaceItem.Size = new System.Drawing.Size(18, 17);
        this.TimerEmptySpaceItem.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom;
        this.TimerEmptySpaceItem.TextSize = new System.Drawing.Size(0, 0);
        // 
        // CheckedComboBoxRepositoryItem
        // 
        this.CheckedComboBoxRepositoryItem.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
        new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
        this.CheckedComboBoxRepositoryItem.Name = "CheckedComboBoxRepositoryItem";
        // 
        // LayoutSeparator
        // 
        this.LayoutSeparator.AllowHotTrack = false;
        this.LayoutSeparator.Location = new System.Drawing.Point(0, 46);
        this.LayoutSeparator.Name = "LayoutSeparator";
        this.LayoutSeparator.Size = new System.Drawing.Size(865, 2);
        // 
        // Article69BRibbonPageGroup
        // 
        this.Article69BRibbonPageGroup.ItemLinks.Add(this.ChangeStatusBarButtonItem);
        this.Article69BRibbonPageGroup.ItemLinks.Add(this.InvestigationStatusBarSubItem);
        this.Article69BRibbonPageGroup.Name = "Article69BRibbonPageGroup";
        this.Article69BRibbonPageGroup.Text = "Documento";
        // 
        // VerificationForm
        // 
        this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
        this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
        this.ClientSize = new System.Drawing.Size(865, 599);
        this.Name = "VerificationForm";
        this.Text = string.Empty;
        this.Load += new System.EventHandler(this.VerificationForm_Load);
        ((System.ComponentModel.ISupportInitialize)(this.RibbonControl)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.ClientPanel)).EndInit();
        this.ClientPanel.ResumeLayout(false);
        ((System.ComponentModel.ISupportInitialize)(this.GeneralSmallImageCollection)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemProgressBar1)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.LargeImageCollection)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.MainLayoutControl)).EndInit();
        this.MainLayoutControl.ResumeLayout(false);
        ((System.ComponentModel.ISupportInitialize)(this.ArticlesTabControl)).EndInit();
        this.ArticlesTabControl.ResumeLayout(false);
        this.Article69ATabPage.ResumeLayout(false);
        ((System.ComponentModel.ISupportInitialize)(this.Article69ALayoutControl)).EndInit();
        this.Article69ALayoutControl.ResumeLayout(false);
        ((System.ComponentModel.ISupportInitialize)(this.Article69AGridControl)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69AGridView)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69ACheckedComboBoxRepositoryItem)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69AMarkCheckEdit)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69ACheckEdit)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69AFilterPanel)).EndInit();
        this.Article69AFilterPanel.ResumeLayout(false);
        this.Article69AFilterPanel.PerformLayout();
        ((System.ComponentModel.ISupportInitialize)(this.Article69AEndDateEdit.Properties.CalendarTimeProperties)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69AEndDateEdit.Properties)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69AStartDateEdit.Properties.CalendarTimeProperties)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69AStartDateEdit.Properties)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69AOriginComboBox.Properties)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69ATypeComboBox.Properties)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69ALayoutGroup)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69AFilterLayoutItem)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69AGridLayoutItem)).EndInit();
        this.Article69BTabPage.ResumeLayout(false);
        ((System.ComponentModel.ISupportInitialize)(this.Article69BLayoutControl)).EndInit();
        this.Article69BLayoutControl.ResumeLayout(false);
        ((System.ComponentModel.ISupportInitialize)(this.RfcPanel)).EndInit();
        this.RfcPanel.ResumeLayout(false);
        ((System.ComponentModel.ISupportInitialize)(this.RfcLayoutControl)).EndInit();
        this.RfcLayoutControl.ResumeLayout(false);
        ((System.ComponentModel.ISupportInitialize)(this.RfcLayoutGroup)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.RfcCaptionLayoutItem)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.RfcCaptionLeftSpaceItem)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.RfcCaptionRightSpaceItem)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.ClearTextButtonLayoutItem)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.ClearButtonLeftSpaceItem)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.ClearButtonRightSpaceItem)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.RfcTextBoxLayoutItem)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69BGridControl)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69BGridView)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69BMarkCheckEdit)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69BCheckEdit)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69BFilterPanel)).EndInit();
        this.Article69BFilterPanel.ResumeLayout(false);
        this.Article69BFilterPanel.PerformLayout();
        ((System.ComponentModel.ISupportInitialize)(this.Article69BEndDateEdit.Properties.CalendarTimeProperties)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69BEndDateEdit.Properties)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69BStartDateEdit.Properties.CalendarTimeProperties)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69BStartDateEdit.Properties)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69BOriginComboBox.Properties)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69BTypeComboBox.Properties)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69BLayoutGroup)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69BFilterLayoutItem)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.Article69BGridLayoutItem)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.RfcPanelLayoutItem)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.MainLayoutGroup)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.TabControlLayoutItem)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.LeftEmptySpaceItem)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.AcknowledgementsLayoutItem)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.RightEmptySpaceItem)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.NextLabelLayoutItem)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.TimerValueLayoutItem)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.TimerCaptionLayoutItem)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.TimerEmptySpaceItem)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.CheckedComboBoxRepositoryItem)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.LayoutSeparator)).EndInit();
        this.ResumeLayout(false);
        this.PerformLayout();

    }

    #endregion

    private DevExpress.XtraBars.BarButtonItem LoadingDataBarButtonItem;
    private DevExpress.XtraBars.BarButtonItem StartVerificationBarButtonItem;
    private DevExpress.XtraBars.Ribbon.RibbonPage MainRibbonPage;
    private DevExpress.XtraBars.Ribbon.RibbonPageGroup ActionsRibbonPageGroup;
    private DevExpress.XtraBars.BarButtonItem ExportBarButtonItem;
    private DevExpress.XtraBars.BarButtonItem SendResultsBarButtonItem;
    private DevExpress.XtraBars.BarButtonItem Article69ReportBarButtonItem;
    private DevExpress.XtraBars.BarButtonItem ChangeStatusBarButtonItem;
    private DevExpress.XtraBars.BarButtonItem ReloadBarButtonItem;
    private DevExpress.XtraBars.BarSubItem InvestigationStatusBarSubItem;
    private DevExpress.XtraBars.Ribbon.RibbonPageGroup UtilitiesRibbonPageGroup;
    private DevExpress.Utils.ImageCollection LargeImageCollection;
    private DevExpress.XtraBars.Ribbon.RibbonPageGroup ConfigurationRibbonPageGroup;
    private DevExpress.XtraLayout.LayoutControl MainLayoutControl;
    private DevExpress.XtraLayout.LayoutControlGroup MainLayoutGroup;
    private DevExpress.XtraTab.XtraTabControl ArticlesTabControl;
    private DevExpress.XtraTab.XtraTabPage Article69ATabPage;
    private DevExpress.XtraTab.XtraTabPage Article69BTabPage;
    private DevExpress.XtraLayout.LayoutControlItem TabControlLayoutItem;
    private DevExpress.XtraLayout.LayoutControl Article69BLayoutControl;
    private DevExpress.XtraGrid.GridControl Article69BGridControl;
    private DevExpress.XtraGrid.Views.Grid.GridView Article69BGridView;
    private DevExpress.XtraEditors.PanelControl Article69BFilterPanel;
    private DevExpress.XtraLayout.LayoutControlGroup Article69BLayoutGroup;
    private DevExpress.XtraLayout.LayoutControlItem Article69BFilterLayoutItem;
    private DevExpress.XtraLayout.LayoutControlItem Article69BGridLayoutItem;
    private DevExpress.XtraEditors.LabelControl AcknowledgementsLabel;
    private DevExpress.XtraLayout.EmptySpaceItem LeftEmptySpaceItem;
    private DevExpress.XtraLayout.LayoutControlItem AcknowledgementsLayoutItem;
    private DevExpress.XtraLayout.EmptySpaceItem RightEmptySpaceItem;
    private DevExpress.XtraLayout.LayoutControl Article69ALayoutControl;
    private DevExpress.XtraLayout.LayoutControlGroup Article69ALayoutGroup;
    private DevExpress.XtraLayout.SimpleSeparator LayoutSeparator;
    private DevExpress.XtraEditors.PanelControl Article69AFilterPanel;
    private DevExpress.XtraLayout.LayoutControlItem Article69AFilterLayoutItem;
    private DevExpress.XtraGrid.GridControl Article69AGridControl;
    private DevExpress.XtraGrid.Views.Grid.GridView Article69AGridView;
    private DevExpress.XtraLayout.LayoutControlItem Article69AGridLayoutItem;
    private DevExpress.XtraEditors.DateEdit Article69AEndDateEdit;
    private DevExpress.XtraEditors.DateEdit Article69AStartDateEdit;
    private DevExpress.XtraEditors.LabelControl Article69AEndDateLabel;
    private DevExpress.XtraEditors.LabelControl Article69AStartDateLabel;
    private DevExpress.XtraEditors.ComboBoxEdit Article69AOriginComboBox;
    private DevExpress.XtraEditors.ComboBoxEdit Article69ATypeComboBox;
    private DevExpress.XtraEditors.DateEdit Article69BEndDateEdit;
    private DevExpress.XtraEditors.DateEdit Article69BStartDateEdit;
    private DevExpress.XtraEditors.LabelControl Article69BEndDateLabel;
    private DevExpress.XtraEditors.LabelControl Article69BStartDateLabel;
    private DevExpress.XtraEditors.ComboBoxEdit Article69BOriginComboBox;
    private DevExpress.XtraEditors.ComboBoxEdit Article69BTypeComboBox;
    private DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit CheckedComboBoxRepositoryItem;
    private DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit Article69AMarkCheckEdit;
    private DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit Article69ACheckedComboBoxRepositoryItem;
    private DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit Article69ACheckEdit;
    private DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit Article69BCheckEdit;
    private DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit Article69BMarkCheckEdit;
    private DevExpress.XtraEditors.PanelControl RfcPanel;
    private DevExpress.XtraLayout.LayoutControlItem RfcPanelLayoutItem;
    private DevExpress.XtraLayout.LayoutControl RfcLayoutControl;
    private System.Windows.Forms.TextBox RfcTextBox;
    private DevExpress.XtraEditors.SimpleButton ClearTextButton;
    private DevExpress.XtraEditors.LabelControl RfcCaptionLabel;
    private DevExpress.XtraLayout.LayoutControlGroup RfcLayoutGroup;
    private DevExpress.XtraLayout.LayoutControlItem RfcCaptionLayoutItem;
    private DevExpress.XtraLayout.EmptySpaceItem RfcCaptionLeftSpaceItem;
    private DevExpress.XtraLayout.EmptySpaceItem RfcCaptionRightSpaceItem;
    private DevExpress.XtraLayout.LayoutControlItem ClearTextButtonLayoutItem;
    private DevExpress.XtraLayout.EmptySpaceItem ClearButtonLeftSpaceItem;
    private DevExpress.XtraLayout.EmptySpaceItem ClearButtonRightSpaceItem;
    private DevExpress.XtraLayout.LayoutControlItem RfcTextBoxLayoutItem;
    private DevExpress.XtraEditors.LabelControl NextLabel;
    private DevExpress.XtraLayout.LayoutControlItem NextLabelLayoutItem;
    private DevExpress.XtraEditors.LabelControl TimerCaptionLabel;
    private DevExpress.XtraEditors.LabelControl TimerValueLabel;
    private DevExpress.XtraLayout.LayoutControlItem TimerValueLayoutItem;
    private DevExpress.XtraLayout.LayoutControlItem TimerCaptionLayoutItem;
    private DevExpress.XtraLayout.EmptySpaceItem TimerEmptySpaceItem;
    private DevExpress.XtraBars.BarButtonItem QuickLoadBarButtonItem;
    private DevExpress.XtraBars.BarButtonItem RequestSatFilesBarButtonItem;
    private DevExpress.XtraBars.BarButtonItem AdditionalLoadBarButtonItem;
    private DevExpress.XtraBars.Ribbon.RibbonPageGroup Article69BRibbonPageGroup;

    private LORVAVEX.PROCNASA.Controls.CTRL_LoadingSplash loadingSplash;
    private BusinessLayer.Process.CLS_VerificationLNBL verificationProcess;
    private WinForms.Common.GridCheckBoxRowSelector individualRowSelector;
    private WinForms.Common.GridCheckBoxRowSelector generalRowSelector;
    private bool searchInProgress;
    private System.Data.DataTable generalTable = new System.Data.DataTable();
    private System.Data.DataTable individualTable = new System.Data.DataTable();
    private int lastRowId;
    public VerificationForm()
    {
        InitializeComponent();
    }
    private EntityObjects.CLS_Enums_Info.ArticleType articleType;
    public EntityObjects.CLS_Enums_Info.ArticleType GetArticleType()
    {
        return this.articleType;
    }
    public void SetArticleType(EntityObjects.CLS_Enums_Info.ArticleType value)
    {
        this.articleType = value;
    }
    private bool withFormOption;
    public bool GetWithFormOption()
    {
        return this.withFormOption;
    }
    public void SetWithFormOption(bool value)
    {
        this.withFormOption = value;
    }
    private EntityObjects.CLS_Enums_Info.OriginType originType;
    public EntityObjects.CLS_Enums_Info.OriginType GetOriginType()
    {
        return this.originType;
    }
    public void SetOriginType(EntityObjects.CLS_Enums_Info.OriginType value)
    {
        this.originType = value;
    }
    private EntityObjects.CLS_Enums_Info.VerificationType verificationType;
    public EntityObjects.CLS_Enums_Info.VerificationType GetVerificationType()
    {
        return this.verificationType;
    }
    public void SetVerificationType(EntityObjects.CLS_Enums_Info.VerificationType value)
    {
        this.verificationType = value;
    }
    private EntityObjects.CLS_Enums_Info.GeneralOrIndividual styleType;
    public EntityObjects.CLS_Enums_Info.GeneralOrIndividual GetStyleType()
    {
        return this.styleType;
    }
    public void SetStyleType(EntityObjects.CLS_Enums_Info.GeneralOrIndividual value)
    {
        this.styleType = value;
    }
    private bool autoSend;
    public bool GetAutoSend()
    {
        return this.autoSend;
    }
    public void SetAutoSend(bool value)
    {
        this.autoSend = value;
    }
    private EntityObjects.CLS_Enums_Info.SaveInvoiceTotals saveInvoice;
    public EntityObjects.CLS_Enums_Info.SaveInvoiceTotals GetSaveInvoice()
    {
        return this.saveInvoice;
    }
    public void SetSaveInvoice(EntityObjects.CLS_Enums_Info.SaveInvoiceTotals value)
    {
        this.saveInvoice = value;
    }
    private EntityObjects.CLS_Enums_Info.InvoicesModule invoiceModule;
    public EntityObjects.CLS_Enums_Info.InvoicesModule GetInvoiceModule()
    {
        return this.invoiceModule;
    }
    public void SetInvoiceModule(EntityObjects.CLS_Enums_Info.InvoicesModule value)
    {
        this.invoiceModule = value;
    }
    private EntityObjects.Process.CLS_LorvavexProcess_Info CreateProcessInfo()
    {
        EntityObjects.Process.CLS_LorvavexProcess_Info info =
            new EntityObjects.Process.CLS_LorvavexProcess_Info();
        {
            info.Id = 1;
            info.PROCESSID = "Validar Facturas SAT";
            info.MODULE = "Facturacion";
            info.NAME = "Validación de Facturas - SAT";
            info.DESCRIPTION = "Validación de Facturas contra archivo del SAT";
            info.ISAUTO = false;
            info.SERVER0 = false;
            info.FORM = true;
            info.SERVER0IP = LORVAVEX.PROCNASA.GLOBAL.CONFIG.SERVER0IP;
            info.SERVER0PORT = 3578;
        }
        return info;
    }
    private void StartVerification()
    {
        try
        {
            if (bEnableEvents) {
                bEnableEvents = false;
                if (ArticlesTabControl.SelectedTabPage == Article69ATabPage) {
                    SetStyleType(EntityObjects.CLS_Enums_Info.GeneralOrIndividual.General);
                    if (!SelectOriginType()) {
                        bEnableEvents = true;
                        return;
                    }
                } else {
                    SetStyleType(EntityObjects.CLS_Enums_Info.GeneralOrIndividual.Individual);
                    SetOriginType(EntityObjects.CLS_Enums_Info.OriginType.Empresa);
                }
                searchInProgress = true;
                Article69AGridControl.DataSource = null;
                StartVerificationBarButtonItem.Enabled = false;
                generalTable.Clear();
                individualTable.Clear();
                EntityObjects.CLS_Enums_Info.ArticleType type = GetArticleType();
                EntityObjects.CLS_Enums_Info.OriginType origen = GetOriginType();
                EntityObjects.CLS_Enums_Info.VerificationType verifica = GetVerificationType();
                EntityObjects.CLS_Enums_Info.GeneralOrIndividual estilo = GetStyleType();
                string rfcs = RfcTextBox.Text;
                // Construimos las configuraciones
                verificationProcess.SetIsAuto(false);
                verificationProcess.SetWithForm(true);
                verificationProcess.SetWithServer0(false);
                verificationProcess.VerifyType = verifica;
                verificationProcess.ArtType = type;
                verificationProcess.OriginType = origen;
                verificationProcess.StyleType = estilo;
                verificationProcess.RFCs = rfcs;
                verificationProcess.AutoSend = GetAutoSend();
                verificationProcess.InvoiceMod = GetInvoiceModule();
                verificationProcess.SaveInvoice = GetSaveInvoice();
                verificationProcess.Start();
            }
        } catch (Exception) {
            throw;
        }
    }
    private bool SelectOriginType()
    {
        PROCNASA.Forms.Generic.xFrmSimpleComboSelector xFrm =
            new PROCNASA.Forms.Generic.xFrmSimpleComboSelector();
        {
            xFrm.Text = "Opciones de Validación";
            xFrm.InstructionsLabelControl.Text = "Tipo de Validación:";
            xFrm.LabelControl.Text = "Origen de la Factura:";
            xFrm.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            foreach (string actual in Enum.GetNames(typeof(EntityObjects.CLS_Enums_Info.OriginType)))
                xFrm.ComboBoxEdit.Properties.Items.Add(actual);
        }
        xFrm.ComboBoxEdit.SelectedIndex = 0;
        if (xFrm.ShowDialog() == System.Windows.Forms.DialogResult.OK & xFrm.ComboBoxEdit.SelectedIndex >= 0) {
            SetOriginType((EntityObjects.CLS_Enums_Info.OriginType)xFrm.ComboBoxEdit.SelectedIndex);
            return true;
        }

        return false;
    }
    private void ConfigureArticle69AStatusColumn()
    {
        DevExpress.XtraGrid.Columns.GridColumn column = null;
        foreach (DevExpress.XtraGrid.Columns.GridColumn actual in Article69AGridView.Columns)
        {
            column = actual;
            if (column.FieldName == "EstatusInv")
            {
                DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit radioRow = (DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit)Article69AGridControl.RepositoryItems.Add("MarkCheckEdit");
                radioRow.ImageOptions.ImageChecked = ImageResources.GetBitmapSecondary();
                radioRow.ImageOptions.ImageUnchecked = ImageResources.GetBitmapQuinary();
                radioRow.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Style16;
                column.ColumnEdit = radioRow;
                column.Caption = column.Caption + "EstatusInv";
            }
        }
    }
    private void ConfigureArticle69BStatusColumn()
    {
        DevExpress.XtraGrid.Columns.GridColumn column = null;
        foreach (DevExpress.XtraGrid.Columns.GridColumn actual in Article69BGridView.Columns)
        {
            column = actual;
            if (column.FieldName == "EstatusInv")
            {
                DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit radioRow = (DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit)Article69BGridControl.RepositoryItems.Add("MarkCheckEdit");
                radioRow.ImageOptions.ImageChecked = ImageResources.GetBitmapSecondary();
                radioRow.ImageOptions.ImageUnchecked = ImageResources.GetBitmapQuinary();
                radioRow.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Style16;
                column.ColumnEdit = radioRow;
                column.Caption = column.Caption + "EstatusInv";
            }
        }
    }
    private void VerificationForm_Load(object sender, EventArgs e)
    {
        EntityObjects.GeneralConfig.CLS_ConfiguracionLNInfo config = new EntityObjects.GeneralConfig.CLS_ConfiguracionLNInfo();
        {
            config = new BusinessLayer.GeneralConfig.CLS_ConfiguracionLNBAL().GetGeneralConfigInfo();
            var wizard = new ConfigurationWizardForm();
            if (config == null)
            {
                wizard.ShowDialog();
            }
            else if (string.IsNullOrEmpty(config.DirDescargaCSV) || string.IsNullOrEmpty(config.DirDescargaXML))
            {
                wizard.ShowDialog();
            }
        }

        investigationStatusTable = new BusinessLayer.CLS_EstatusInvestigacionBAL().ListaEstatusInvestigacion();

        foreach (System.Data.DataRow row in investigationStatusTable.Rows) {
            statusBarButtonItem = new DevExpress.XtraBars.BarButtonItem(this.RibbonControl.Manager, row["Estatus"].ToString());
            {
                statusBarButtonItem.Id = Convert.ToInt32(row["Id"]);
                statusBarButtonItem.ItemClick += InvestigationStatusItem_ItemClick;
            }
            InvestigationStatusBarSubItem.AddItem(statusBarButtonItem);
        }

        individualRowSelector = new WinForms.Common.GridCheckBoxRowSelector(Article69BGridView);
        generalRowSelector = new WinForms.Common.GridCheckBoxRowSelector(Article69AGridView);

        FormNameBarStaticItem.Caption = Name;
        loadingSplash = new LORVAVEX.PROCNASA.Controls.CTRL_LoadingSplash(this);
        {
            EntityObjects.Process.CLS_LorvavexProcess_Info befInfo = CreateProcessInfo();
            verificationProcess = new BusinessLayer.Process.CLS_VerificationLNBL(befInfo, string.Empty);
            verificationProcess.OnCallback += VerificationProcess_OnCallback;
            if (this.GetArticleType() == EntityObjects.CLS_Enums_Info.ArticleType.Article69) {
                verificationProcess.LoadDefaultValues(EntityObjects.CLS_Enums_Info.OriginType.Empresa, Convert.ToInt32(EntityObjects.CLS_Enums_Info.ArticleType.Article69), this.GetVerificationType());
            } else {
                verificationProcess.LoadDefaultValues(EntityObjects.CLS_Enums_Info.OriginType.Empresa, Convert.ToInt32(EntityObjects.CLS_Enums_Info.ArticleType.Article69B), this.GetVerificationType());
            }
            Article69BTypeComboBox.SelectedIndex = 0;
        }
    }

    private DevExpress.XtraBars.BarButtonItem statusBarButtonItem = new DevExpress.XtraBars.BarButtonItem();
    private System.Data.DataTable investigationStatusTable = new System.Data.DataTable();
    private void StartVerificationBarButtonItem_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
    {
        StartVerification();
    }

    private void ClearTextButton_Click(object sender, System.EventArgs e)
    {
        RfcTextBox.Text = string.Empty;
    }

    private void ExportBarButtonItem_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
    {
        try
        {
            verificationProcess.SetIsAuto(false);
            verificationProcess.SetWithForm(true);
            verificationProcess.SetWithServer0(false);

            if (this.ArticlesTabControl.SelectedTabPage == this.Article69ATabPage) {
                LORVAVEX.MINETRA.WinForms.Common.Classes.CLS_Excel.ExportAndOpenExcelFile(this.Article69AGridControl);
            } else {
                LORVAVEX.MINETRA.WinForms.Common.Classes.CLS_Excel.ExportAndOpenExcelFile(this.Article69BGridControl);
            }
        } catch (Exception ex) {
            System.Windows.Forms.MessageBox.Show(ex.Message, "Proceso Terminado", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
        }
    }

    private void VerificationProcess_OnCallback(object sender, PROCNASA.BackgroundTask.CLS_BackgroundResponseInfo e)
    {
        try
        {
            switch (e.StepCustom) {
                case "BeginProccess":
                    bEnableEvents = false;
                    loadingSplash.Show(e.MssgGral, e.MssgDet);
                    if (searchInProgress) {
                        StartVerificationBarButtonItem.Enabled = false;
                    }
                    break;
                case "Done_1":
                    Article69BGridControl.DataSource = e.TableValue;
                    Article69BGridControl.RefreshDataSource();
                    break;
                case "Mssg_mediumAlert":
                    loadingSplash.SetProgressValue(100);
                    loadingSplash.Refresh();
                    System.Threading.Thread.Sleep(1000);
                    System.Windows.Forms.MessageBox.Show("Proceso Terminado", "Proceso Terminado", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information);
                    if (searchInProgress) {
                        StartVerificationBarButtonItem.Enabled = true;
                        searchInProgress = false;
                        Article69ReportBarButtonItem.Enabled = true;
                        AdditionalLoadBarButtonItem.Enabled = true;
                    }
                    break;
                case "EndProccess":
                    bEnableEvents = true;
                    loadingSplash.Hide();
                    break;
                case "Mssg_Alert":
                    System.Windows.Forms.MessageBox.Show(e.MssgGral, "Proceso Terminado", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information);
                    if (searchInProgress) {
                        StartVerificationBarButtonItem.Enabled = true;
                        searchInProgress = false;
                        Article69ReportBarButtonItem.Enabled = true;
                        AdditionalLoadBarButtonItem.Enabled = true;
                    }
                    break;
                case "Mssg_Error":
                    System.Windows.Forms.MessageBox.Show(e.MssgGral, "Proceso Terminado", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
                    if (searchInProgress) {
                        StartVerificationBarButtonItem.Enabled = true;
                        searchInProgress = false;
                        Article69ReportBarButtonItem.Enabled = true;
                        AdditionalLoadBarButtonItem.Enabled = true;
                    }
                    break;
                case "Done_2A":
                    Article69AGridControl.DataSource = e.TableValue;
                    Article69AGridControl.RefreshDataSource();
                    generalTable = e.TableValue;
                    Article69AGridView.ExpandAllGroups();
                    ConfigureArticle69AStatusColumn();
                    break;
                case "Done_2B":
                    Article69BGridControl.DataSource = e.TableValue;
                    Article69BGridControl.RefreshDataSource();
                    individualTable = e.TableValue;
                    Article69BGridView.ExpandAllGroups();
                    ConfigureArticle69BStatusColumn();
                    break;
                case "Next_Label":
                    NextLabel.Text = e.StrValue;
                    break;
                case "Start_of_Timer":
                    if (GetVerificationType() == EntityObjects.CLS_Enums_Info.VerificationType.Offline) {
                        TimerCaptionLabel.Text = "Última Actualización";
                    } else {
                        TimerCaptionLabel.Text = "Hora de inicio";
                    }

                    TimerValueLabel.Text = e.StrValue != null ? e.StrValue : string.Empty;
                    break;
                case "Show_Amount":
                    if (GetArticleType() == EntityObjects.CLS_Enums_Info.ArticleType.Article69) {
                        Article69AGridView.Columns["MontoTotal"].DisplayFormat.FormatString = "c";
                        Article69AGridView.Columns["MontoTotal"].DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom;
                        Article69BGridView.Columns["MontoTotal"].DisplayFormat.FormatString = "c";
                        Article69BGridView.Columns["MontoTotal"].DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom;
                    } else {
                        Article69AGridView.Columns["MontoClaveCancelacion"].DisplayFormat.FormatString = "c";
                        Article69AGridView.Columns["MontoClaveCancelacion"].DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom;
                        Article69BGridView.Columns["MontoClaveCancelacion"].DisplayFormat.FormatString = "c";
                        Article69BGridView.Columns["MontoClaveCancelacion"].DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom;
                    }
                    Article69AGridView.ClearGrouping();
                    Article69BGridView.ClearGrouping();
                    DevExpress.XtraGrid.Columns.GridColumn EstatusDocColumn = Article69AGridView.Columns["DesEstatus"];
                    DevExpress.XtraGrid.Columns.GridColumn DesArtcColumn = Article69AGridView.Columns["DesArtc"];
                    Article69AGridView.BeginSort();
                    DevExpress.XtraGrid.Columns.GridColumn EstatusDocColumn2 = Article69BGridView.Columns["DesEstatus"];
                    DevExpress.XtraGrid.Columns.GridColumn DesArtcColumn2 = Article69BGridView.Columns["DesArtc"];
                    Article69BGridView.BeginSort();
                    EstatusDocColumn.GroupIndex = 0;
                    DesArtcColumn.GroupIndex = 1;
                    EstatusDocColumn2.GroupIndex = 0;
                    DesArtcColumn2.GroupIndex = 1;
                    Article69AGridView.EndSort();
                    Article69AGridView.ExpandAllGroups();
                    Article69BGridView.EndSort();
                    Article69BGridView.ExpandAllGroups();

                    DevExpress.XtraGrid.GridColumnSummaryItem item = new DevExpress.XtraGrid.GridColumnSummaryItem();
                    item.FieldName = "Documento";
                    item.SummaryType = DevExpress.Data.SummaryItemType.Count;
                    item.DisplayFormat = "Total de Artículos = {0}";
                    Article69AGridView.Columns["Documento"].Summary.Add(item);

                    DevExpress.XtraGrid.GridColumnSummaryItem item2 = new DevExpress.XtraGrid.GridColumnSummaryItem();
                    item2.FieldName = "Documento";
                    item2.SummaryType = DevExpress.Data.SummaryItemType.Count;
                    item2.DisplayFormat = "Total de Artículos = {0}";
                    Article69BGridView.Columns["Documento"].Summary.Add(item2);


                    DevExpress.XtraGrid.GridGroupSummaryItem itemGrp = new DevExpress.XtraGrid.GridGroupSummaryItem();
                    itemGrp.FieldName = "Documento";
                    itemGrp.SummaryType = DevExpress.Data.SummaryItemType.Count;
                    itemGrp.DisplayFormat = "Artículos = {0}";
                    Article69AGridView.GroupSummary.Add(itemGrp);
                    Article69BGridView.GroupSummary.Add(itemGrp);
                    break;
                case "Save_Last_Row":
                    lastRowId = e.IntValue;
                    break;
                case "Show_Report":
                    new LORVAVEX.MINETRA.WinForms.eBook.Forms.xEBR170010() {ReportSource = (System.Data.DataSet)e.Obj, RPTPath = e.StrValue}.ShowDialog();
                    break;
                case "Return_Section_Menu":
                    InvestigationStatusBarSubItem = new DevExpress.XtraBars.BarSubItem();
                    InvestigationStatusBarSubItem = (DevExpress.XtraBars.BarSubItem)e.Obj;
                    break;
            }
        } catch (Exception ex) {
            System.Windows.Forms.MessageBox.Show(ex.Message, "Proceso Terminado", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
        }
    }

    private void RequestSatFilesBarButtonItem_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
    {
        CoreFoundation.Chk_Net.BusinessLayer.CLS_SatelliteBAL satBAL = new LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_SatelliteBAL();
        CoreFoundation.CHK_NET.EntityObjects.CLS_SatelliteInfo satInfo = new LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects.CLS_SatelliteInfo();
        if ((satBAL.GetSatellite("EJECUTAR_OPTIMIZAR_DESCARGA") != null)) {
            CoreFoundation.eBook.EntityObjects.InternalBooks.CLS_ButtonInfo optionInfo;
            CoreFoundation.eBook.BusinessLayer.InternalBooks.CLS_SubSet laSubsetBAL = new LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.InternalBooks.CLS_SubSet();
            CoreFoundation.eBook.EntityObjects.InternalBooks.CLS_SubsetInfo subsetInfo = laSubsetBAL.GetSubSetConfiguration("Monitor de Sistemas");
            if (subsetInfo == null) {
                System.Windows.Forms.MessageBox.Show("Favor de configurar el Grupo de Sistemas, en las Opciones del Art. 69A", "Proceso Terminado", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information);
                return;
            }
            optionInfo = new CoreFoundation.eBook.EntityObjects.InternalBooks.CLS_ButtonInfo();
            {
                optionInfo.MinetraOptionType = CoreFoundation.Estuder.EntityObjects.CLS_OptionTypeInfo.
                        eMinetraElement.WinForms;
                optionInfo.MinetraParameters = "$2";
                optionInfo.Description = "Consulta de Datos del D.O.F.";
                optionInfo.Enabled = true;
                optionInfo.Id = 10000;
                optionInfo.IdConfiguracion = 1;
                optionInfo.OptionTypeId = subsetInfo.Id.ToString();
                optionInfo.Order = 1;
                optionInfo.ProcessType = CoreFoundation.eBook.EntityObjects.InternalBooks.CLS_ButtonInfo.eType.
                        Console;
                optionInfo.ProgramName = "OptimizarDescarga";
                optionInfo.ProgramSectionName = string.Empty;
                optionInfo.Prompt = "Consulta de Datos del D.O.F.";
            }
            if (ArticlesTabControl.SelectedTabPage == Article69ATabPage) {
                if ((generalRowSelector != null && generalRowSelector.SelectedCount == 1)) {
                    System.Collections.Hashtable parameters = new System.Collections.Hashtable();
                    parameters.Add("Estatus", (generalRowSelector.GetSelectedRow(0) as System.Data.DataRowView)["Documento"].ToString());
                    parameters.Add("Articulo", (generalRowSelector.GetSelectedRow(0) as System.Data.DataRowView)["DesArtc"].ToString());
                    new WinForms.eBook.CLS_Process().ExecuteProcess(optionInfo, parameters);
                } else {
                    System.Windows.Forms.MessageBox.Show("Por Favor Selecciona un registro para realizar el acuse", "Proceso Terminado", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information);
                }
            } else {
                if ((individualRowSelector != null && individualRowSelector.SelectedCount == 1)) {
                    System.Collections.Hashtable parameters = new System.Collections.Hashtable();
                    parameters.Add("Estatus", (individualRowSelector.GetSelectedRow(0) as System.Data.DataRowView)["Documento"].ToString());
                    parameters.Add("Articulo", (individualRowSelector.GetSelectedRow(0) as System.Data.DataRowView)["DesArtc"].ToString());
                    new WinForms.eBook.CLS_Process().ExecuteProcess(optionInfo, parameters);
                } else {
                    System.Windows.Forms.MessageBox.Show("Por Favor Selecciona un registro para realizar el acuse", "Proceso Terminado", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information);
                }
            }
        } else {
            System.Windows.Forms.MessageBox.Show("Favor de configurar el Grupo de Sistemas, en las Opciones del Art. 69A", "Proceso Terminado", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information);
            generalRowSelector.ClearSelection();
            individualRowSelector.ClearSelection();
        }
    }

    private void Article69ReportBarButtonItem_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
    {
        try
        {
            if (bEnableEvents) {
                bEnableEvents = false;
                EntityObjects.CLS_Enums_Info.GeneralOrIndividual estilo;
                System.Data.DataTable table = new System.Data.DataTable();
                if (ArticlesTabControl.SelectedTabPage == Article69ATabPage) {
                    estilo = EntityObjects.CLS_Enums_Info.GeneralOrIndividual.General;
                    table = (System.Data.DataTable)Article69AGridControl.DataSource;
                } else {
                    estilo = EntityObjects.CLS_Enums_Info.GeneralOrIndividual.Individual;
                    table = (System.Data.DataTable)Article69BGridControl.DataSource;
                }
                int id = this.GetLastHistoryId(estilo);
                if (id == 0) {
                    System.Windows.Forms.MessageBox.Show("Es necesario realizar la búsqueda antes de reportar el art. 69A");
                    bEnableEvents = true;
                    return;
                }
                if (lastRowId > 0) {
                    id = lastRowId;
                }
                if (System.Windows.Forms.MessageBox.Show("¿Desea realizar la actualización?", "Proceso Minetra", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.Yes) {
                    MailRecipientForm msg = new MailRecipientForm();
                    if (msg.ShowDialog() == System.Windows.Forms.DialogResult.Cancel) {
                        bEnableEvents = true;
                        return;
                    }
                    string user = msg.UserTextEdit.Text;
                    string pwd = msg.PasswordTextEdit.Text;
                    bool auxAuto = verificationProcess.AutoSend;
                    verificationProcess.AutoSend = false;
                    verificationProcess.SendResult(id, GetArticleType(), table, user, pwd);
                    verificationProcess.AutoSend = auxAuto;
                } else {
                    bEnableEvents = true;
                }
            }
        } catch (Exception) {
            throw;
        }
    }
    private int GetLastHistoryId(EntityObjects.CLS_Enums_Info.GeneralOrIndividual isIndividual)
    {
        BusinessLayer.CLS_HistorialVerificacionArticulo69BAL HistBAL = new BusinessLayer.CLS_HistorialVerificacionArticulo69BAL();
        EntityObjects.CLS_HistorialVerificacionArticulo69Info HistInfo = new EntityObjects.CLS_HistorialVerificacionArticulo69Info();
        {
            HistInfo = HistBAL.GetLastHistorial(GetArticleType(), isIndividual);
            if (HistInfo != null) {
                return HistInfo.Id;
            }
        }
        return 0;
    }

    private void AdditionalLoadBarButtonItem_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
    {
        try
        {
            if (ArticlesTabControl.SelectedTabPage == Article69ATabPage) {
                if (generalRowSelector.SelectedCount > 0) {
                    verificationProcess.AcuseVerificacion(generalTable, this.GetArticleType(), generalRowSelector, NextLabel.Text);
                } else {
                    System.Windows.Forms.MessageBox.Show("Seleccione uno o varios artículos para generar los acuses.", "Proceso Terminado", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
                }
            } else if (individualRowSelector.SelectedCount > 0) {
                verificationProcess.AcuseVerificacion(individualTable, this.GetArticleType(), individualRowSelector, NextLabel.Text);
            } else {
                System.Windows.Forms.MessageBox.Show("Seleccione uno o varios artículos para generar los acuses.", "Proceso Terminado", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
            }
        } catch (Exception ex) {
            System.Windows.Forms.MessageBox.Show(ex.Message, "Proceso Terminado", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
        }
    }

    private void InvestigationStatusItem_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
    {
        BusinessLayer.CLS_EstatusInvestigacionBAL Estatus_BAL = new BusinessLayer.CLS_EstatusInvestigacionBAL();
        try
        {
            string txt = string.Empty;
            string EstatusConfirm = string.Empty;
            foreach (System.Data.DataRow row in investigationStatusTable.Rows) {
                if (e.Item.Caption == row["Estatus"].ToString()) {
                    EstatusConfirm = string.Equals(row["Estatus"].ToString(), "Todos") ? string.Empty : row["Estatus"].ToString();
                    break;
                }
            }

            if (this.ArticlesTabControl.SelectedTabPage == this.Article69ATabPage) {
                if (generalRowSelector.SelectedCount > 0) {
                    if (string.IsNullOrWhiteSpace(EstatusConfirm)) {
                        txt = "¿Está seguro de eliminar " + (generalRowSelector.SelectedCount == 1 ? "este registro?" : "estos ") + (generalRowSelector.SelectedCount == 1 ? "registro" : "registros (" + generalRowSelector.SelectedCount + ")");
                    } else {
                        txt = "¿Está seguro de cambiar a estatus: '" + EstatusConfirm + "'? " + (generalRowSelector.SelectedCount == 1 ? "este registro?" : "estos ") + (generalRowSelector.SelectedCount == 1 ? "registro" : "registros (" + generalRowSelector.SelectedCount + ")");
                    }

                    if (System.Windows.Forms.MessageBox.Show(txt, "Proceso Terminado", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.Yes) {
                        verificationProcess.CambiarEstatusInvestigacion(generalRowSelector, EstatusConfirm, this.GetArticleType(), EntityObjects.CLS_Enums_Info.GeneralOrIndividual.General, generalTable);
                    }
                } else {
                    System.Windows.Forms.MessageBox.Show("Seleccione uno o varios artículos para generar los acuses.", "Proceso Terminado", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
                }
            } else if (individualRowSelector.SelectedCount > 0) {
                if (string.IsNullOrWhiteSpace(EstatusConfirm)) {
                    txt = "¿Está seguro de eliminar " + (individualRowSelector.SelectedCount == 1 ? "este registro?" : "estos ") + (individualRowSelector.SelectedCount == 1 ? "registro" : "registros (" + individualRowSelector.SelectedCount + ")");
                } else {
                    txt = "¿Está seguro de cambiar a estatus: '" + EstatusConfirm + "'? " + (individualRowSelector.SelectedCount == 1 ? "este registro?" : "estos ") + (individualRowSelector.SelectedCount == 1 ? "registro" : "registros (" + individualRowSelector.SelectedCount + ")");
                }
                if (System.Windows.Forms.MessageBox.Show(txt, "Proceso Terminado", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.Yes) {
                    verificationProcess.CambiarEstatusInvestigacion(individualRowSelector, EstatusConfirm, this.GetArticleType(), EntityObjects.CLS_Enums_Info.GeneralOrIndividual.Individual, individualTable);
                }
            } else {
                System.Windows.Forms.MessageBox.Show("Seleccione uno o varios artículos para generar los acuses.", "Proceso Terminado", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
            }
        } catch (Exception ex) {
            System.Windows.Forms.MessageBox.Show(ex.Message, "Proceso Terminado", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
        }
    }

    private void QuickLoadBarButtonItem_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
    {
        CoreFoundation.Chk_Net.BusinessLayer.CLS_SatelliteBAL satBAL = new LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_SatelliteBAL();
        CoreFoundation.CHK_NET.EntityObjects.CLS_SatelliteInfo satInfo = new LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects.CLS_SatelliteInfo();
        if ((satBAL.GetSatellite("EJECUTAR_OPTIMIZAR_DESCARGA_COMPLEMENTO") != null)) {
            CoreFoundation.eBook.EntityObjects.InternalBooks.CLS_ButtonInfo optionInfo;
            CoreFoundation.eBook.BusinessLayer.InternalBooks.CLS_SubSet laSubsetBAL = new LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.InternalBooks.CLS_SubSet();
            CoreFoundation.eBook.EntityObjects.InternalBooks.CLS_SubsetInfo subsetInfo = laSubsetBAL.GetSubSetConfiguration("Monitor de Sistemas 2");
            if (subsetInfo == null) {
                System.Windows.Forms.MessageBox.Show("Favor de configurar el Grupo de Sistemas, en las Opciones del Art. 69A", "Proceso Terminado", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information);
                return;
            }
            optionInfo = new CoreFoundation.eBook.EntityObjects.InternalBooks.CLS_ButtonInfo();
            {
                optionInfo.MinetraOptionType = CoreFoundation.Estuder.EntityObjects.CLS_OptionTypeInfo.
                        eMinetraElement.WinForms;
                optionInfo.MinetraParameters = "$2";
                optionInfo.Description = "Consulta de Datos del Complemento del D.O.F.";
                optionInfo.Enabled = true;
                optionInfo.Id = 10000;
                optionInfo.IdConfiguracion = 1;
                optionInfo.OptionTypeId = subsetInfo.Id.ToString();
                optionInfo.Order = 1;
                optionInfo.ProcessType = CoreFoundation.eBook.EntityObjects.InternalBooks.CLS_ButtonInfo.eType.
                        Console;
                optionInfo.ProgramName = "OptimizarDescargaComplemento";
                optionInfo.ProgramSectionName = string.Empty;
                optionInfo.Prompt = "Consulta de Datos del Complemento del D.O.F.";
            }

            if (ArticlesTabControl.SelectedTabPage == Article69ATabPage) {
                if ((generalRowSelector != null && generalRowSelector.SelectedCount == 1)) {
                    System.Collections.Hashtable parameters = new System.Collections.Hashtable();
                    parameters.Add("Estatus", (generalRowSelector.GetSelectedRow(0) as System.Data.DataRowView)["Documento"].ToString());
                    parameters.Add("Articulo", (generalRowSelector.GetSelectedRow(0) as System.Data.DataRowView)["DesArtc"].ToString());
                    new LORVAVEX.MINETRA.WinForms.eBook.CLS_Process().ExecuteProcess(optionInfo, parameters);
                } else {
                    System.Windows.Forms.MessageBox.Show("Por Favor Selecciona un registro para realizar el acuse", "Proceso Terminado", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information);
                }
            } else {
                if ((individualRowSelector != null && individualRowSelector.SelectedCount == 1)) {
                    System.Collections.Hashtable parameters = new System.Collections.Hashtable();
                    parameters.Add("Estatus", (individualRowSelector.GetSelectedRow(0) as System.Data.DataRowView)["Documento"].ToString());
                    parameters.Add("Articulo", (individualRowSelector.GetSelectedRow(0) as System.Data.DataRowView)["DesArtc"].ToString());
                    new LORVAVEX.MINETRA.WinForms.eBook.CLS_Process().ExecuteProcess(optionInfo, parameters);
                } else {
                    System.Windows.Forms.MessageBox.Show("Por Favor Selecciona un registro para realizar el acuse", "Proceso Terminado", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information);
                }
            }
        } else {
            System.Windows.Forms.MessageBox.Show("Favor de configurar el Grupo de Sistemas, en las Opciones del Art. 69A", "Proceso Terminado", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information);
            generalRowSelector.ClearSelection();
            individualRowSelector.ClearSelection();
        }
    }
    private void ChangeStatusBarButtonItem_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
    {
        string txt = string.Empty;
        string Url = string.Empty;
        EntityObjects.CLS_Enums_Info.OriginType Tipo = EntityObjects.CLS_Enums_Info.OriginType.Empresa;
        try
        {
            if (this.ArticlesTabControl.SelectedTabPage == this.Article69ATabPage) {
                if ((generalRowSelector != null && generalRowSelector.SelectedCount == 0)) {
                    System.Windows.Forms.MessageBox.Show("Seleccione uno o varios artículos para generar el estado verificando", "Proceso Terminado", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                }
                if ((generalRowSelector != null && generalRowSelector.SelectedCount == 1)) {
                    txt = (generalRowSelector.GetSelectedRow(0) as System.Data.DataRowView)["Documento"].ToString();
                    Url = (generalRowSelector.GetSelectedRow(0) as System.Data.DataRowView)["DesArtc"].ToString();
                    if ((!string.IsNullOrEmpty(Url))) {
                        if (Url == "ARTICULO 69-B") {
                            Tipo = EntityObjects.CLS_Enums_Info.OriginType.SAT;
                        }
                        if (Url == "ARTICULO 69-BIS") {
                            Tipo = EntityObjects.CLS_Enums_Info.OriginType.Nomina;
                        }
                    } else {
                        System.Windows.Forms.MessageBox.Show("Por Favor Selecciona un registro para realizar el acuse", "Proceso Terminado", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                        return;
                    }

                } else {
                    System.Windows.Forms.MessageBox.Show("Por Favor Seleccinar Solo 1 registro para finalizar el estado verificado", "Proceso Terminado", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                    return;
                }

            } else {
                if ((individualRowSelector != null && individualRowSelector.SelectedCount == 0)) {
                    System.Windows.Forms.MessageBox.Show("Seleccione uno o varios artículos para generar el estado verificando", "Proceso Terminado", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                }
                if ((individualRowSelector != null && individualRowSelector.SelectedCount == 1)) {
                    txt = (individualRowSelector.GetSelectedRow(0) as System.Data.DataRowView)["Documento"].ToString();
                    Url = (individualRowSelector.GetSelectedRow(0) as System.Data.DataRowView)["DesArtc"].ToString();
                    if ((!string.IsNullOrEmpty(Url))) {
                        if (Url == "ARTICULO 69-B") {
                            Tipo = EntityObjects.CLS_Enums_Info.OriginType.SAT;
                        }
                        if (Url == "ARTICULO 69-BIS") {
                            Tipo = EntityObjects.CLS_Enums_Info.OriginType.Nomina;
                        }
                    } else {
                        System.Windows.Forms.MessageBox.Show("Por Favor Selecciona un registro para realizar el acuse", "Proceso Terminado", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                        return;
                    }

                } else {
                    System.Windows.Forms.MessageBox.Show("Por Favor Seleccinar una folio para finalizar el estado verificado", "Proceso Terminado", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                    return;
                }
            }
            var digitalizer = new DigitalizerRibbonForm();
            digitalizer.SetRfc(txt);
            digitalizer.SetOrigin(Tipo);
            digitalizer.SetArticleType(this.GetArticleType());
            digitalizer.ShowDialog();
        } catch (Exception ex) {
            System.Windows.Forms.MessageBox.Show("Hubo un error al finalizar: " + ex.Message);
        }
    }
}
