/*
 * Shows a ribbon form that downloads black-list data through a background business object and
 * displays the result in a grid. On load it checks the general configuration for CSV and XML
 * download folders and opens a setup wizard if the configuration is null or either folder is
 * empty. It then creates the loading splash and a CLS_DownloadBL whose callback routes every
 * progress and result message into OnMessageReceive. The Download button configures that object
 * and starts it. The returned table is bound to the grid, which can then be exported to Excel.
 * MainForm_Load must run before the ribbon handlers or callbacks are used, because it creates both
 * objFormBL and objLoadingSplash.
 */
using System;
using System.Windows.Forms;
using DevExpress.XtraGrid.Views.Grid.ViewInfo;

// Classes to work with and instances
using LORVAVEX.PROCNASA.BackgroundTask;
using LORVAVEX.PROCNASA.Controls;
using LORVAVEX.MINETRA.WinForms;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.Process;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.Process;
using LORVAVEX.MINETRA.WinForms.Common.Classes;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.GeneralConfig;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.GeneralConfig;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.Download;

public sealed class MainForm : eBookGeneralRibbonForm
{
    #region Atributos de la Clase

    /// <summary>
    /// Stays null until MainForm_Load builds it. If loading fails before that point, the form
    /// closes, so the download handler never sees it null.
    /// </summary>
    CLS_DownloadBL objFormBL;

    /// <summary>
    /// Created in MainForm_Load with this form as its owner. It is shown on onBeforeStart and
    /// hidden only on onCloseClick.
    /// </summary>
    CTRL_LoadingSplash objLoadingSplash;

    #endregion

    #region Funciones y Procedimientos

    public MainForm()
    {
        InitializeComponent();
    }

    /// <summary>
    /// Builds the fixed descriptor handed to CLS_DownloadBL: manual run (ISAUTO false), with a
    /// form, and no SERVER0. These flags match the ones DownloadBarStaticItem_ItemClick sets again
    /// before each start.
    /// </summary>
    CLS_LorvavexProcess_Info Lorvavex_Process_Information()
    {
        return new CLS_LorvavexProcess_Info
        {
            Id = 1,
            PROCESSID = "CS0023",
            MODULE = "SATELITES",
            NAME = "BLACK_LISTS",
            DESCRIPTION = "BLACK_LISTS",
            ISAUTO = false,
            SERVER0 = false,
            FORM = true,
            SERVER0IP = LORVAVEX.PROCNASA.GLOBAL.CONFIG.SERVER0IP,
            SERVER0PORT = 3578
        };
    }

    void MainForm_Load(object sender, EventArgs e)
    {
        try
        {
            // Nombre del Formulario para Utilitario de Conexion y para Process Information
            FormNameBarStaticItem.Caption = this.Name;

            // Configuracion de Origenes Aduana y Tipo de Importacion
            CLS_ConfiguracionLNInfo objConfig = new CLS_ConfiguracionLNInfo();
            // Replaces the blank instance created on the previous line. A null result is what
            // sends the code into the wizard branch below.
            objConfig = new CLS_ConfiguracionLNBAL().GetGeneralConfigInfo();

            ConfigurationWizardForm objConfigCsvXml = new ConfigurationWizardForm();
            // The wizard is modal, and the configuration is not re-read after it closes. Loading
            // therefore continues the same way whatever the user entered or cancelled.
            if (objConfig == null) objConfigCsvXml.ShowDialog();
            else if (string.IsNullOrEmpty(objConfig.DirDescargaCSV) || string.IsNullOrEmpty(objConfig.DirDescargaXML)) 
                objConfigCsvXml.ShowDialog();

            // Process Information
            objLoadingSplash = new CTRL_LoadingSplash(this);
            CLS_LorvavexProcess_Info Process_Info = Lorvavex_Process_Information();

            // Creacion del objeto objBackgroundDispatcher y los metodos que la reciben
            objFormBL = new CLS_DownloadBL(Process_Info, string.Empty);
            // The callback is subscribed before StartForm, so any message raised while the initial
            // form starts already reaches OnMessageReceive.
            objFormBL.OnCallback += new CLS_DownloadBL.Callback(OnMessageReceive);

            // Accesos directos a FORMS y Piezas Logicas
            CLS_DowloadBAL objDescargaBAL = new CLS_DowloadBAL();

            // Mostrar Formulario Inicial
            objFormBL.StartForm();
        }
        catch (Exception ex)
        {
            // Any failure during loading, such as reading the configuration or creating the
            // business object, is reported and closes the form instead of leaving it half set up.
            MessageBox.Show("Validación: " + ex.Message, "BLACK_LISTS", MessageBoxButtons.OK, MessageBoxIcon.Error);
            this.Close();
        }
    }

    void DownloadBarStaticItem_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
    {
        try
        {
            // The mode flags are reapplied on every click before Start, so each run is manual,
            // form-based and without SERVER0.
            objFormBL.SetIsAuto(false);
            objFormBL.SetWithForm(true);
            objFormBL.SetWithServer0(false);

            objFormBL.Start();
        }
        catch (Exception ex)
        {
            MessageBox.Show("Validación: " + ex.Message, "BLACK_LISTS", MessageBoxButtons.OK, MessageBoxIcon.Error);
            return;
        }
    }

    void ResultadoBarStaticItem_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
    {
    }

    void BitacoraBarStaticItem_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
    {
    }

    void nbView_RowStyle(object sender, DevExpress.XtraGrid.Views.Grid.RowStyleEventArgs e)
    {
        if (e.RowHandle >= 0)
        {
            // Rows whose VERIFY value converts to false are painted Salmon to SeaShell; a null or
            // DBNull VERIFY counts as false, so rows with no value are highlighted too. VERIFY
            // is hidden in the grid but must still exist in the data source.
            object verifyValue = nbView.GetRowCellValue(e.RowHandle, nbView.Columns["VERIFY"]);
            if (verifyValue is DBNull || !Convert.ToBoolean(verifyValue))
            {
                e.Appearance.BackColor = System.Drawing.Color.Salmon;
                e.Appearance.BackColor2 = System.Drawing.Color.SeaShell;
            }
        }
    }

    void ExportarExcelBarStaticItem_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
    {
        // RowCount reflects the rows currently in the view, so an empty or unbound grid gets the
        // information message instead of an export.
        if (nbView.RowCount > 0)
        {
            CLS_Excel.ExportAndOpenExcelFile(nGridControl);
            return;
        }

        MessageBox.Show("No existen datos a procesar.", "Exportar Excel", MessageBoxButtons.OK, MessageBoxIcon.Information);
    }

    void OnMessageReceive(object sender, CLS_BackgroundResponseInfo e)
    {
        try
        {
            // Step names must match exactly, including case. Any unrecognised step falls to
            // default and is ignored.
            switch (e.StepCustom)
            {
                case "onBeforeStart":
                    // bEnableEvents stays false from the moment the splash appears until
                    // onCloseClick sets it back to true.
                    bEnableEvents = false;
                    objLoadingSplash.Show(e.MssgGral, e.MssgDet);
                    break;
                case "onProgressChanged":
                    objLoadingSplash.SetDescription(e.StrValue);
                    // A negative IntValue updates only the description and leaves the progress bar
                    // where it was.
                    if (e.IntValue >= 0) objLoadingSplash.SetProgressValue(e.IntValue);
                    break;
                case "onRunWorkerCompleted":
                    MessageBox.Show(e.MssgGral, "BLACK_LISTS", MessageBoxButtons.OK, MessageBoxIcon.Information);
                    break;
                case "onCloseClick":
                    bEnableEvents = true;
                    objLoadingSplash.Hide();
                    break;
                case "onError":
                    MessageBox.Show(e.MssgGral, "BLACK_LISTS", MessageBoxButtons.OK, MessageBoxIcon.Error);
                    break;
                case "onProgressChangedValue":
                    // The bar is forced to 100 and repainted, then the calling thread waits one
                    // second. This lets the full bar stay visible before the blocking message box
                    // appears.
                    objLoadingSplash.SetProgressValue(100);
                    objLoadingSplash.Refresh();
                    System.Threading.Thread.Sleep(1000);
                    MessageBox.Show("Proceso finalizado.", "BLACK_LISTS", MessageBoxButtons.OK, MessageBoxIcon.Information);
                    break;
                case "onCancel":
                    MessageBox.Show("Se cancelo el Proceso WS, intente nuevamente...", "BLACK_LISTS", MessageBoxButtons.OK, MessageBoxIcon.Information);
                    break;
                case "onRemoteCallComplete":
                    // The table replaces the previous data source entirely. Columns bind by field
                    // name (COLUMN1 to COLUMN3 and VERIFY), so a table without those names shows
                    // those columns empty.
                    nGridControl.DataSource = e.TableValue;
                    nGridControl.RefreshDataSource();
                    break;
                case "onDisconecting":
                    // When BoolValue is true the status label turns dark red; otherwise it is
                    // black. In both cases its text becomes MssgGral.
                    if (e.BoolValue)
                        DescargaLorvavexLabel.ForeColor = System.Drawing.Color.DarkRed;
                    else
                        DescargaLorvavexLabel.ForeColor = System.Drawing.Color.Black;

                    DescargaLorvavexLabel.Text = e.MssgGral;
                    break;
                default:
                    break;
            }
        }
        catch (Exception ex)
        {
            // An exception thrown while handling a step is shown here and is not rethrown, so it
            // does not propagate back to the object that raised the callback.
            MessageBox.Show(ex.Message, "BLACK_LISTS", MessageBoxButtons.OK, MessageBoxIcon.Error);
            return;
        }
    }

    #endregion

    #region Diseño del Formulario

    System.ComponentModel.IContainer components = null;
    DevExpress.XtraBars.BarButtonItem DownloadBarStaticItem;
    DevExpress.XtraBars.Ribbon.RibbonPage MainRibbonPage;
    DevExpress.XtraBars.Ribbon.RibbonPageGroup MainRibbonPageGroup;
    DevExpress.XtraBars.BarSubItem barSubItem1;
    DevExpress.XtraBars.BarSubItem ExportarBarSubItem;
    DevExpress.XtraBars.BarButtonItem ResultadoBarStaticItem;
    DevExpress.XtraBars.BarButtonItem BitacoraBarStaticItem;
    DevExpress.XtraEditors.Repository.RepositoryItemComboBox repositoryItemComboBox1;
    DevExpress.XtraLayout.LayoutControl layoutControl1;
    DevExpress.XtraLayout.LayoutControlGroup layoutControlGroup1;
    DevExpress.XtraGrid.GridControl nGridControl;
    DevExpress.XtraGrid.Views.Grid.GridView nbView;
    DevExpress.XtraGrid.Columns.GridColumn gridColumn1;
    DevExpress.XtraGrid.Columns.GridColumn gridColumn2;
    DevExpress.XtraGrid.Columns.GridColumn gridColumn3;
    DevExpress.XtraLayout.LayoutControlItem GridLayoutControlItem;
    DevExpress.XtraGrid.Columns.GridColumn VerifyGridColumn;
    DevExpress.XtraBars.BarButtonItem ExportarExcelBarStaticItem;
    DevExpress.XtraEditors.LabelControl DescargaLorvavexLabel;
    DevExpress.XtraLayout.LayoutControlItem LabelLayoutControlItem;

    protected override void Dispose(bool disposing)
    {
        if (disposing && components != null)
        {
            components.Dispose();
        }
        base.Dispose(disposing);
    }

    /// <summary>
    /// Builds the ribbon, the layout and the grid. ExportarBarSubItem has Visibility Never, so its
    /// Resultado and Bitácora links, whose handlers are empty, cannot be reached from the ribbon.
    /// VerifyGridColumn is never made visible, yet it keeps the VERIFY field that the row
    /// highlighting reads.
    /// </summary>
    void InitializeComponent()
    {
        System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(MainForm));
        MainRibbonPage = new DevExpress.XtraBars.Ribbon.RibbonPage();
        MainRibbonPageGroup = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
        DownloadBarStaticItem = new DevExpress.XtraBars.BarButtonItem();
        ExportarBarSubItem = new DevExpress.XtraBars.BarSubItem();
        ResultadoBarStaticItem = new DevExpress.XtraBars.BarButtonItem();
        BitacoraBarStaticItem = new DevExpress.XtraBars.BarButtonItem();
        ExportarExcelBarStaticItem = new DevExpress.XtraBars.BarButtonItem();
        layoutControl1 = new DevExpress.XtraLayout.LayoutControl();
        DescargaLorvavexLabel = new DevExpress.XtraEditors.LabelControl();
        nGridControl = new DevExpress.XtraGrid.GridControl();
        nbView = new DevExpress.XtraGrid.Views.Grid.GridView();
        gridColumn1 = new DevExpress.XtraGrid.Columns.GridColumn();
        gridColumn2 = new DevExpress.XtraGrid.Columns.GridColumn();
        gridColumn3 = new DevExpress.XtraGrid.Columns.GridColumn();
        VerifyGridColumn = new DevExpress.XtraGrid.Columns.GridColumn();
        layoutControlGroup1 = new DevExpress.XtraLayout.LayoutControlGroup();
        GridLayoutControlItem = new DevExpress.XtraLayout.LayoutControlItem();
        LabelLayoutControlItem = new DevExpress.XtraLayout.LayoutControlItem();
        barSubItem1 = new DevExpress.XtraBars.BarSubItem();
        repositoryItemComboBox1 = new DevExpress.XtraEditors.Repository.RepositoryItemComboBox();
        ((System.ComponentModel.ISupportInitialize)RibbonControl).BeginInit();
        ((System.ComponentModel.ISupportInitialize)ClientPanel).BeginInit();
        ClientPanel.SuspendLayout();
        ((System.ComponentModel.ISupportInitialize)GeneralSmallImageCollection).BeginInit();
        ((System.ComponentModel.ISupportInitialize)RepositoryItemProgressBar1).BeginInit();
        ((System.ComponentModel.ISupportInitialize)layoutControl1).BeginInit();
        layoutControl1.SuspendLayout();
        ((System.ComponentModel.ISupportInitialize)nGridControl).BeginInit();
        ((System.ComponentModel.ISupportInitialize)nbView).BeginInit();
        ((System.ComponentModel.ISupportInitialize)layoutControlGroup1).BeginInit();
        ((System.ComponentModel.ISupportInitialize)GridLayoutControlItem).BeginInit();
        ((System.ComponentModel.ISupportInitialize)LabelLayoutControlItem).BeginInit();
        ((System.ComponentModel.ISupportInitialize)repositoryItemComboBox1).BeginInit();
        this.SuspendLayout();
        // 
        // RibbonControl
        // 
        RibbonControl.ExpandCollapseItem.Id = 0;
        RibbonControl.Items.AddRange(new DevExpress.XtraBars.BarItem[] {
            DownloadBarStaticItem,
            barSubItem1,
            ExportarBarSubItem,
            ResultadoBarStaticItem,
            BitacoraBarStaticItem,
            ExportarExcelBarStaticItem});
        RibbonControl.MaxItemId = 17;
        RibbonControl.Pages.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPage[] { MainRibbonPage });
        RibbonControl.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] { repositoryItemComboBox1 });
        RibbonControl.Size = new System.Drawing.Size(790, 130);
        RibbonControl.Toolbar.ShowCustomizeItem = false;
        // 
        // ClientPanel
        // 
        ClientPanel.AutoSize = true;
        ClientPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
        ClientPanel.Controls.Add(layoutControl1);
        ClientPanel.Location = new System.Drawing.Point(0, 130);
        ClientPanel.Size = new System.Drawing.Size(790, 438);
        // 
        // GeneralSmallImageCollection
        // 
        GeneralSmallImageCollection.ImageStream = (DevExpress.Utils.ImageCollectionStreamer)resources.GetObject("GeneralSmallImageCollection.ImageStream");
        GeneralSmallImageCollection.Images.SetKeyName(0, "Image0");
        GeneralSmallImageCollection.Images.SetKeyName(1, "Image1");
        GeneralSmallImageCollection.Images.SetKeyName(2, "Image2");
        GeneralSmallImageCollection.Images.SetKeyName(3, "Image3");
        GeneralSmallImageCollection.Images.SetKeyName(4, "Image4");
        // 
        // MainRibbonPage
        // 
        MainRibbonPage.Groups.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPageGroup[] { MainRibbonPageGroup });
        MainRibbonPage.Name = "MainRibbonPage";
        MainRibbonPage.Text = "Inicio";
        // 
        // MainRibbonPageGroup
        // 
        MainRibbonPageGroup.ItemLinks.Add(DownloadBarStaticItem);
        MainRibbonPageGroup.ItemLinks.Add(ExportarBarSubItem);
        MainRibbonPageGroup.ItemLinks.Add(ExportarExcelBarStaticItem);
        MainRibbonPageGroup.Name = "MainRibbonPageGroup";
        MainRibbonPageGroup.Text = "Procesos";
        // 
        // DownloadBarStaticItem
        // 
        DownloadBarStaticItem.Caption = "Descargar";
        DownloadBarStaticItem.Id = 9;
        DownloadBarStaticItem.ImageOptions.Image = (System.Drawing.Image)resources.GetObject("DownloadBarStaticItem.ImageOptions.Image");
        DownloadBarStaticItem.ImageOptions.LargeImage = (System.Drawing.Image)resources.GetObject("DownloadBarStaticItem.ImageOptions.LargeImage");
        DownloadBarStaticItem.Name = "DownloadBarStaticItem";
        DownloadBarStaticItem.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
        DownloadBarStaticItem.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(DownloadBarStaticItem_ItemClick);
        // 
        // ExportarBarSubItem
        // 
        ExportarBarSubItem.Caption = "Exportar Excel";
        ExportarBarSubItem.Id = 13;
        ExportarBarSubItem.ImageOptions.Image = ImageResources.GetBitmapPrimary();
        ExportarBarSubItem.LinksPersistInfo.AddRange(new DevExpress.XtraBars.LinkPersistInfo[] {
            new DevExpress.XtraBars.LinkPersistInfo(ResultadoBarStaticItem),
            new DevExpress.XtraBars.LinkPersistInfo(BitacoraBarStaticItem)});
        ExportarBarSubItem.Name = "ExportarBarSubItem";
        ExportarBarSubItem.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
        ExportarBarSubItem.Visibility = DevExpress.XtraBars.BarItemVisibility.Never;
        // 
        // ResultadoBarStaticItem
        // 
        ResultadoBarStaticItem.Caption = "Resultado";
        ResultadoBarStaticItem.Id = 14;
        ResultadoBarStaticItem.Name = "ResultadoBarStaticItem";
        ResultadoBarStaticItem.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(ResultadoBarStaticItem_ItemClick);
        // 
        // BitacoraBarStaticItem
        // 
        BitacoraBarStaticItem.Caption = "Bitácora";
        BitacoraBarStaticItem.Id = 15;
        BitacoraBarStaticItem.Name = "BitacoraBarStaticItem";
        BitacoraBarStaticItem.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(BitacoraBarStaticItem_ItemClick);
        // 
        // ExportarExcelBarStaticItem
        // 
        ExportarExcelBarStaticItem.Caption = "Exportar Excel";
        ExportarExcelBarStaticItem.Id = 16;
        ExportarExcelBarStaticItem.ImageOptions.Image = ImageResources.GetBitmapPrimary();
        ExportarExcelBarStaticItem.Name = "ExportarExcelBarStaticItem";
        ExportarExcelBarStaticItem.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
        ExportarExcelBarStaticItem.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(ExportarExcelBarStaticItem_ItemClick);
        // 
        // layoutControl1
        // 
        layoutControl1.Controls.Add(DescargaLorvavexLabel);
        layoutControl1.Controls.Add(nGridControl);
        layoutControl1.Dock = System.Windows.Forms.DockStyle.Fill;
        layoutControl1.Location = new System.Drawing.Point(0, 0);
        layoutControl1.Name = "layoutControl1";
        layoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = new System.Drawing.Rectangle(576, 289, 650, 400);
        layoutControl1.OptionsView.UseDefaultDragAndDropRendering = false;
        layoutControl1.Root = layoutControlGroup1;
        layoutControl1.Size = new System.Drawing.Size(790, 438);
        layoutControl1.TabIndex = 1;
        layoutControl1.Text = "layoutControl1";
        // 
        // DescargaLorvavexLabel
        // 
        DescargaLorvavexLabel.Appearance.Font = new System.Drawing.Font("Tahoma", 10F);
        DescargaLorvavexLabel.Appearance.Options.UseFont = true;
        DescargaLorvavexLabel.Location = new System.Drawing.Point(12, 12);
        DescargaLorvavexLabel.Name = "DescargaLorvavexLabel";
        DescargaLorvavexLabel.Size = new System.Drawing.Size(148, 16);
        DescargaLorvavexLabel.StyleController = layoutControl1;
        DescargaLorvavexLabel.TabIndex = 25;
        DescargaLorvavexLabel.Text = "Descarga";
        // 
        // nGridControl
        // 
        nGridControl.Location = new System.Drawing.Point(12, 32);
        nGridControl.MainView = nbView;
        nGridControl.MenuManager = RibbonControl;
        nGridControl.Name = "nGridControl";
        nGridControl.Size = new System.Drawing.Size(766, 394);
        nGridControl.TabIndex = 24;
        nGridControl.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] { nbView });
        // 
        // nbView
        // 
        nbView.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            gridColumn1,
            gridColumn2,
            gridColumn3,
            VerifyGridColumn});
        nbView.GridControl = nGridControl;
        nbView.Name = "nbView";
        nbView.OptionsView.ShowGroupPanel = false;
        nbView.OptionsView.ShowViewCaption = true;
        nbView.ViewCaption = "Listas Negras";
        nbView.RowStyle += new DevExpress.XtraGrid.Views.Grid.RowStyleEventHandler(nbView_RowStyle);
        // 
        // gridColumn1
        // 
        gridColumn1.FieldName = "COLUMN1";
        gridColumn1.Name = "gridColumn1";
        gridColumn1.Visible = true;
        gridColumn1.VisibleIndex = 0;
        // 
        // gridColumn2
        // 
        gridColumn2.Caption = "COLUMN2";
        gridColumn2.FieldName = "COLUMN2";
        gridColumn2.Name = "gridColumn2";
        gridColumn2.Visible = true;
        gridColumn2.VisibleIndex = 1;
        // 
        // gridColumn3
        // 
        gridColumn3.Caption = "COLUMN3";
        gridColumn3.FieldName = "COLUMN3";
        gridColumn3.Name = "gridColumn3";
        gridColumn3.Visible = true;
        gridColumn3.VisibleIndex = 2;
        // 
        // VerifyGridColumn
        // 
        VerifyGridColumn.Caption = "VERIFY";
        VerifyGridColumn.FieldName = "VERIFY";
        VerifyGridColumn.Name = "VerifyGridColumn";
        // 
        // layoutControlGroup1
        // 
        layoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.True;
        layoutControlGroup1.GroupBordersVisible = false;
        layoutControlGroup1.Items.AddRange(new DevExpress.XtraLayout.BaseLayoutItem[] {
            GridLayoutControlItem,
            LabelLayoutControlItem});
        layoutControlGroup1.Name = "Root";
        layoutControlGroup1.Size = new System.Drawing.Size(790, 438);
        layoutControlGroup1.TextVisible = false;
        // 
        // GridLayoutControlItem
        // 
        GridLayoutControlItem.Control = nGridControl;
        GridLayoutControlItem.Location = new System.Drawing.Point(0, 20);
        GridLayoutControlItem.Name = "GridLayoutControlItem";
        GridLayoutControlItem.Size = new System.Drawing.Size(770, 398);
        GridLayoutControlItem.TextSize = new System.Drawing.Size(0, 0);
        GridLayoutControlItem.TextVisible = false;
        // 
        // LabelLayoutControlItem
        // 
        LabelLayoutControlItem.Control = DescargaLorvavexLabel;
        LabelLayoutControlItem.Location = new System.Drawing.Point(0, 0);
        LabelLayoutControlItem.Name = "LabelLayoutControlItem";
        LabelLayoutControlItem.Size = new System.Drawing.Size(770, 20);
        LabelLayoutControlItem.TextSize = new System.Drawing.Size(0, 0);
        LabelLayoutControlItem.TextVisible = false;
        // 
        // barSubItem1
        // 
        barSubItem1.Caption = "barSubItem1";
        barSubItem1.Id = 11;
        barSubItem1.Name = "barSubItem1";
        // 
        // repositoryItemComboBox1
        // 
        repositoryItemComboBox1.AutoHeight = false;
        repositoryItemComboBox1.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
        repositoryItemComboBox1.Name = "repositoryItemComboBox1";
        // 
        // MainForm
        // 
        this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
        this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
        this.ClientSize = new System.Drawing.Size(790, 599);
        this.Name = "MainForm";
        this.Text = "Listas Negras";
        this.Load += new System.EventHandler(MainForm_Load);
        ((System.ComponentModel.ISupportInitialize)RibbonControl).EndInit();
        ((System.ComponentModel.ISupportInitialize)ClientPanel).EndInit();
        ClientPanel.ResumeLayout(false);
        ((System.ComponentModel.ISupportInitialize)GeneralSmallImageCollection).EndInit();
        ((System.ComponentModel.ISupportInitialize)RepositoryItemProgressBar1).EndInit();
        ((System.ComponentModel.ISupportInitialize)layoutControl1).EndInit();
        layoutControl1.ResumeLayout(false);
        ((System.ComponentModel.ISupportInitialize)nGridControl).EndInit();
        ((System.ComponentModel.ISupportInitialize)nbView).EndInit();
        ((System.ComponentModel.ISupportInitialize)layoutControlGroup1).EndInit();
        ((System.ComponentModel.ISupportInitialize)GridLayoutControlItem).EndInit();
        ((System.ComponentModel.ISupportInitialize)LabelLayoutControlItem).EndInit();
        ((System.ComponentModel.ISupportInitialize)repositoryItemComboBox1).EndInit();
        this.ResumeLayout(false);
        this.PerformLayout();
    }

    #endregion
}
