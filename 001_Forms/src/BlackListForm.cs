/*
 * Runs a ribbon form for black-list downloads. On load it checks that general configuration has
 * both download directories, and opens a configuration wizard if not. It then builds a
 * CLS_DownloadBL from a fixed process description, subscribes to its OnCallback event and calls
 * StartForm. The Procesar button sets that same instance to manual, form-attached, no-server mode
 * and calls Start. Everything the business layer reports comes back through BLogic_OnCallback,
 * which dispatches on StepCustom to drive a loading splash, show messages, bind two grids and fill
 * the summary labels.
 */
using System;
using System.Windows.Forms;
using LORVAVEX.PROCNASA.Controls;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.Common;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.Download;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.Download;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.GeneralConfig;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.GeneralConfig;
using DevExpress.XtraGrid.Views.Grid;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.Process;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.Process;
using LORVAVEX.MINETRA.WinForms.Common;
using LORVAVEX.MINETRA.WinForms.Common.Classes;
using LORVAVEX.PROCNASA.BackgroundTask;
using System.Threading;

public sealed class BlackListForm : LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm
{
    /// <summary>
    /// Created in the Load handler and reused by every Procesar click; if Load throws first it
    /// stays null and the form is closed.
    /// </summary>
    CLS_DownloadBL bLogic = null;


    /// <summary>
    /// Loading splash tied to this form; only the callback handler shows, advances or hides it, so
    /// Load creates it before the business layer can raise events.
    /// </summary>
    CTRL_LoadingSplash ctrlDownloadProgress;

    private System.ComponentModel.IContainer components = null;
    private DevExpress.XtraBars.BarButtonItem processBarItem1;
    private DevExpress.XtraBars.Ribbon.RibbonPage ribbonPage1;
    private DevExpress.XtraBars.Ribbon.RibbonPageGroup ribbonPageGroup1;
    private DevExpress.XtraGrid.GridControl gcLogFiles;
    private DevExpress.XtraGrid.Views.Grid.GridView gvLogFiles;
    private DevExpress.XtraGrid.Columns.GridColumn colLista;
    private DevExpress.XtraGrid.Columns.GridColumn colFecha;
    private DevExpress.XtraGrid.Columns.GridColumn colRegistros;
    private DevExpress.XtraGrid.Columns.GridColumn colFin;
    private DevExpress.XtraGrid.Columns.GridColumn colAltas;
    private DevExpress.XtraGrid.Columns.GridColumn colInicio;
    private DevExpress.XtraGrid.Columns.GridColumn colEstatus;
    private DevExpress.XtraGrid.Columns.GridColumn colBajas;
    private DevExpress.XtraGrid.GridControl gcFuturos;
    private DevExpress.XtraGrid.Views.Grid.GridView gvFuturos;
    private DevExpress.XtraEditors.TextEdit btnCantDown;
    private DevExpress.XtraGrid.Columns.GridColumn colFuturosLista;
    private DevExpress.XtraGrid.Columns.GridColumn colFuturosFecha;
    private DevExpress.XtraGrid.Columns.GridColumn colFuturosArchivo;
    private DevExpress.XtraGrid.Columns.GridColumn colFuturosPeriodicidad;
    private DevExpress.XtraGrid.Columns.GridColumn colFuturosRegistros;
    private DevExpress.XtraGrid.Columns.GridColumn colFuturosProgramada;
    private DevExpress.XtraGrid.Columns.GridColumn colFuturosServidor;
    private DevExpress.XtraEditors.TextEdit btnPoling;
    private DevExpress.XtraGrid.Columns.GridColumn colFuturosTamano;
    private DevExpress.XtraEditors.LabelControl lModuleLocalServer;
    private DevExpress.XtraEditors.LabelControl lCaptionReport;
    private DevExpress.XtraEditors.LabelControl lHost;
    private DevExpress.XtraEditors.LabelControl lCaptionMonth;
    private DevExpress.XtraEditors.LabelControl lCaptionInfo;
    private DevExpress.XtraEditors.LabelControl lLastDownload;
    private DevExpress.XtraEditors.LabelControl lCaptionLastDownload;
    private DevExpress.XtraBars.BarSubItem barSubItem1;
    private DevExpress.XtraBars.BarSubItem bExport;
    private DevExpress.XtraBars.BarButtonItem bExportToExcel;
    private DevExpress.XtraBars.BarButtonItem bHideLogs;
    private DevExpress.XtraEditors.Repository.RepositoryItemComboBox repositoryItemComboBox1;
    private DevExpress.XtraEditors.LabelControl lCaptionWeek;
    private DevExpress.XtraEditors.LabelControl lModuleVersionScheduler;
    private DevExpress.XtraLayout.LayoutControl layoutControl1;
    private DevExpress.XtraLayout.LayoutControlGroup layoutControlGroup1;
    private DevExpress.XtraLayout.LayoutControlItem lciCaptionLastDownload;
    private DevExpress.XtraLayout.LayoutControlItem lciLastDownload;
    private DevExpress.XtraLayout.LayoutControlItem lciCaptionReport;
    private DevExpress.XtraLayout.LayoutControlItem lciModuleLocalServer;
    private DevExpress.XtraLayout.LayoutControlItem lciCaptionInfo;
    private DevExpress.XtraLayout.LayoutControlItem lciCaptionMonth;
    private DevExpress.XtraLayout.LayoutControlItem lciHost;
    private DevExpress.XtraLayout.LayoutControlItem lciCaptionWeek;
    private DevExpress.XtraLayout.LayoutControlItem lciModuleVersionScheduler;
    private DevExpress.XtraLayout.LayoutControlItem lciLogFiles;
    private DevExpress.XtraLayout.LayoutControlItem lciCantDown;
    private DevExpress.XtraLayout.LayoutControlItem lciFuturos;
    private DevExpress.XtraLayout.LayoutControlItem lciPoling;
    private DevExpress.XtraEditors.LabelControl lInfo;
    private DevExpress.XtraLayout.LayoutControlItem lciInfo;
    private DevExpress.XtraLayout.EmptySpaceItem emptySpaceItem1;
    private DevExpress.XtraLayout.EmptySpaceItem emptySpaceItem2;

    public BlackListForm()
    {
        InitializeComponent();

    }

    /// <summary>
    /// Builds the fixed process descriptor handed to the business layer: manual (ISAUTO false),
    /// with a form (FORM true) and without the server (SERVER0 false), the same flags the Procesar
    /// handler sets again before each run. Only SERVER0IP is read from global configuration; every
    /// other value is a constant.
    /// </summary>
    private CLS_LorvavexProcess_Info FillProcessInfo()
    {
        return new CLS_LorvavexProcess_Info()
        {
            Id = 1,
            PROCESSID = "21288.SHT.LORVAVEX.NACT.MainProcess",
            MODULE = "LORVAVEX.MINETRA.SHT.Download", // the name of the schedule
            NAME = "Download SHT", // the name of the process
            DESCRIPTION = "Proceso que realiza la descarga un archivo vía ftp al servidor local",
            ISAUTO = false,
            SERVER0 = false,
            FORM = true,
            SERVER0IP = LORVAVEX.PROCNASA.GLOBAL.CONFIG.SERVER0IP,
            SERVER0PORT = 3578


        };
    }
    private void BlackListForm_Load(object sender, EventArgs e)
    {
        try
        {
            FormNameBarStaticItem.Caption = this.Name;
            
            
            // This first instance is replaced on the next line; only the result of
            // GetGeneralConfigInfo is used.
            CLS_ConfiguracionLNInfo info = new CLS_ConfiguracionLNInfo();
            info = new CLS_ConfiguracionLNBAL().GetGeneralConfigInfo();
            ConfigurationWizardForm frmConfig = new ConfigurationWizardForm();
            // The wizard opens modally when no configuration exists or when either directory is
            // null or empty. For example, a set DirDescargaCSV with an empty DirDescargaXML still
            // opens it. Loading continues after the wizard closes, without re-reading the
            // configuration.
            if (info == null)
            {
                frmConfig.ShowDialog();
            }
            else
            {
                if (
                (String.IsNullOrEmpty(info.DirDescargaCSV) || String.IsNullOrEmpty(info.DirDescargaXML)))
                {
                    frmConfig.ShowDialog();
                }
            }


            // general purpose controls initialization
            ctrlDownloadProgress = new CTRL_LoadingSplash(this);
           

            // process business logic initialization
            var info2 = FillProcessInfo();
            bLogic = new CLS_DownloadBL(info2, String.Empty);
            // Subscribing before StartForm means callbacks raised from StartForm onward reach
            // BLogic_OnCallback.
            bLogic.OnCallback += BLogic_OnCallback;

            // DownloaderBL reference itialized only to validate the constructor 
            var downLogic = new CLS_DowloadBAL();
            // StartForm runs once at load; the download itself starts later through Start in the
            // Procesar handler.
            bLogic.StartForm();
        }
        catch (Exception exc)
        {
            // Any failure during setup, from the configuration lookup to business-layer
            // construction, is shown and then closes the form.
            MessageBox.Show(CLS_Constants.SOMETHINGWRONG + exc.Message, CLS_Constants.WINFORMMSGBOXTITLE, MessageBoxButtons.OK, MessageBoxIcon.Error);
            this.Close();
        }
    }
    
    private void ProcessBarItem1_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
    {
        try
        {
            // The three flags are reset on every click before Start, so each run is manual, with
            // form and without server, whatever the instance held before.
            bLogic.SetIsAuto(false);
            bLogic.SetWithForm(true);
            bLogic.SetWithServer0(false);
            bLogic.Start();
        }
        catch (Exception exc)
        {
            MessageBox.Show(CLS_Constants.SOMETHINGWRONG + exc.Message, CLS_Constants.WINFORMMSGBOXTITLE, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
    }

    /// <summary>
    /// Exports the log grid to Excel and opens the file; with zero rows it shows an information box
    /// instead.
    /// </summary>
    private void BExportToExcel_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
    {
        if (gvLogFiles.RowCount > 0)
        {
            CLS_Excel.ExportAndOpenExcelFile(gcLogFiles);
        }
        else
        {
            MessageBox.Show(CLS_Constants.THEREISNODATA, CLS_Constants.EXPORT_DATA, MessageBoxButtons.OK, MessageBoxIcon.Information);
        }
    }

    /// <summary>
    /// This item exports the scheduled-downloads grid gcFuturos, not the logs; it is visible only
    /// while the ribbon is being customized.
    /// </summary>
    private void BHideLogs_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
    {
        if (gvFuturos.RowCount > 0)
        {
            CLS_Excel.ExportAndOpenExcelFile(gcFuturos);
        }
        else
        {
            MessageBox.Show(CLS_Constants.THEREISNODATA, CLS_Constants.EXPORT_DATA, MessageBoxButtons.OK, MessageBoxIcon.Information);
        }
    }

    private void GcLogFiles_Click(object sender, EventArgs e)
    {

    }

    private void GcFuturos_Click(object sender, EventArgs e)
    {

    }

    private void ComboBoxEdit1_SelectedIndexChanged(object sender, EventArgs e)
    {

    }


    /// <summary>
    /// Single dispatch point for business-layer events. e.StepCustom selects the action, and the
    /// other fields of e carry the payload: MssgGral and MssgDet for splash and messages, StrValue
    /// and IntValue for steps and counters, TableValue for grids. Step names with no matching case
    /// are ignored.
    /// </summary>
    private void BLogic_OnCallback(object sender, CLS_BackgroundResponseInfo e)
    {
        try
        {
            switch (e.StepCustom)
            {
                case CLS_Constants.MOSTRARSPLASH:
                    // bEnableEvents follows the splash: false while it is shown and true once it
                    // is hidden.
                    bEnableEvents = false;
                    ctrlDownloadProgress.Show(e.MssgGral, e.MssgDet);
                    break;

                case CLS_Constants.OCULTARSPLASH:
                    bEnableEvents = true;
                    ctrlDownloadProgress.Hide();
                    break;

                case CLS_Constants.MENSAJES_INFO:
                    MessageBox.Show(e.MssgGral, CLS_Constants.WINFORMMSGBOXTITLE, MessageBoxButtons.OK, MessageBoxIcon.Information);
                    break;

                case CLS_Constants.MENSAJES_WARN:
                    MessageBox.Show(e.MssgGral, CLS_Constants.WINFORMMSGBOXTITLE, MessageBoxButtons.OK, MessageBoxIcon.Error);
                    break;

                case CLS_Constants.STEP:
                    ctrlDownloadProgress.SetDescription(e.StrValue);
                    // A negative IntValue updates only the description. For example, IntValue -1
                    // leaves the bar where it was, while IntValue 40 moves it to 40.
                    if (e.IntValue >= 0)
                    {
                        ctrlDownloadProgress.SetProgressValue(e.IntValue);
                    }
                    break;

                case CLS_Constants.FIN:
                    // The bar is set to 100 and refreshed before the one-second pause, so it reads
                    // full before the completion box appears.
                    ctrlDownloadProgress.SetProgressValue(100);
                    ctrlDownloadProgress.Refresh();
                    Thread.Sleep(1000);
                    MessageBox.Show(CLS_Constants.DESCARGA_COMPLETA, CLS_Constants.WINFORMMSGBOXTITLE, MessageBoxButtons.OK, MessageBoxIcon.Information);
                    break;
                case CLS_Constants.MODULE_NOTFOUND:
                    MessageBox.Show(CLS_Constants.DLLNOTEXIST, CLS_Constants.WINFORMMSGBOXTITLE, MessageBoxButtons.OK, MessageBoxIcon.Information);
                    break;

                // downloads tab

                case CLS_Constants.FILTERDATA:
                    // The received table replaces any earlier data source, and RefreshDataSource
                    // makes the view reload it.
                    gcLogFiles.DataSource = e.TableValue;
                    gcLogFiles.RefreshDataSource();
                    break;

                case CLS_Constants.ULTIMADESCARGA:
                    lLastDownload.Text = e.StrValue ?? string.Empty;
                    break;

                // Labels are filled by step name, not by control name. ULTIMASEMANA writes
                // lModuleVersionScheduler, REPORT writes lModuleLocalServer and ULTIMOMES writes
                // lHost, which sit beside the week, report and month captions in the layout.
                case CLS_Constants.ULTIMASEMANA:
                    lModuleVersionScheduler.Text = e.StrValue ?? string.Empty;
                    break;

                case CLS_Constants.REPORT:
                    lModuleLocalServer.Text = e.StrValue ?? string.Empty;
                    break;

                case CLS_Constants.ULTIMOMES:
                    lHost.Text = e.StrValue ?? string.Empty;
                    break;

                case CLS_Constants.FILTERFUTUROSDATA:
                    gcFuturos.DataSource = e.TableValue;
                    gcFuturos.RefreshDataSource();
                    break;

                // Control del numero de descargas
                case "cant_str_desc":
                    // These counters arrive under literal step names instead of constants;
                    // IntValue goes straight into the read-only text editors.
                    btnCantDown.EditValue = e.IntValue;
                    break;

                case "cant_poling":
                    // btnPoling's layout item has visibility Never, so this value is stored but
                    // not shown.
                    btnPoling.EditValue = e.IntValue;
                    break;


            }
        }
        catch (Exception exc)
        {
            // An exception from any branch is shown in a message box and not passed back to the
            // business layer.
            MessageBox.Show(exc.Message, CLS_Constants.WINFORMMSGBOXTITLE, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
    }

    /// <summary>
    /// Disposes designer-created components, then lets the base form release the rest.
    /// </summary>
    protected override void Dispose(bool disposing)
    {
        if (disposing && (components != null))
        {
            components.Dispose();
        }
        base.Dispose(disposing);
    }

    /// <summary>
    /// Builds the designer layout. Ribbon page Inicio holds Procesar and an export submenu. The log
    /// grid fills the client area, grouped and sorted ascending by list, with footer sums for Altas
    /// and Bajas. The scheduled grid and the query counter are created but hidden from the runtime
    /// layout.
    /// </summary>
    private void InitializeComponent()
    {
        System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(BlackListForm));
        this.ribbonPage1 = new DevExpress.XtraBars.Ribbon.RibbonPage();
        this.ribbonPageGroup1 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
        this.processBarItem1 = new DevExpress.XtraBars.BarButtonItem();
        this.bExport = new DevExpress.XtraBars.BarSubItem();
        this.bExportToExcel = new DevExpress.XtraBars.BarButtonItem();
        this.bHideLogs = new DevExpress.XtraBars.BarButtonItem();
        this.lModuleVersionScheduler = new DevExpress.XtraEditors.LabelControl();
        this.layoutControl1 = new DevExpress.XtraLayout.LayoutControl();
        this.lInfo = new DevExpress.XtraEditors.LabelControl();
        this.btnPoling = new DevExpress.XtraEditors.TextEdit();
        this.lCaptionLastDownload = new DevExpress.XtraEditors.LabelControl();
        this.gcFuturos = new DevExpress.XtraGrid.GridControl();
        this.gvFuturos = new DevExpress.XtraGrid.Views.Grid.GridView();
        this.colFuturosLista = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colFuturosFecha = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colFuturosArchivo = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colFuturosProgramada = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colFuturosPeriodicidad = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colFuturosServidor = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colFuturosRegistros = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colFuturosTamano = new DevExpress.XtraGrid.Columns.GridColumn();
        this.btnCantDown = new DevExpress.XtraEditors.TextEdit();
        this.lCaptionWeek = new DevExpress.XtraEditors.LabelControl();
        this.lLastDownload = new DevExpress.XtraEditors.LabelControl();
        this.gcLogFiles = new DevExpress.XtraGrid.GridControl();
        this.gvLogFiles = new DevExpress.XtraGrid.Views.Grid.GridView();
        this.colLista = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colFecha = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colRegistros = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colInicio = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colFin = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colEstatus = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colAltas = new DevExpress.XtraGrid.Columns.GridColumn();
        this.colBajas = new DevExpress.XtraGrid.Columns.GridColumn();
        this.lHost = new DevExpress.XtraEditors.LabelControl();
        this.lModuleLocalServer = new DevExpress.XtraEditors.LabelControl();
        this.lCaptionMonth = new DevExpress.XtraEditors.LabelControl();
        this.lCaptionReport = new DevExpress.XtraEditors.LabelControl();
        this.lCaptionInfo = new DevExpress.XtraEditors.LabelControl();
        this.lciFuturos = new DevExpress.XtraLayout.LayoutControlItem();
        this.lciPoling = new DevExpress.XtraLayout.LayoutControlItem();
        this.layoutControlGroup1 = new DevExpress.XtraLayout.LayoutControlGroup();
        this.lciCaptionLastDownload = new DevExpress.XtraLayout.LayoutControlItem();
        this.lciLastDownload = new DevExpress.XtraLayout.LayoutControlItem();
        this.lciCaptionInfo = new DevExpress.XtraLayout.LayoutControlItem();
        this.lciCaptionMonth = new DevExpress.XtraLayout.LayoutControlItem();
        this.lciLogFiles = new DevExpress.XtraLayout.LayoutControlItem();
        this.lciCantDown = new DevExpress.XtraLayout.LayoutControlItem();
        this.lciCaptionWeek = new DevExpress.XtraLayout.LayoutControlItem();
        this.lciHost = new DevExpress.XtraLayout.LayoutControlItem();
        this.lciModuleVersionScheduler = new DevExpress.XtraLayout.LayoutControlItem();
        this.lciCaptionReport = new DevExpress.XtraLayout.LayoutControlItem();
        this.lciModuleLocalServer = new DevExpress.XtraLayout.LayoutControlItem();
        this.lciInfo = new DevExpress.XtraLayout.LayoutControlItem();
        this.emptySpaceItem1 = new DevExpress.XtraLayout.EmptySpaceItem();
        this.emptySpaceItem2 = new DevExpress.XtraLayout.EmptySpaceItem();
        this.barSubItem1 = new DevExpress.XtraBars.BarSubItem();
        this.repositoryItemComboBox1 = new DevExpress.XtraEditors.Repository.RepositoryItemComboBox();
        ((System.ComponentModel.ISupportInitialize)(this.RibbonControl)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.ClientPanel)).BeginInit();
        this.ClientPanel.SuspendLayout();
        ((System.ComponentModel.ISupportInitialize)(this.GeneralSmallImageCollection)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemProgressBar1)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.layoutControl1)).BeginInit();
        this.layoutControl1.SuspendLayout();
        ((System.ComponentModel.ISupportInitialize)(this.btnPoling.Properties)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.gcFuturos)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.gvFuturos)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.btnCantDown.Properties)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.gcLogFiles)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.gvLogFiles)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.lciFuturos)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.lciPoling)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.layoutControlGroup1)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.lciCaptionLastDownload)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.lciLastDownload)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.lciCaptionInfo)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.lciCaptionMonth)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.lciLogFiles)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.lciCantDown)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.lciCaptionWeek)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.lciHost)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.lciModuleVersionScheduler)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.lciCaptionReport)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.lciModuleLocalServer)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.lciInfo)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.emptySpaceItem1)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.emptySpaceItem2)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(this.repositoryItemComboBox1)).BeginInit();
        this.SuspendLayout();
        // 
        // RibbonControl
        // 
        this.RibbonControl.ExpandCollapseItem.Id = 0;
        this.RibbonControl.Items.AddRange(new DevExpress.XtraBars.BarItem[] {
        this.processBarItem1,
        this.barSubItem1,
        this.bExport,
        this.bExportToExcel,
        this.bHideLogs});
        this.RibbonControl.MaxItemId = 16;
        this.RibbonControl.Pages.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPage[] {
        this.ribbonPage1});
        this.RibbonControl.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
        this.repositoryItemComboBox1});
        this.RibbonControl.Size = new System.Drawing.Size(790, 130);
        this.RibbonControl.Toolbar.ShowCustomizeItem = false;
        // 
        // ClientPanel
        // 
        this.ClientPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
        this.ClientPanel.Controls.Add(this.layoutControl1);
        this.ClientPanel.Location = new System.Drawing.Point(0, 130);
        this.ClientPanel.Size = new System.Drawing.Size(790, 438);
        // 
        // GeneralSmallImageCollection
        // 
        this.GeneralSmallImageCollection.ImageStream = ((DevExpress.Utils.ImageCollectionStreamer)(resources.GetObject("GeneralSmallImageCollection.ImageStream")));
        this.GeneralSmallImageCollection.Images.SetKeyName(0, "Download_16x16.png");
        this.GeneralSmallImageCollection.Images.SetKeyName(1, "Refresh_16x16.png");
        this.GeneralSmallImageCollection.Images.SetKeyName(2, "Export_16x16.png");
        this.GeneralSmallImageCollection.Images.SetKeyName(3, "Settings_16x16.png");
        this.GeneralSmallImageCollection.Images.SetKeyName(4, "Close_16x16.png");
        // 
        // ribbonPage1
        // 
        this.ribbonPage1.Groups.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPageGroup[] {
        this.ribbonPageGroup1});
        this.ribbonPage1.Name = "ribbonPage1";
        this.ribbonPage1.Text = "Inicio";
        // 
        // ribbonPageGroup1
        // 
        this.ribbonPageGroup1.ItemLinks.Add(this.processBarItem1);
        this.ribbonPageGroup1.ItemLinks.Add(this.bExport);
        this.ribbonPageGroup1.Name = "ribbonPageGroup1";
        this.ribbonPageGroup1.Text = "Descargas";
        // 
        // processBarItem1
        // 
        this.processBarItem1.Caption = "Procesar";
        this.processBarItem1.Id = 9;
        this.processBarItem1.ImageOptions.Image = ((System.Drawing.Image)(resources.GetObject("processBarItem1.ImageOptions.Image")));
        this.processBarItem1.ImageOptions.LargeImage = ((System.Drawing.Image)(resources.GetObject("processBarItem1.ImageOptions.LargeImage")));
        this.processBarItem1.Name = "processBarItem1";
        this.processBarItem1.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
        this.processBarItem1.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.ProcessBarItem1_ItemClick);
        // 
        // bExport
        // 
        this.bExport.Caption = CLS_Constants.EXPORT_DATA;
        this.bExport.Id = 13;
        this.bExport.ImageOptions.Image = ImageResources.GetBitmapPrimary();
        this.bExport.ImageOptions.LargeImage = ImageResources.GetBitmapPrimary();
        this.bExport.LinksPersistInfo.AddRange(new DevExpress.XtraBars.LinkPersistInfo[] {
        new DevExpress.XtraBars.LinkPersistInfo(this.bExportToExcel),
        new DevExpress.XtraBars.LinkPersistInfo(this.bHideLogs)});
        this.bExport.Name = "bExport";
        this.bExport.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
        // 
        // bExportToExcel
        // 
        this.bExportToExcel.Caption = "Exportar bitácora";
        this.bExportToExcel.Id = 14;
        this.bExportToExcel.Name = "bExportToExcel";
        this.bExportToExcel.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.BExportToExcel_ItemClick);
        // 
        // bHideLogs
        // 
        this.bHideLogs.Caption = "Exportar programadas";
        this.bHideLogs.Id = 15;
        this.bHideLogs.Name = "bHideLogs";
        this.bHideLogs.Visibility = DevExpress.XtraBars.BarItemVisibility.OnlyInCustomizing;
        this.bHideLogs.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.BHideLogs_ItemClick);
        // 
        // lModuleVersionScheduler
        // 
        this.lModuleVersionScheduler.Location = new System.Drawing.Point(277, 12);
        this.lModuleVersionScheduler.Name = "lModuleVersionScheduler";
        this.lModuleVersionScheduler.Size = new System.Drawing.Size(140, 13);
        this.lModuleVersionScheduler.StyleController = this.layoutControl1;
        this.lModuleVersionScheduler.TabIndex = 6;
        this.lModuleVersionScheduler.Text = "-";
        // 
        // layoutControl1
        // 
        this.layoutControl1.Controls.Add(this.lInfo);
        this.layoutControl1.Controls.Add(this.lModuleVersionScheduler);
        this.layoutControl1.Controls.Add(this.btnPoling);
        this.layoutControl1.Controls.Add(this.lCaptionLastDownload);
        this.layoutControl1.Controls.Add(this.gcFuturos);
        this.layoutControl1.Controls.Add(this.btnCantDown);
        this.layoutControl1.Controls.Add(this.lCaptionWeek);
        this.layoutControl1.Controls.Add(this.lLastDownload);
        this.layoutControl1.Controls.Add(this.gcLogFiles);
        this.layoutControl1.Controls.Add(this.lHost);
        this.layoutControl1.Controls.Add(this.lModuleLocalServer);
        this.layoutControl1.Controls.Add(this.lCaptionMonth);
        this.layoutControl1.Controls.Add(this.lCaptionReport);
        this.layoutControl1.Controls.Add(this.lCaptionInfo);
        this.layoutControl1.Dock = System.Windows.Forms.DockStyle.Fill;
        this.layoutControl1.HiddenItems.AddRange(new DevExpress.XtraLayout.BaseLayoutItem[] {
        this.lciFuturos,
        this.lciPoling});
        this.layoutControl1.Location = new System.Drawing.Point(0, 0);
        this.layoutControl1.Name = "layoutControl1";
        this.layoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = new System.Drawing.Rectangle(567, 506, 650, 400);
        this.layoutControl1.Root = this.layoutControlGroup1;
        this.layoutControl1.Size = new System.Drawing.Size(790, 438);
        this.layoutControl1.TabIndex = 5;
        this.layoutControl1.Text = "layoutControl1";
        // 
        // lInfo
        // 
        this.lInfo.Location = new System.Drawing.Point(595, 12);
        this.lInfo.Name = "lInfo";
        this.lInfo.Size = new System.Drawing.Size(183, 13);
        this.lInfo.StyleController = this.layoutControl1;
        this.lInfo.TabIndex = 7;
        this.lInfo.Text = "N/D";
        // 
        // btnPoling
        // 
        this.btnPoling.EditValue = "0";
        this.btnPoling.Location = new System.Drawing.Point(245, 406);
        this.btnPoling.MenuManager = this.RibbonControl;
        this.btnPoling.Name = "btnPoling";
        this.btnPoling.Properties.Appearance.BackColor = System.Drawing.Color.White;
        this.btnPoling.Properties.Appearance.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
        this.btnPoling.Properties.Appearance.Options.UseBackColor = true;
        this.btnPoling.Properties.Appearance.Options.UseFont = true;
        this.btnPoling.Properties.ReadOnly = true;
        this.btnPoling.Size = new System.Drawing.Size(136, 20);
        this.btnPoling.StyleController = this.layoutControl1;
        this.btnPoling.TabIndex = 4;
        // 
        // lCaptionLastDownload
        // 
        this.lCaptionLastDownload.Appearance.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
        this.lCaptionLastDownload.Appearance.Options.UseFont = true;
        this.lCaptionLastDownload.Location = new System.Drawing.Point(12, 12);
        this.lCaptionLastDownload.Name = "lCaptionLastDownload";
        this.lCaptionLastDownload.Size = new System.Drawing.Size(140, 13);
        this.lCaptionLastDownload.StyleController = this.layoutControl1;
        this.lCaptionLastDownload.TabIndex = 1;
        this.lCaptionLastDownload.Text = "Última descarga:";
        // 
        // gcFuturos
        // 
        this.gcFuturos.Location = new System.Drawing.Point(12, 254);
        this.gcFuturos.MainView = this.gvFuturos;
        this.gcFuturos.MenuManager = this.RibbonControl;
        this.gcFuturos.Name = "gcFuturos";
        this.gcFuturos.Size = new System.Drawing.Size(766, 148);
        this.gcFuturos.TabIndex = 3;
        this.gcFuturos.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
        this.gvFuturos});
        this.gcFuturos.Visible = false;
        // 
        // gvFuturos
        // 
        this.gvFuturos.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
        this.colFuturosLista,
        this.colFuturosFecha,
        this.colFuturosArchivo,
        this.colFuturosProgramada,
        this.colFuturosPeriodicidad,
        this.colFuturosServidor,
        this.colFuturosRegistros,
        this.colFuturosTamano});
        this.gvFuturos.GridControl = this.gcFuturos;
        this.gvFuturos.GroupCount = 1;
        this.gvFuturos.Name = "gvFuturos";
        this.gvFuturos.OptionsView.ShowFooter = true;
        this.gvFuturos.OptionsView.ShowViewCaption = true;
        this.gvFuturos.SortInfo.AddRange(new DevExpress.XtraGrid.Columns.GridColumnSortInfo[] {
        new DevExpress.XtraGrid.Columns.GridColumnSortInfo(this.colFuturosLista, DevExpress.Data.ColumnSortOrder.Ascending)});
        this.gvFuturos.ViewCaption = "Descargas programadas";
        // 
        // colFuturosLista
        // 
        this.colFuturosLista.Caption = "Lista";
        this.colFuturosLista.FieldName = "Lista";
        this.colFuturosLista.Name = "colFuturosLista";
        this.colFuturosLista.OptionsColumn.AllowEdit = false;
        this.colFuturosLista.Visible = true;
        this.colFuturosLista.VisibleIndex = 0;
        // 
        // colFuturosFecha
        // 
        this.colFuturosFecha.Caption = "Fecha";
        this.colFuturosFecha.FieldName = "Fecha";
        this.colFuturosFecha.Name = "colFuturosFecha";
        this.colFuturosFecha.OptionsColumn.AllowEdit = false;
        this.colFuturosFecha.Visible = true;
        this.colFuturosFecha.VisibleIndex = 0;
        // 
        // colFuturosArchivo
        // 
        this.colFuturosArchivo.Caption = "Archivo";
        this.colFuturosArchivo.FieldName = "NombreArchivo";
        this.colFuturosArchivo.Name = "colFuturosArchivo";
        this.colFuturosArchivo.OptionsColumn.AllowEdit = false;
        this.colFuturosArchivo.Visible = true;
        this.colFuturosArchivo.VisibleIndex = 1;
        // 
        // colFuturosProgramada
        // 
        this.colFuturosProgramada.Caption = "Programada";
        this.colFuturosProgramada.FieldName = "FechaProgramada";
        this.colFuturosProgramada.Name = "colFuturosProgramada";
        this.colFuturosProgramada.OptionsColumn.AllowEdit = false;
        this.colFuturosProgramada.Visible = true;
        this.colFuturosProgramada.VisibleIndex = 2;
        // 
        // colFuturosPeriodicidad
        // 
        this.colFuturosPeriodicidad.Caption = "Periodicidad";
        this.colFuturosPeriodicidad.FieldName = "TipoPeriodo";
        this.colFuturosPeriodicidad.Name = "colFuturosPeriodicidad";
        this.colFuturosPeriodicidad.OptionsColumn.AllowEdit = false;
        this.colFuturosPeriodicidad.Visible = true;
        this.colFuturosPeriodicidad.VisibleIndex = 3;
        // 
        // colFuturosServidor
        // 
        this.colFuturosServidor.Caption = "Servidor";
        this.colFuturosServidor.FieldName = "ServidorOrigen";
        this.colFuturosServidor.Name = "colFuturosServidor";
        this.colFuturosServidor.OptionsColumn.AllowEdit = false;
        this.colFuturosServidor.Visible = true;
        this.colFuturosServidor.VisibleIndex = 4;
        // 
        // colFuturosRegistros
        // 
        this.colFuturosRegistros.Caption = "Registros esperados";
        this.colFuturosRegistros.FieldName = "RegistrosEsperados";
        this.colFuturosRegistros.Name = "colFuturosRegistros";
        this.colFuturosRegistros.OptionsColumn.AllowEdit = false;
        this.colFuturosRegistros.Summary.AddRange(new DevExpress.XtraGrid.GridSummaryItem[] {
        new DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "RegistrosEsperados", "Total: {0:n0}")});
        this.colFuturosRegistros.Visible = true;
        this.colFuturosRegistros.VisibleIndex = 5;
        // 
        // colFuturosTamano
        // 
        this.colFuturosTamano.Caption = "Tamaño (KB)";
        this.colFuturosTamano.FieldName = "TamanoKB";
        this.colFuturosTamano.Name = "colFuturosTamano";
        this.colFuturosTamano.OptionsColumn.AllowEdit = false;
        this.colFuturosTamano.Summary.AddRange(new DevExpress.XtraGrid.GridSummaryItem[] {
        new DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "TamanoKB", "Total KB: {0:n0}")});
        this.colFuturosTamano.Visible = true;
        this.colFuturosTamano.VisibleIndex = 6;
        // 
        // btnCantDown
        // 
        this.btnCantDown.EditValue = "0";
        this.btnCantDown.Location = new System.Drawing.Point(157, 406);
        this.btnCantDown.MenuManager = this.RibbonControl;
        this.btnCantDown.Name = "btnCantDown";
        this.btnCantDown.Properties.Appearance.BackColor = System.Drawing.Color.White;
        this.btnCantDown.Properties.Appearance.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
        this.btnCantDown.Properties.Appearance.Options.UseBackColor = true;
        this.btnCantDown.Properties.Appearance.Options.UseFont = true;
        this.btnCantDown.Properties.ReadOnly = true;
        this.btnCantDown.Size = new System.Drawing.Size(219, 20);
        this.btnCantDown.StyleController = this.layoutControl1;
        this.btnCantDown.TabIndex = 2;
        // 
        // lCaptionWeek
        // 
        this.lCaptionWeek.Appearance.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
        this.lCaptionWeek.Appearance.Options.UseFont = true;
        this.lCaptionWeek.Location = new System.Drawing.Point(156, 12);
        this.lCaptionWeek.Name = "lCaptionWeek";
        this.lCaptionWeek.Size = new System.Drawing.Size(117, 13);
        this.lCaptionWeek.StyleController = this.layoutControl1;
        this.lCaptionWeek.TabIndex = 5;
        this.lCaptionWeek.Text = "Última semana:";
        // 
        // lLastDownload
        // 
        this.lLastDownload.Location = new System.Drawing.Point(12, 29);
        this.lLastDownload.Name = "lLastDownload";
        this.lLastDownload.Size = new System.Drawing.Size(140, 13);
        this.lLastDownload.StyleController = this.layoutControl1;
        this.lLastDownload.TabIndex = 1;
        this.lLastDownload.Text = "-";
        // 
        // gcLogFiles
        // 
        this.gcLogFiles.Location = new System.Drawing.Point(12, 46);
        this.gcLogFiles.MainView = this.gvLogFiles;
        this.gcLogFiles.MenuManager = this.RibbonControl;
        this.gcLogFiles.Name = "gcLogFiles";
        this.gcLogFiles.Size = new System.Drawing.Size(766, 356);
        this.gcLogFiles.TabIndex = 0;
        this.gcLogFiles.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
        this.gvLogFiles});
        this.gcLogFiles.Click += new System.EventHandler(this.ComboBoxEdit1_SelectedIndexChanged);
        // 
        // gvLogFiles
        // 
        this.gvLogFiles.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
        this.colLista,
        this.colFecha,
        this.colRegistros,
        this.colInicio,
        this.colFin,
        this.colEstatus,
        this.colAltas,
        this.colBajas});
        this.gvLogFiles.GridControl = this.gcLogFiles;
        this.gvLogFiles.GroupCount = 1;
        this.gvLogFiles.Name = "gvLogFiles";
        this.gvLogFiles.OptionsView.ShowFooter = true;
        this.gvLogFiles.OptionsView.ShowViewCaption = true;
        this.gvLogFiles.SortInfo.AddRange(new DevExpress.XtraGrid.Columns.GridColumnSortInfo[] {
        new DevExpress.XtraGrid.Columns.GridColumnSortInfo(this.colLista, DevExpress.Data.ColumnSortOrder.Ascending)});
        this.gvLogFiles.ViewCaption = "Bitácora de descargas";
        // 
        // colLista
        // 
        this.colLista.Caption = "Lista";
        this.colLista.FieldName = "NombreLista";
        this.colLista.Name = "colLista";
        this.colLista.OptionsColumn.AllowEdit = false;
        this.colLista.Visible = true;
        this.colLista.VisibleIndex = 0;
        this.colLista.Width = 76;
        // 
        // colFecha
        // 
        this.colFecha.Caption = "Fecha";
        this.colFecha.FieldName = "FechaDescarga";
        this.colFecha.Name = "colFecha";
        this.colFecha.OptionsColumn.AllowEdit = false;
        this.colFecha.Visible = true;
        this.colFecha.VisibleIndex = 0;
        this.colFecha.Width = 79;
        // 
        // colRegistros
        // 
        this.colRegistros.Caption = "Registros";
        this.colRegistros.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric;
        this.colRegistros.FieldName = "TotalRegistros";
        this.colRegistros.Name = "colRegistros";
        this.colRegistros.OptionsColumn.AllowEdit = false;
        this.colRegistros.Visible = true;
        this.colRegistros.VisibleIndex = 1;
        this.colRegistros.Width = 110;
        // 
        // colInicio
        // 
        this.colInicio.Caption = "Hora inicio";
        this.colInicio.FieldName = "HoraInicio";
        this.colInicio.Name = "colInicio";
        this.colInicio.OptionsColumn.AllowEdit = false;
        this.colInicio.Visible = true;
        this.colInicio.VisibleIndex = 2;
        this.colInicio.Width = 105;
        // 
        // colFin
        // 
        this.colFin.Caption = "Hora fin";
        this.colFin.FieldName = "HoraFin";
        this.colFin.Name = "colFin";
        this.colFin.OptionsColumn.AllowEdit = false;
        this.colFin.Visible = true;
        this.colFin.VisibleIndex = 3;
        this.colFin.Width = 97;
        // 
        // colEstatus
        // 
        this.colEstatus.Caption = "Estatus";
        this.colEstatus.FieldName = "EstatusDescarga";
        this.colEstatus.Name = "colEstatus";
        this.colEstatus.OptionsColumn.AllowEdit = false;
        this.colEstatus.Visible = true;
        this.colEstatus.VisibleIndex = 4;
        this.colEstatus.Width = 87;
        // 
        // colAltas
        // 
        this.colAltas.Caption = "Altas";
        this.colAltas.FieldName = "TotalAltas";
        this.colAltas.Name = "colAltas";
        this.colAltas.OptionsColumn.AllowEdit = false;
        this.colAltas.Summary.AddRange(new DevExpress.XtraGrid.GridSummaryItem[] {
        new DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "TotalAltas", "Altas: {0:n0}")});
        this.colAltas.Visible = true;
        this.colAltas.VisibleIndex = 5;
        this.colAltas.Width = 98;
        // 
        // colBajas
        // 
        this.colBajas.Caption = "Bajas";
        this.colBajas.FieldName = "TotalBajas";
        this.colBajas.Name = "colBajas";
        this.colBajas.OptionsColumn.AllowEdit = false;
        this.colBajas.Summary.AddRange(new DevExpress.XtraGrid.GridSummaryItem[] {
        new DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "TotalBajas", "Bajas: {0:n0}")});
        this.colBajas.Visible = true;
        this.colBajas.VisibleIndex = 6;
        this.colBajas.Width = 96;
        // 
        // lHost
        // 
        this.lHost.Location = new System.Drawing.Point(277, 29);
        this.lHost.Name = "lHost";
        this.lHost.Size = new System.Drawing.Size(140, 13);
        this.lHost.StyleController = this.layoutControl1;
        this.lHost.TabIndex = 1;
        this.lHost.Text = "0";
        this.lHost.Click += new System.EventHandler(this.GcLogFiles_Click);
        // 
        // lModuleLocalServer
        // 
        this.lModuleLocalServer.Location = new System.Drawing.Point(595, 29);
        this.lModuleLocalServer.Name = "lModuleLocalServer";
        this.lModuleLocalServer.Size = new System.Drawing.Size(183, 13);
        this.lModuleLocalServer.StyleController = this.layoutControl1;
        this.lModuleLocalServer.TabIndex = 1;
        this.lModuleLocalServer.Text = "0";
        // 
        // lCaptionMonth
        // 
        this.lCaptionMonth.Appearance.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
        this.lCaptionMonth.Appearance.Options.UseFont = true;
        this.lCaptionMonth.Location = new System.Drawing.Point(156, 29);
        this.lCaptionMonth.Name = "lCaptionMonth";
        this.lCaptionMonth.Size = new System.Drawing.Size(117, 13);
        this.lCaptionMonth.StyleController = this.layoutControl1;
        this.lCaptionMonth.TabIndex = 1;
        this.lCaptionMonth.Text = "Último mes:";
        // 
        // lCaptionReport
        // 
        this.lCaptionReport.Appearance.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
        this.lCaptionReport.Appearance.Options.UseFont = true;
        this.lCaptionReport.Location = new System.Drawing.Point(421, 29);
        this.lCaptionReport.Name = "lCaptionReport";
        this.lCaptionReport.Size = new System.Drawing.Size(170, 13);
        this.lCaptionReport.StyleController = this.layoutControl1;
        this.lCaptionReport.TabIndex = 1;
        this.lCaptionReport.Text = "Reporte:";
        // 
        // lCaptionInfo
        // 
        this.lCaptionInfo.Appearance.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
        this.lCaptionInfo.Appearance.Options.UseFont = true;
        this.lCaptionInfo.Location = new System.Drawing.Point(421, 12);
        this.lCaptionInfo.Name = "lCaptionInfo";
        this.lCaptionInfo.Size = new System.Drawing.Size(170, 13);
        this.lCaptionInfo.StyleController = this.layoutControl1;
        this.lCaptionInfo.TabIndex = 1;
        this.lCaptionInfo.Text = "Información:";
        this.lCaptionInfo.Click += new System.EventHandler(this.GcFuturos_Click);
        // 
        // lciFuturos
        // 
        this.lciFuturos.Control = this.gcFuturos;
        this.lciFuturos.Location = new System.Drawing.Point(0, 242);
        this.lciFuturos.Name = "lciFuturos";
        this.lciFuturos.Size = new System.Drawing.Size(770, 152);
        this.lciFuturos.TextSize = new System.Drawing.Size(0, 0);
        this.lciFuturos.TextVisible = false;
        this.lciFuturos.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.OnlyInCustomization;
        // 
        // lciPoling
        // 
        this.lciPoling.AppearanceItemCaption.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
        this.lciPoling.AppearanceItemCaption.Options.UseFont = true;
        this.lciPoling.Control = this.btnPoling;
        this.lciPoling.Location = new System.Drawing.Point(0, 394);
        this.lciPoling.Name = "lciPoling";
        this.lciPoling.Size = new System.Drawing.Size(373, 24);
        this.lciPoling.Text = "Número de consultas:";
        this.lciPoling.TextSize = new System.Drawing.Size(230, 13);
        this.lciPoling.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never;
        // 
        // layoutControlGroup1
        // 
        this.layoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.True;
        this.layoutControlGroup1.GroupBordersVisible = false;
        this.layoutControlGroup1.Items.AddRange(new DevExpress.XtraLayout.BaseLayoutItem[] {
        this.lciCaptionLastDownload,
        this.lciLastDownload,
        this.lciCaptionInfo,
        this.lciCaptionMonth,
        this.lciLogFiles,
        this.lciCantDown,
        this.lciCaptionWeek,
        this.lciHost,
        this.lciModuleVersionScheduler,
        this.lciCaptionReport,
        this.lciModuleLocalServer,
        this.lciInfo,
        this.emptySpaceItem1,
        this.emptySpaceItem2});
        this.layoutControlGroup1.Name = "Root";
        this.layoutControlGroup1.Size = new System.Drawing.Size(790, 438);
        this.layoutControlGroup1.TextVisible = false;
        // 
        // lciCaptionLastDownload
        // 
        this.lciCaptionLastDownload.Control = this.lCaptionLastDownload;
        this.lciCaptionLastDownload.Location = new System.Drawing.Point(0, 0);
        this.lciCaptionLastDownload.MaxSize = new System.Drawing.Size(144, 17);
        this.lciCaptionLastDownload.MinSize = new System.Drawing.Size(144, 17);
        this.lciCaptionLastDownload.Name = "lciCaptionLastDownload";
        this.lciCaptionLastDownload.Size = new System.Drawing.Size(144, 17);
        this.lciCaptionLastDownload.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom;
        this.lciCaptionLastDownload.TextSize = new System.Drawing.Size(0, 0);
        this.lciCaptionLastDownload.TextVisible = false;
        // 
        // lciLastDownload
        // 
        this.lciLastDownload.Control = this.lLastDownload;
        this.lciLastDownload.Location = new System.Drawing.Point(0, 17);
        this.lciLastDownload.MaxSize = new System.Drawing.Size(144, 17);
        this.lciLastDownload.MinSize = new System.Drawing.Size(144, 17);
        this.lciLastDownload.Name = "lciLastDownload";
        this.lciLastDownload.Size = new System.Drawing.Size(144, 17);
        this.lciLastDownload.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom;
        this.lciLastDownload.TextSize = new System.Drawing.Size(0, 0);
        this.lciLastDownload.TextVisible = false;
        // 
        // lciCaptionInfo
        // 
        this.lciCaptionInfo.Control = this.lCaptionInfo;
        this.lciCaptionInfo.Location = new System.Drawing.Point(409, 0);
        this.lciCaptionInfo.MaxSize = new System.Drawing.Size(174, 17);
        this.lciCaptionInfo.MinSize = new System.Drawing.Size(174, 17);
        this.lciCaptionInfo.Name = "lciCaptionInfo";
        this.lciCaptionInfo.Size = new System.Drawing.Size(174, 17);
        this.lciCaptionInfo.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom;
        this.lciCaptionInfo.TextSize = new System.Drawing.Size(0, 0);
        this.lciCaptionInfo.TextVisible = false;
        // 
        // lciCaptionMonth
        // 
        this.lciCaptionMonth.Control = this.lCaptionMonth;
        this.lciCaptionMonth.Location = new System.Drawing.Point(144, 17);
        this.lciCaptionMonth.MaxSize = new System.Drawing.Size(121, 17);
        this.lciCaptionMonth.MinSize = new System.Drawing.Size(121, 17);
        this.lciCaptionMonth.Name = "lciCaptionMonth";
        this.lciCaptionMonth.Size = new System.Drawing.Size(121, 17);
        this.lciCaptionMonth.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom;
        this.lciCaptionMonth.TextSize = new System.Drawing.Size(0, 0);
        this.lciCaptionMonth.TextVisible = false;
        // 
        // lciLogFiles
        // 
        this.lciLogFiles.Control = this.gcLogFiles;
        this.lciLogFiles.ControlAlignment = System.Drawing.ContentAlignment.BottomCenter;
        this.lciLogFiles.Location = new System.Drawing.Point(0, 34);
        this.lciLogFiles.MinSize = new System.Drawing.Size(104, 24);
        this.lciLogFiles.Name = "lciLogFiles";
        this.lciLogFiles.Size = new System.Drawing.Size(770, 360);
        this.lciLogFiles.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom;
        this.lciLogFiles.TextSize = new System.Drawing.Size(0, 0);
        this.lciLogFiles.TextVisible = false;
        // 
        // lciCantDown
        // 
        this.lciCantDown.AppearanceItemCaption.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
        this.lciCantDown.AppearanceItemCaption.Options.UseFont = true;
        this.lciCantDown.Control = this.btnCantDown;
        this.lciCantDown.Location = new System.Drawing.Point(0, 394);
        this.lciCantDown.Name = "lciCantDown";
        this.lciCantDown.Size = new System.Drawing.Size(368, 24);
        this.lciCantDown.Text = "Número de descargas:";
        this.lciCantDown.TextSize = new System.Drawing.Size(142, 13);
        // 
        // lciCaptionWeek
        // 
        this.lciCaptionWeek.Control = this.lCaptionWeek;
        this.lciCaptionWeek.Location = new System.Drawing.Point(144, 0);
        this.lciCaptionWeek.MaxSize = new System.Drawing.Size(121, 17);
        this.lciCaptionWeek.MinSize = new System.Drawing.Size(121, 17);
        this.lciCaptionWeek.Name = "lciCaptionWeek";
        this.lciCaptionWeek.Size = new System.Drawing.Size(121, 17);
        this.lciCaptionWeek.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom;
        this.lciCaptionWeek.TextSize = new System.Drawing.Size(0, 0);
        this.lciCaptionWeek.TextVisible = false;
        // 
        // lciHost
        // 
        this.lciHost.Control = this.lHost;
        this.lciHost.Location = new System.Drawing.Point(265, 17);
        this.lciHost.MaxSize = new System.Drawing.Size(144, 17);
        this.lciHost.MinSize = new System.Drawing.Size(144, 17);
        this.lciHost.Name = "lciHost";
        this.lciHost.Size = new System.Drawing.Size(144, 17);
        this.lciHost.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom;
        this.lciHost.TextSize = new System.Drawing.Size(0, 0);
        this.lciHost.TextVisible = false;
        // 
        // lciModuleVersionScheduler
        // 
        this.lciModuleVersionScheduler.Control = this.lModuleVersionScheduler;
        this.lciModuleVersionScheduler.Location = new System.Drawing.Point(265, 0);
        this.lciModuleVersionScheduler.MaxSize = new System.Drawing.Size(144, 17);
        this.lciModuleVersionScheduler.MinSize = new System.Drawing.Size(144, 17);
        this.lciModuleVersionScheduler.Name = "lciModuleVersionScheduler";
        this.lciModuleVersionScheduler.Size = new System.Drawing.Size(144, 17);
        this.lciModuleVersionScheduler.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom;
        this.lciModuleVersionScheduler.TextSize = new System.Drawing.Size(0, 0);
        this.lciModuleVersionScheduler.TextVisible = false;
        // 
        // lciCaptionReport
        // 
        this.lciCaptionReport.Control = this.lCaptionReport;
        this.lciCaptionReport.Location = new System.Drawing.Point(409, 17);
        this.lciCaptionReport.MaxSize = new System.Drawing.Size(174, 17);
        this.lciCaptionReport.MinSize = new System.Drawing.Size(174, 17);
        this.lciCaptionReport.Name = "lciCaptionReport";
        this.lciCaptionReport.Size = new System.Drawing.Size(174, 17);
        this.lciCaptionReport.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom;
        this.lciCaptionReport.TextSize = new System.Drawing.Size(0, 0);
        this.lciCaptionReport.TextVisible = false;
        // 
        // lciModuleLocalServer
        // 
        this.lciModuleLocalServer.Control = this.lModuleLocalServer;
        this.lciModuleLocalServer.Location = new System.Drawing.Point(583, 17);
        this.lciModuleLocalServer.MinSize = new System.Drawing.Size(129, 17);
        this.lciModuleLocalServer.Name = "lciModuleLocalServer";
        this.lciModuleLocalServer.Size = new System.Drawing.Size(187, 17);
        this.lciModuleLocalServer.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom;
        this.lciModuleLocalServer.TextSize = new System.Drawing.Size(0, 0);
        this.lciModuleLocalServer.TextVisible = false;
        // 
        // lciInfo
        // 
        this.lciInfo.Control = this.lInfo;
        this.lciInfo.Location = new System.Drawing.Point(583, 0);
        this.lciInfo.MinSize = new System.Drawing.Size(22, 17);
        this.lciInfo.Name = "lciInfo";
        this.lciInfo.Size = new System.Drawing.Size(187, 17);
        this.lciInfo.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom;
        this.lciInfo.TextSize = new System.Drawing.Size(0, 0);
        this.lciInfo.TextVisible = false;
        // 
        // emptySpaceItem1
        // 
        this.emptySpaceItem1.AllowHotTrack = false;
        this.emptySpaceItem1.Location = new System.Drawing.Point(368, 394);
        this.emptySpaceItem1.Name = "emptySpaceItem1";
        this.emptySpaceItem1.Size = new System.Drawing.Size(402, 10);
        this.emptySpaceItem1.TextSize = new System.Drawing.Size(0, 0);
        // 
        // emptySpaceItem2
        // 
        this.emptySpaceItem2.AllowHotTrack = false;
        this.emptySpaceItem2.Location = new System.Drawing.Point(368, 404);
        this.emptySpaceItem2.Name = "emptySpaceItem2";
        this.emptySpaceItem2.Size = new System.Drawing.Size(402, 14);
        this.emptySpaceItem2.TextSize = new System.Drawing.Size(0, 0);
        // 
        // barSubItem1
        // 
        this.barSubItem1.Caption = "barSubItem1";
        this.barSubItem1.Id = 11;
        this.barSubItem1.Name = "barSubItem1";
        // 
        // repositoryItemComboBox1
        // 
        this.repositoryItemComboBox1.AutoHeight = false;
        this.repositoryItemComboBox1.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
        new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
        this.repositoryItemComboBox1.Name = "repositoryItemComboBox1";
        // 
        // BlackListForm
        // 
        this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
        this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
        this.ClientSize = new System.Drawing.Size(790, 599);
        this.Name = "BlackListForm";
        this.Text = "Listas Negras";
        this.Load += new System.EventHandler(this.BlackListForm_Load);
        ((System.ComponentModel.ISupportInitialize)(this.RibbonControl)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.ClientPanel)).EndInit();
        this.ClientPanel.ResumeLayout(false);
        ((System.ComponentModel.ISupportInitialize)(this.GeneralSmallImageCollection)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemProgressBar1)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.layoutControl1)).EndInit();
        this.layoutControl1.ResumeLayout(false);
        ((System.ComponentModel.ISupportInitialize)(this.btnPoling.Properties)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.gcFuturos)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.gvFuturos)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.btnCantDown.Properties)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.gcLogFiles)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.gvLogFiles)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.lciFuturos)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.lciPoling)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.layoutControlGroup1)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.lciCaptionLastDownload)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.lciLastDownload)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.lciCaptionInfo)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.lciCaptionMonth)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.lciLogFiles)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.lciCantDown)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.lciCaptionWeek)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.lciHost)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.lciModuleVersionScheduler)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.lciCaptionReport)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.lciModuleLocalServer)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.lciInfo)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.emptySpaceItem1)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.emptySpaceItem2)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(this.repositoryItemComboBox1)).EndInit();
        this.ResumeLayout(false);
        this.PerformLayout();

    }
}
