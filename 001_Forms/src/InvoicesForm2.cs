/*
 * Shows fiscal receipts in a master-detail grid and runs actions on the master rows the user has
 * checked. On load it builds a process descriptor, creates the business object with it, subscribes
 * to its callback and starts it with the context code, direction code and module set by the
 * caller. The business object reports back through step names that drive the splash, the grid
 * binding and the button state. Each export or view button sets a flag before starting its
 * background job, so the "Loading" step disables only that button and the "Exit", "Error" and
 * "Error1" steps re-enable it and clear the flag. The DataSet received on "Success" is shared:
 * table 0 feeds the grid and table 1 goes to the e-mail form.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.IO;
using System.Threading;
using System.Windows.Forms;
using DevExpress.XtraBars;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Grid;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.Comprobantes;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects;
using static LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.CLS_Enums_Info;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.Process;
using LORVAVEX.MINETRA.WinForms;
using LORVAVEX.MINETRA.WinForms.Common;
using LORVAVEX.MINETRA.WinForms.Common.Classes;
using LORVAVEX.MINETRA.WinForms.eBook;
using LORVAVEX.PROCNASA.BackgroundTask;
using LORVAVEX.PROCNASA.Controls;

public sealed class InvoicesForm2 : eBookGeneralRibbonForm
{
    #region Attributes

    /// <summary>
    /// Created in Load and tied to this form. The "Loading" step shows it, "Exit" fills its bar and
    /// "Reconnect" hides it.
    /// </summary>
    private CTRL_LoadingSplash loadingSplash;
    /// <summary>
    /// Starts as an empty DataSet with no tables and is replaced as a whole on each "Success" step.
    /// The e-mail handler reads Tables[1], so it depends on a successful load first; without one
    /// the indexer throws and the catch shows the message.
    /// </summary>
    private DataSet dataSet;
    /// <summary>
    /// The instance built here is replaced in Load by one built from the process descriptor, and
    /// only that second instance has the callback wired.
    /// </summary>
    private ComprobantesBAL comprobantesBal;
    /// <summary>
    /// Every row action reads the checked rows of the master view through this selector. It stays
    /// null until Load runs.
    /// </summary>
    private GridCheckBoxRowSelector masterRowSelector;
    private GridCheckBoxRowSelector detailRowSelector;

    /// <summary>
    /// These flags record which background job this form started. They let shared callback steps
    /// lock and unlock only the matching button.
    /// </summary>
    private bool isExportingXml;
    private bool isExportingPdf;
    private bool isViewingPdf;

    /// <summary>
    /// Passed to StartForm, and also used as the name of the master-row column that holds the
    /// result id in btnDownload_ItemClick.
    /// </summary>
    private string contextCode;
    /// <summary>
    /// Passed to StartForm and to the e-mail form. It is also compared with "Ventas" to choose
    /// between the Issued and Received directions.
    /// </summary>
    private string directionCode;

    private InvoicesModule invoicesModule;

    #endregion

    #region Constructors and Destructors

    public InvoicesForm2()
    {
        InitializeComponent();
        dataSet = new DataSet();
        comprobantesBal = new ComprobantesBAL();
    }

    #endregion

    #region Methods

    /// <summary>
    /// The setters must run before the form loads, because Load passes these values to StartForm.
    /// </summary>
    public string GetContextCode()
    {
        return contextCode;
    }

    public void SetContextCode(string value)
    {
        contextCode = value;
    }

    public string GetDirectionCode()
    {
        return directionCode;
    }

    public void SetDirectionCode(string value)
    {
        directionCode = value;
    }

    public InvoicesModule GetInvoicesModule()
    {
        return invoicesModule;
    }

    public void SetInvoicesModule(InvoicesModule eInvoicesModuleTypeValue)
    {
        invoicesModule = eInvoicesModuleTypeValue;
    }

    #endregion

    #region Events

    /// <summary>
    /// Runs after the constructor has built the grid views, so the selectors can attach to them.
    /// The splash is created and the callback subscribed before StartForm, so callbacks raised
    /// while starting find both ready.
    /// </summary>
    private void InvoicesForm2_Load(object sender, EventArgs e)
    {
        // Name holds the design name assigned in InitializeComponent unless the caller changes it.
        FormNameBarStaticItem.Caption = Name;

        masterRowSelector = new GridCheckBoxRowSelector(gridViewMaster);
        detailRowSelector = new GridCheckBoxRowSelector(gridViewDetail);

        loadingSplash = new CTRL_LoadingSplash((Control)(this));

        CLS_LorvavexProcess_Info obj = CreateProcessInfo();
        comprobantesBal = new ComprobantesBAL(obj);

        comprobantesBal.OnCallback += ComprobantesBal_OnCallback;

        comprobantesBal.StartForm(GetContextCode(), GetDirectionCode(), GetInvoicesModule());

        // Fits whatever columns exist at this point. The "Success" step fits both views again once
        // data is bound.
        gridViewMaster.BestFitColumns();
    }

    /// <summary>
    /// Needs exactly one checked row. It reads that row's contextCode column as an int, fetches the
    /// matching result with a separate ComprobantesBAL and shows it in a modal viewer. For example,
    /// a cell holding "42" leads to GetResult(42, module). A non-numeric cell throws a
    /// FormatException that the catch shows.
    /// </summary>
    private void btnDownload_ItemClick(object sender, ItemClickEventArgs e)
    {
        try
        {
            // The selector is null only before Load has run. That case gets the same "select at
            // least one" message as an empty selection.
            if (masterRowSelector != null)
            {
                if (masterRowSelector.SelectedCount == 0)
                {
                    MessageBox.Show("Para realizar esta operación es necesario seleccionar al menos un registro", "Información del sistema", MessageBoxButtons.OK, MessageBoxIcon.Information);
                    return;
                }

                if (masterRowSelector.SelectedCount == 1)
                {
                    ResultXmlViewerForm resultViewer = new ResultXmlViewerForm();

                    ComprobantesBAL bal = new ComprobantesBAL();
                    CLS_ResultInfo res = new CLS_ResultInfo();

                    // If the selected row is not a DataRowView, the "as" cast yields null and the
                    // indexer throws. The catch below reports that.
                    int resultId = Convert.ToInt32((masterRowSelector.GetSelectedRow(0) as DataRowView)[contextCode].ToString());

                    res = bal.GetResult(resultId, invoicesModule);

                    resultViewer.SetResultInfo(res);
                    resultViewer.ShowDialog();
                }
                else
                {
                    MessageBox.Show("Para realizar esta operación solo se permite el selccionar un regsitro", "Información del sistema", MessageBoxButtons.OK, MessageBoxIcon.Information);
                }
            }
            else
            {
                MessageBox.Show("Para realizar esta operación es necesario seleccionar al menos un registro", "Información del sistema", MessageBoxButtons.OK, MessageBoxIcon.Information);
            }
        }
        catch (Exception ex)
        {
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Information);
        }
    }

    /// <summary>
    /// The save dialog serves only to pick a folder: its typed file name is discarded and only the
    /// directory is kept. For example, choosing C:\Exports\Seleccione ubicación gives sDirPath
    /// "C:\Exports". All checked rows are then exported in the background.
    /// </summary>
    private void btnExportXML_ItemClick(object sender, ItemClickEventArgs e)
    {
        try
        {
            if (masterRowSelector != null)
            {
                if (masterRowSelector.SelectedCount == 0)
                {
                    MessageBox.Show("Para realizar esta operación es necesario seleccionar al menos un registro", "Información del sistema", MessageBoxButtons.OK, MessageBoxIcon.Information);
                    return;
                }

                if (masterRowSelector.SelectedCount > 0)
                {
                    string sDirPath = string.Empty;

                    SaveFileDialog dirDialog = new SaveFileDialog()
                    {
                        FileName = "Seleccione ubicación"
                    };

                    // If the dialog is cancelled, the export is not started.
                    if (dirDialog.ShowDialog() == DialogResult.OK)
                    {
                        sDirPath = Path.GetDirectoryName(dirDialog.FileName);
                    }
                    else
                    {
                        return;
                    }

                    // Set before the start call so the "Loading" callback knows to disable this
                    // button.
                    isExportingXml = true;

                    comprobantesBal.StartDownloadXML(masterRowSelector, GetInvoicesModule(), sDirPath);
                }
            }
            else
            {
                MessageBox.Show("Para realizar esta operación es necesario seleccionar al menos un registro", "Información del sistema", MessageBoxButtons.OK, MessageBoxIcon.Information);
            }
        }
        catch (Exception ex)
        {
            // Clears the flag and the button lock if the start call throws, so the button stays
            // usable.
            isExportingXml = false;
            btnExportXML.Enabled = true;
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Information);
        }
    }

    /// <summary>
    /// No folder is asked for. The direction is Issued only when the direction code is exactly
    /// "Ventas"; the string comparison is ordinal and case-sensitive. Any other value, including
    /// null or "ventas", gives Received.
    /// </summary>
    private void btnViewPDF_ItemClick(object sender, ItemClickEventArgs e)
    {
        try
        {
            if (masterRowSelector != null)
            {
                if (masterRowSelector.SelectedCount == 0)
                {
                    MessageBox.Show("Para realizar esta operación es necesario seleccionar al menos un registro", "Información del sistema", MessageBoxButtons.OK, MessageBoxIcon.Information);
                    return;
                }

                if (masterRowSelector.SelectedCount > 0)
                {
                    isViewingPdf = true;

                    comprobantesBal.StartViewPDF(masterRowSelector, GetInvoicesModule(), GetDirectionCode() == "Ventas" ? eCFDDirection.Issued : eCFDDirection.Received);
                }
            }
            else
            {
                MessageBox.Show("Para realizar esta operación es necesario seleccionar al menos un registro", "Información del sistema", MessageBoxButtons.OK, MessageBoxIcon.Information);
            }
        }
        catch (Exception ex)
        {
            isViewingPdf = false;
            btnViewPDF.Enabled = true;
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Information);
        }
    }

    /// <summary>
    /// Combines the folder prompt of the XML export with the direction choice of the PDF viewer.
    /// </summary>
    private void btnExportPDF_ItemClick(object sender, ItemClickEventArgs e)
    {
        try
        {
            if (masterRowSelector != null)
            {
                if (masterRowSelector.SelectedCount == 0)
                {
                    MessageBox.Show("Para realizar esta operación es necesario seleccionar al menos un registro", "Información del sistema", MessageBoxButtons.OK, MessageBoxIcon.Information);
                    return;
                }

                if (masterRowSelector.SelectedCount > 0)
                {
                    string sDirPath = string.Empty;

                    SaveFileDialog dirDialog = new SaveFileDialog()
                    {
                        FileName = "Seleccione ubicación"
                    };

                    if (dirDialog.ShowDialog() == DialogResult.OK)
                    {
                        sDirPath = Path.GetDirectoryName(dirDialog.FileName);
                    }
                    else
                    {
                        return;
                    }

                    isExportingPdf = true;

                    comprobantesBal.StartDownLoadPDF(masterRowSelector, GetInvoicesModule(), sDirPath, GetDirectionCode() == "Ventas" ? eCFDDirection.Issued : eCFDDirection.Received);
                }
            }
            else
            {
                MessageBox.Show("Para realizar esta operación es necesario seleccionar al menos un registro", "Información del sistema", MessageBoxButtons.OK, MessageBoxIcon.Information);
            }
        }
        catch (Exception ex)
        {
            isExportingPdf = false;
            btnExportPDF.Enabled = true;
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Information);
        }
    }

    /// <summary>
    /// Needs exactly one checked row. Its "UUID" column goes to the e-mail form as the payment id,
    /// together with table 1 of the latest DataSet, the module and the direction code. The form
    /// opens modally.
    /// </summary>
    private void btnEMail_ItemClick(object sender, ItemClickEventArgs e)
    {
        try
        {
            if (masterRowSelector != null)
            {
                if (masterRowSelector.SelectedCount == 0)
                {
                    MessageBox.Show("Para realizar esta operación es necesario seleccionar al menos un registro", "Información del sistema", MessageBoxButtons.OK, MessageBoxIcon.Information);
                    return;
                }

                if (masterRowSelector.SelectedCount == 1)
                {
                    string sUUID = (masterRowSelector.GetSelectedRow(0) as DataRowView)["UUID"].ToString();

                    InvoicesForm fm = new InvoicesForm();
                    fm.SetDataTable(dataSet.Tables[1]);

                    fm.SetModule(GetInvoicesModule());
                    fm.SetPaymentId(sUUID);
                    fm.SetDirectionName(GetDirectionCode());

                    fm.ShowDialog();
                }
                else
                {
                    MessageBox.Show("Para realizar esta operación solo se permite el selccionar un regsitro", "Información del sistema", MessageBoxButtons.OK, MessageBoxIcon.Information);
                }
            }
            else
            {
                MessageBox.Show("Para realizar esta operación es necesario seleccionar al menos un registro", "Información del sistema", MessageBoxButtons.OK, MessageBoxIcon.Information);
            }
        }
        catch (Exception ex)
        {
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Information);
        }
    }

    /// <summary>
    /// Exports the whole grid control, not only the checked rows. RowCount counts the rows the
    /// master view currently shows, so a find filter that hides every row also blocks the export.
    /// </summary>
    private void btnExportToExcel_ItemClick(object sender, ItemClickEventArgs e)
    {
        if (gridViewMaster.RowCount > 0)
        {
            CLS_Excel.ExportAndOpenExcelFile(gridControlData);
        }
        else
        {
            MessageBox.Show("No se han seleccionado registros", "Exportar Resultados", MessageBoxButtons.OK, MessageBoxIcon.Information);
        }
    }

    /// <summary>
    /// Dispatches on StepCustom and silently ignores any unknown step name. Any exception inside a
    /// step is shown in a plain message box.
    /// </summary>
    private void ComprobantesBal_OnCallback(object sender, CLS_BackgroundResponseInfo e)
    {
        try
        {
            switch (e.StepCustom)
            {
                case "Loading":
                    // Clears the base form's bEnableEvents flag, which only the "Reconnect" step
                    // sets back to true.
                    bEnableEvents = false;
                    loadingSplash.Show(e.MssgGral, e.MssgDet);

                    // Only the buttons whose flags are set get locked, so a plain reload leaves
                    // all three buttons enabled.
                    if (isExportingXml) btnExportXML.Enabled = false;
                    if (isViewingPdf) btnViewPDF.Enabled = false;
                    if (isExportingPdf) btnExportPDF.Enabled = false;
                    break;

                case "Success":
                    // The master view binds to table 0. The detail level is bound to the relation
                    // named "Details", so detail rows appear only if the received DataSet defines
                    // that relation.
                    dataSet = (DataSet)e.Obj;
                    gridControlData.DataSource = dataSet.Tables[0];
                    gridControlData.RefreshDataSource();

                    gridViewMaster.BestFitColumns();
                    gridViewDetail.BestFitColumns();
                    break;

                case "Exit":
                    // The bar is filled and repainted, then held for one second before the
                    // blocking message box. After that, every flag still set is released with its
                    // button.
                    loadingSplash.SetProgressValue(100);
                    loadingSplash.Refresh();

                    Thread.Sleep(1000);

                    MessageBox.Show("Relación de comprobantes actualizada completamente", "Información del sistema", MessageBoxButtons.OK, MessageBoxIcon.Information);

                    if (isExportingXml)
                    {
                        btnExportXML.Enabled = true;
                        isExportingXml = false;
                    }

                    if (isViewingPdf)
                    {
                        btnViewPDF.Enabled = true;
                        isViewingPdf = false;
                    }

                    if (isExportingPdf)
                    {
                        btnExportPDF.Enabled = true;
                        isExportingPdf = false;
                    }
                    break;

                // Only a "ViewPDF" value releases the View PDF button here. The export flags and
                // buttons keep their state until "Exit" or an error step.
                case "Reconnect":
                    if (e.StrValue == "ViewPDF")
                    {
                        btnViewPDF.Enabled = true;
                        isViewingPdf = false;
                    }

                    bEnableEvents = true;
                    loadingSplash.Hide();
                    break;

                case "General":
                    MessageBox.Show(e.MssgGral, "Información del sistema", MessageBoxButtons.OK, MessageBoxIcon.Information);
                    break;

                // Shows MssgGral with an error icon, then releases every active flag and button,
                // as "Exit" does.
                case "Error":
                    MessageBox.Show(e.MssgGral, "Información del sistema", MessageBoxButtons.OK, MessageBoxIcon.Error);

                    if (isExportingXml)
                    {
                        btnExportXML.Enabled = true;
                        isExportingXml = false;
                    }

                    if (isViewingPdf)
                    {
                        btnViewPDF.Enabled = true;
                        isViewingPdf = false;
                    }

                    if (isExportingPdf)
                    {
                        btnExportPDF.Enabled = true;
                        isExportingPdf = false;
                    }
                    break;

                // Same release as "Error", but the text comes from StrValue and appears in a
                // message box with no title or icon.
                case "Error1":
                    MessageBox.Show(e.StrValue);

                    if (isExportingXml)
                    {
                        btnExportXML.Enabled = true;
                        isExportingXml = false;
                    }

                    if (isViewingPdf)
                    {
                        btnViewPDF.Enabled = true;
                        isViewingPdf = false;
                    }

                    if (isExportingPdf)
                    {
                        btnExportPDF.Enabled = true;
                        isExportingPdf = false;
                    }
                    break;

                // ObjList is read by position: index 0 is the report option, index 1 an ArrayList
                // of report data and index 2 a consecutive number. After the report runs, the QR
                // code is deleted using 99 and that consecutive. A wrong element type throws and
                // is caught below.
                case "DisplayQRCode":
                    CLS_QRCodeBAL qrcodeBAL = new CLS_QRCodeBAL();
                    List<object> objList = e.ObjList;

                    int iOpcion = Convert.ToInt32(objList[0]);
                    ArrayList list = (ArrayList)objList[1];
                    int iConsecutivo = Convert.ToInt32(objList[2]);

                    new CLS_Report().PerformReport(iOpcion, list, 0);

                    qrcodeBAL.DeleteQRCode(99, iConsecutivo);
                    break;
            }
        }
        catch (Exception ex)
        {
            MessageBox.Show(ex.Message);
        }
    }

    #endregion

    #region Private Methods

    /// <summary>
    /// Builds the fixed descriptor that configures the business object in Load. It marks the
    /// process as started from a form (FORM true) rather than automatically. SERVER0 is false and
    /// the IP is empty.
    /// </summary>
    private CLS_LorvavexProcess_Info CreateProcessInfo()
    {
        return new CLS_LorvavexProcess_Info()
        {
            Id = 1,
            PROCESSID = "{6a885cf7-3f09-42d7-bc8d-534a1992482b}",
            MODULE = "Comprobantes",
            NAME = "General Comprobantes",
            DESCRIPTION = "Descarga de comprobantes fiscales",
            ISAUTO = false,
            SERVER0 = false,
            FORM = true,
            SERVER0IP = "",
            SERVER0PORT = 3578
        };
    }

    #endregion

    #region Designer

    /// <summary>
    /// Releases the designer components container before the base form cleans up.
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
    /// Sets up the ribbon buttons and the grid. The detail view is attached as a child level
    /// through the "Details" relation. The master view is read-only, always shows the find panel
    /// and has a footer and a count group summary. Button Ids 9 to 14 stay below MaxItemId 15, and
    /// each button's LargeImageIndex points into largeImageCollection.
    /// </summary>
    private void InitializeComponent()
    {
        components = new System.ComponentModel.Container();
        DevExpress.XtraGrid.GridLevelNode gridLevelNode1 = new DevExpress.XtraGrid.GridLevelNode();
        System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(InvoicesForm2));
        gridViewDetail = new GridView();
        gridControlData = new DevExpress.XtraGrid.GridControl();
        gridViewMaster = new GridView();
        largeImageCollection = new DevExpress.Utils.ImageCollection(components);
        ribbonPage = new DevExpress.XtraBars.Ribbon.RibbonPage();
        ribbonPageGroup = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
        btnDownload = new DevExpress.XtraBars.BarButtonItem();
        btnExportXML = new DevExpress.XtraBars.BarButtonItem();
        btnViewPDF = new DevExpress.XtraBars.BarButtonItem();
        btnExportPDF = new DevExpress.XtraBars.BarButtonItem();
        btnEMail = new DevExpress.XtraBars.BarButtonItem();
        btnExportToExcel = new DevExpress.XtraBars.BarButtonItem();
        ((System.ComponentModel.ISupportInitialize)(RibbonControl)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(ClientPanel)).BeginInit();
        ClientPanel.SuspendLayout();
        ((System.ComponentModel.ISupportInitialize)(GeneralSmallImageCollection)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(RepositoryItemProgressBar1)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(gridViewDetail)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(gridControlData)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(gridViewMaster)).BeginInit();
        ((System.ComponentModel.ISupportInitialize)(largeImageCollection)).BeginInit();
        SuspendLayout();
        // 
        // RibbonControl
        // 
        RibbonControl.ExpandCollapseItem.Id = 0;
        RibbonControl.Items.AddRange(new DevExpress.XtraBars.BarItem[] {
        btnDownload,
        btnExportXML,
        btnViewPDF,
        btnExportPDF,
        btnExportToExcel,
        btnEMail});
        RibbonControl.LargeImages = largeImageCollection;
        RibbonControl.MaxItemId = 15;
        RibbonControl.Pages.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPage[] {
        ribbonPage});
        RibbonControl.Size = new System.Drawing.Size(800, 130);
        RibbonControl.Toolbar.ShowCustomizeItem = false;
        // 
        // ClientPanel
        // 
        ClientPanel.Controls.Add(gridControlData);
        ClientPanel.Location = new System.Drawing.Point(0, 130);
        ClientPanel.Size = new System.Drawing.Size(800, 289);
        // 
        // GeneralSmallImageCollection
        // 
        GeneralSmallImageCollection.ImageStream = ((DevExpress.Utils.ImageCollectionStreamer)(resources.GetObject("GeneralSmallImageCollection.ImageStream")));
        GeneralSmallImageCollection.Images.SetKeyName(0, "browse_file_dlg_16x16.gif");
        GeneralSmallImageCollection.Images.SetKeyName(1, "carrot_16x16.gif");
        GeneralSmallImageCollection.Images.SetKeyName(2, "copy_16x16.gif");
        GeneralSmallImageCollection.Images.SetKeyName(3, "winrar_16x16.gif");
        GeneralSmallImageCollection.Images.SetKeyName(4, "Excel_2013_16x16.gif");
        // 
        // gridViewDetail
        // 
        gridViewDetail.GridControl = gridControlData;
        gridViewDetail.Name = "GridViewDetail";
        // 
        // gridControlData
        // 
        gridControlData.Dock = System.Windows.Forms.DockStyle.Fill;
        gridLevelNode1.LevelTemplate = gridViewDetail;
        gridLevelNode1.RelationName = "Details";
        gridControlData.LevelTree.Nodes.AddRange(new DevExpress.XtraGrid.GridLevelNode[] {
        gridLevelNode1});
        gridControlData.Location = new System.Drawing.Point(0, 0);
        gridControlData.MainView = gridViewMaster;
        gridControlData.MenuManager = RibbonControl;
        gridControlData.Name = "GridControlData";
        gridControlData.Size = new System.Drawing.Size(800, 289);
        gridControlData.TabIndex = 0;
        gridControlData.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
        gridViewMaster,
        gridViewDetail});
        // 
        // gridViewMaster
        // 
        gridViewMaster.GridControl = gridControlData;
        gridViewMaster.GroupSummary.AddRange(new DevExpress.XtraGrid.GridSummaryItem[] {
        new DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Count, "", null, "{0}")});
        gridViewMaster.Name = "GridViewMaster";
        gridViewMaster.OptionsBehavior.Editable = false;
        gridViewMaster.OptionsFind.AlwaysVisible = true;
        gridViewMaster.OptionsFind.FindMode = DevExpress.XtraEditors.FindMode.Always;
        gridViewMaster.OptionsPrint.AutoWidth = false;
        gridViewMaster.OptionsView.ColumnAutoWidth = false;
        gridViewMaster.OptionsView.ShowFooter = true;
        // 
        // largeImageCollection
        // 
        largeImageCollection.ImageSize = new System.Drawing.Size(32, 32);
        largeImageCollection.ImageStream = ((DevExpress.Utils.ImageCollectionStreamer)(resources.GetObject("ahj.ImageStream")));
        largeImageCollection.Images.SetKeyName(0, "attachment.png");
        largeImageCollection.Images.SetKeyName(1, "Cleanup_32x32.png");
        largeImageCollection.Images.SetKeyName(2, "cust-com.png");
        largeImageCollection.Images.SetKeyName(3, "database_filter.png");
        largeImageCollection.Images.SetKeyName(4, "database_server.png");
        largeImageCollection.Images.SetKeyName(5, "edi_32x32.png");
        largeImageCollection.Images.SetKeyName(6, "export_to_excel.png");
        largeImageCollection.Images.SetKeyName(7, "export_to_pdf.png");
        largeImageCollection.Images.SetKeyName(8, "export_to_txt.png");
        largeImageCollection.Images.SetKeyName(9, "export_to_xls.png");
        largeImageCollection.Images.SetKeyName(10, "export_to_xml.png");
        largeImageCollection.Images.SetKeyName(11, "Resultado.png");
        largeImageCollection.Images.SetKeyName(12, "tasks_16x16.gif");
        largeImageCollection.Images.SetKeyName(13, "user-view-32.png");
        largeImageCollection.Images.SetKeyName(14, "Delete-icon.png");
        // 
        // ribbonPage
        // 
        ribbonPage.Groups.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPageGroup[] {
        ribbonPageGroup});
        ribbonPage.Name = "ribbonPage1";
        ribbonPage.Text = "Opciones";
        // 
        // ribbonPageGroup
        // 
        ribbonPageGroup.ItemLinks.Add(btnDownload);
        ribbonPageGroup.ItemLinks.Add(btnExportXML);
        ribbonPageGroup.ItemLinks.Add(btnViewPDF);
        ribbonPageGroup.ItemLinks.Add(btnExportPDF);
        ribbonPageGroup.ItemLinks.Add(btnEMail);
        ribbonPageGroup.ItemLinks.Add(btnExportToExcel);
        ribbonPageGroup.Name = "ribbonPageGroup1";
        ribbonPageGroup.Text = "Comprobantes";
        // 
        // btnDownload
        // 
        btnDownload.Caption = "Actualizar";
        btnDownload.Id = 9;
        btnDownload.ImageOptions.LargeImageIndex = 1;
        btnDownload.Name = "btnDownload";
        btnDownload.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
        btnDownload.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(btnDownload_ItemClick);
        // 
        // btnExportXML
        // 
        btnExportXML.Caption = "Exportar XML";
        btnExportXML.Id = 10;
        btnExportXML.ImageOptions.LargeImageIndex = 6;
        btnExportXML.Name = "btnExportXML";
        btnExportXML.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
        btnExportXML.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(btnExportXML_ItemClick);
        // 
        // btnViewPDF
        // 
        btnViewPDF.Caption = "Visualizar PDF";
        btnViewPDF.Id = 11;
        btnViewPDF.ImageOptions.LargeImageIndex = 10;
        btnViewPDF.Name = "btnViewPDF";
        btnViewPDF.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
        btnViewPDF.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(btnViewPDF_ItemClick);
        // 
        // btnExportPDF
        // 
        btnExportPDF.Caption = "Exportar PDF";
        btnExportPDF.Id = 12;
        btnExportPDF.ImageOptions.LargeImageIndex = 7;
        btnExportPDF.Name = "btnExportPDF";
        btnExportPDF.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
        btnExportPDF.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(btnExportPDF_ItemClick);
        // 
        // btnEMail
        // 
        btnEMail.Caption = "Enviar e-Mail";
        btnEMail.Id = 14;
        btnEMail.ImageOptions.LargeImageIndex = 13;
        btnEMail.Name = "btneMail";
        btnEMail.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
        btnEMail.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(btnEMail_ItemClick);
        // 
        // btnExportToExcel
        // 
        btnExportToExcel.Caption = "Exportar Excel";
        btnExportToExcel.Id = 13;
        btnExportToExcel.ImageOptions.LargeImageIndex = 14;
        btnExportToExcel.Name = "btnExportToExcel";
        btnExportToExcel.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
        btnExportToExcel.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(btnExportToExcel_ItemClick);
        // 
        // Fm_BS_XMLPDFDownload
        // 
        AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
        ClientSize = new System.Drawing.Size(800, 450);
        Name = "Fm_BS_XMLPDFDownload";
        Text = "Administrar y descargar comprobantes fiscales CFDI";
        Load += new System.EventHandler(InvoicesForm2_Load);
        ((System.ComponentModel.ISupportInitialize)(RibbonControl)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(ClientPanel)).EndInit();
        ClientPanel.ResumeLayout(false);
        ((System.ComponentModel.ISupportInitialize)(GeneralSmallImageCollection)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(RepositoryItemProgressBar1)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(gridViewDetail)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(gridControlData)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(gridViewMaster)).EndInit();
        ((System.ComponentModel.ISupportInitialize)(largeImageCollection)).EndInit();
        ResumeLayout(false);
        PerformLayout();
    }

    private System.ComponentModel.IContainer components;
    private BarButtonItem btnDownload;
    private BarButtonItem btnExportXML;
    private BarButtonItem btnViewPDF;
    private BarButtonItem btnExportPDF;
    private DevExpress.XtraBars.Ribbon.RibbonPage ribbonPage;
    private DevExpress.XtraBars.Ribbon.RibbonPageGroup ribbonPageGroup;
    private DevExpress.Utils.ImageCollection largeImageCollection;
    private DevExpress.XtraGrid.GridControl gridControlData;
    private GridView gridViewMaster;
    private BarButtonItem btnExportToExcel;
    private GridView gridViewDetail;
    private BarButtonItem btnEMail;

    #endregion
}
