/*
 * Shows a read-only grid of payment records and lets the user act on the rows ticked in a checkbox
 * column: show one record's detail result, download XML, view PDFs, download PDFs, or export the
 * grid to Excel. On load the form builds a fixed process descriptor, creates a ComprobantesBAL
 * from it, subscribes OnCallback and asks the BAL to load the table and id that were passed in
 * through the setters. The grid gets its data only when the BAL reports step "PE1" through that
 * callback, not from a return value. Each download or PDF action raises one of three flags before
 * starting background work in the BAL. OnCallback reads those flags to disable the matching ribbon
 * button while progress is shown, then re-enables it and clears the flag when a completion or
 * error step arrives.
 */
#region References
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.IO;
using System.Threading;

using System.Windows.Forms;

using DevExpress.Utils;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Views.Grid;

using LORVAVEX.MINETRA.WinForms;
using LORVAVEX.MINETRA.WinForms.Common;
using LORVAVEX.MINETRA.WinForms.Common.Classes;
using LORVAVEX.MINETRA.WinForms.eBook;

using LORVAVEX.PROCNASA.BackgroundTask;
using LORVAVEX.EVRERA.Controls;

using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects;
using static LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.CLS_Enums_Info;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.Process;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.Comprobantes;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer;
#endregion

public sealed class InvoicesForm : eBookGeneralRibbonForm
{
   #region ConstructorDeclarations

   #region Declarations
   #region Controls
   private CTRL_LoadingSplash CTRLLoading;
   private System.ComponentModel.IContainer components;
   private BarButtonItem barButtonItemGenerateDocuments;
   private BarButtonItem barButtonItemXml;
   private BarButtonItem barButtonItemGenerarPDF;
   private BarButtonItem barButtonItemDescargarPDF;
   private RibbonPage ribbonPage1;
   private RibbonPageGroup ribbonPageGroup1;
   private ImageCollection LargeImageCollection;
   private BarButtonItem barButtonItemExportToExcel;
   private GridControl LORVAVEXGridControl1;
   private GridView LORVAVEXGridView1;
   #endregion

   #region Objects
   /// <summary>
   /// Created in ComprobantesForm_Load over the grid view, so it is null until Load has run; every
   /// action handler checks for that before reading the selection.
   /// </summary>
   private GridCheckBoxRowSelector GridCheckBoxRowSelector;
   #endregion

   #region Variables
   /// <summary>
   /// ComprobantesForm_Load replaces this instance with one built from getProcessInfo. Only that
   /// replacement has OnCallback attached, so the Start calls in the handlers report progress to
   /// the form only after Load.
   /// </summary>
   private ComprobantesBAL ComprobantesBAL = new ComprobantesBAL();

   /// <summary>
   /// Records which action started the current background run. Each flag is set just before its
   /// Start call and cleared in that handler's catch or by callback steps PB3, PE5 or PE6 (PE3 also
   /// clears bGeneratePDF).
   /// </summary>
   private Boolean bGenerateZip;
   private bool bGeneratePDF;
   private bool bGeneratePDF2;

   /// <summary>
   /// _DSInvoiceList and _FromForm are handed to LoadPayment once, during Load. _CFDModule goes to
   /// every BAL call. _ModuleTag chooses the direction passed to the PDF actions.
   /// </summary>
   private System.Data.DataTable _DSInvoiceList;
   private string _FromForm;
   private InvoicesModule _CFDModule;
   private string _ModuleTag;
   #endregion
   #endregion

   #region PublicMethods
   /// <summary>
   /// Load reads these values a single time, so they must be set before the form is shown to have
   /// any effect.
   /// </summary>
   public DataTable GetDataTable() { return _DSInvoiceList; }
   public void SetDataTable(DataTable value) { _DSInvoiceList = value; }
   public string GetPaymentId() { return _FromForm; }
   public void SetPaymentId(string value) { _FromForm = value; }
   public InvoicesModule GetModule() { return _CFDModule; }
   public void SetModule(InvoicesModule value) { _CFDModule = value; }
   public string GetDirectionName() { return _ModuleTag; }
   public void SetDirectionName(string value) { _ModuleTag = value; }
   #endregion

   #region ClassConstructors
   /// <summary>
   /// InvoicesForm constructor
   /// </summary>
   public InvoicesForm()
   {
      InitializeComponent();
   }
   #endregion
   #endregion
   #region Methods

   #region Event Handlers
   /// <summary>
   /// The order matters: the splash control is used by the PB0 step, and the callback is subscribed
   /// before LoadPayment, so progress and the PE1 result raised during loading can reach the form.
   /// </summary>
   private void ComprobantesForm_Load(object sender, EventArgs e)
   {
      FormNameBarStaticItem.Caption = Name;

      GridCheckBoxRowSelector = new GridCheckBoxRowSelector(this.LORVAVEXGridView1);
      CTRLLoading = new CTRL_LoadingSplash(this);

      #region Invoke BAL
      CLS_LorvavexProcess_Info tmpProcessInfo = getProcessInfo();
      ComprobantesBAL = new ComprobantesBAL(tmpProcessInfo);
      ComprobantesBAL.OnCallback += new ComprobantesBAL.Callback(OnCallback);

      ComprobantesBAL.LoadPayment(GetDataTable(), GetPaymentId());
      #endregion

      // Fits the columns of whatever the grid holds when LoadPayment returns; the PE1 step fits
      // them again once the table is bound.
      LORVAVEXGridView1.BestFitColumns();
   }
   /// <summary>
   /// The detail view needs exactly one ticked row. No rows shows the checkbox prompt, and two or
   /// more ask for a single invoice. The ROOTID column is parsed as an int, so a non-numeric value
   /// throws and is shown by the catch below.
   /// </summary>
   private void barButtonItemGenerateDocuments_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
   {
      try
      {
         if (GridCheckBoxRowSelector != null)
         {
            if (GridCheckBoxRowSelector.SelectedCount == 0)//No hay filas seleccionadas
            {
               MessageBox.Show("SELECCIONA DESDE LA CASILLA DE VERIFICACIÓN \"Generar doctos.\", POR FAVOR.\n", "EVRERA", MessageBoxButtons.OK, MessageBoxIcon.Information);
            }
            else if (GridCheckBoxRowSelector.SelectedCount == 1)
            {
               ResultXmlViewerForm frmDetalle = new ResultXmlViewerForm();
               // A separate instance with no process info and no callback attached; only its
               // synchronous GetResult return value is used.
               ComprobantesBAL _ComprobantesBAL = new ComprobantesBAL();
               CLS_ResultInfo infoResultado = new CLS_ResultInfo();
               int iIDFactura;

               DataRowView DataRows = GridCheckBoxRowSelector.GetSelectedRow(0) as DataRowView;
               iIDFactura = Convert.ToInt32(DataRows["ROOTID"].ToString());

               infoResultado = _ComprobantesBAL.GetResult(iIDFactura, GetModule());

               frmDetalle.SetResultInfo(infoResultado);
               frmDetalle.ShowDialog();
            }
            else
               MessageBox.Show("SELECCIONA UNA SOLA FACTURA, POR FAVOR.\n", "EVRERA", MessageBoxButtons.OK, MessageBoxIcon.Information);
         }
         else
            MessageBox.Show("SELECCIONA DESDE LA CASILLA DE VERIFICACIÓN \"Generar doctos.\", POR FAVOR.\n", "EVRERA", MessageBoxButtons.OK, MessageBoxIcon.Information);
      }
      catch (Exception excp)
      {
         MessageBox.Show(excp.Message, "EVRERA: Eror", MessageBoxButtons.OK, MessageBoxIcon.Information);
      }
   }
   private void barButtonItemXml_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
   {
      try
      {
         if (GridCheckBoxRowSelector != null)
         {
            if (GridCheckBoxRowSelector.SelectedCount == 0)//No hay filas seleccionadas
            {
               MessageBox.Show("SELECCIONA DESDE LA CASILLA DE VERIFICACIÓN \"Generar doctos.\", POR FAVOR.\n", "EVRERA", MessageBoxButtons.OK, MessageBoxIcon.Information);
            }
            else if (GridCheckBoxRowSelector.SelectedCount > 0)
            {
               string sDowloadPath = string.Empty;
               SaveFileDialog saveFileDialog1 = new SaveFileDialog();

               saveFileDialog1.FileName = "Todos";

               // Only the folder of the chosen file name is kept. If the dialog is cancelled,
               // no download is started.
               if (saveFileDialog1.ShowDialog() != DialogResult.OK)
                  return;
               sDowloadPath = Path.GetDirectoryName(saveFileDialog1.FileName);

               // Set before the Start call so the PB0 step knows to disable this button while the
               // download runs.
               bGenerateZip = true;
               ComprobantesBAL.StartDownloadXML(GridCheckBoxRowSelector, GetModule(), sDowloadPath);
            }
         }
         else
            MessageBox.Show("SELECCIONA DESDE LA CASILLA DE VERIFICACIÓN \"Generar doctos.\", POR FAVOR.\n", "EVRERA", MessageBoxButtons.OK, MessageBoxIcon.Information);
      }
      catch (Exception excp)
      {
         // If starting the download throws, the flag is cleared and the button re-enabled, in case
         // a PB0 step already disabled it.
         bGenerateZip = false;
         barButtonItemXml.Enabled = true;
         MessageBox.Show(excp.Message, "EVRERA: Eror", MessageBoxButtons.OK, MessageBoxIcon.Information);
      }
   }
   /// <summary>
   /// Starts background PDF viewing for the ticked rows, with no folder prompt.
   /// </summary>
   private void barButtonItemGenerarPDF_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
   {
      try
      {
         if (GridCheckBoxRowSelector != null)
         {
            if (GridCheckBoxRowSelector.SelectedCount == 0)//No hay filas seleccionadas
            {
               MessageBox.Show("SELECCIONA DESDE LA CASILLA DE VERIFICACIÓN \"Generar doctos.\", POR FAVOR.\n", "EVRERA", MessageBoxButtons.OK, MessageBoxIcon.Information);
            }
            else if (GridCheckBoxRowSelector.SelectedCount > 0)
            {
               bGeneratePDF = true;
               // A tag of "RECEIVEDPAYMENTS" gives eCFDDirection.EMITIDO; any other value, null
               // included, gives RECIBIDO.
               ComprobantesBAL.StartViewPDF(GridCheckBoxRowSelector, GetModule(), GetDirectionName() == "RECEIVEDPAYMENTS" ? eCFDDirection.EMITIDO : eCFDDirection.RECIBIDO);
            }
         }
         else
            MessageBox.Show("SELECCIONA DESDE LA CASILLA DE VERIFICACIÓN \"Generar doctos.\", POR FAVOR.\n", "EVRERA", MessageBoxButtons.OK, MessageBoxIcon.Information);
      }
      catch (Exception excp)
      {
         bGeneratePDF = false;
         barButtonItemGenerarPDF.Enabled = true;
         MessageBox.Show(excp.Message, "EVRERA: Eror", MessageBoxButtons.OK, MessageBoxIcon.Information);
      }
   }
   /// <summary>
   /// Uses the folder choice of the XML handler together with the direction rule of the Ver PDF
   /// handler, tracked by its own flag bGeneratePDF2.
   /// </summary>
   private void barButtonItemDescargarPDF_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
   {
      try
      {
         if (GridCheckBoxRowSelector != null)
         {
            if (GridCheckBoxRowSelector.SelectedCount == 0)//No hay filas seleccionadas
            {
               MessageBox.Show("SELECCIONA DESDE LA CASILLA DE VERIFICACIÓN \"Generar doctos.\", POR FAVOR.\n", "EVRERA", MessageBoxButtons.OK, MessageBoxIcon.Information);
            }
            else if (GridCheckBoxRowSelector.SelectedCount > 0)
            {
               string sDowloadPath = string.Empty;
               SaveFileDialog saveFileDialog1 = new SaveFileDialog();

               saveFileDialog1.FileName = "Todos";

               if (saveFileDialog1.ShowDialog() != DialogResult.OK)
                  return;
               sDowloadPath = Path.GetDirectoryName(saveFileDialog1.FileName);

               bGeneratePDF2 = true;
               ComprobantesBAL.StartDownLoadPDF(GridCheckBoxRowSelector, GetModule(), sDowloadPath, GetDirectionName() == "RECEIVEDPAYMENTS" ? eCFDDirection.EMITIDO : eCFDDirection.RECIBIDO);
            }
         }
         else
            MessageBox.Show("SELECCIONA DESDE LA CASILLA DE VERIFICACIÓN \"Generar doctos.\", POR FAVOR.\n", "EVRERA", MessageBoxButtons.OK, MessageBoxIcon.Information);
      }
      catch (Exception excp)
      {
         bGeneratePDF2 = false;
         barButtonItemDescargarPDF.Enabled = true;
         MessageBox.Show(excp.Message, "EVRERA: Eror", MessageBoxButtons.OK, MessageBoxIcon.Information);
      }
   }
   private void barButtonItemExportToExcel_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
   {
      // RowCount counts the rows the view currently shows, so a find-panel filter that hides every
      // row also blocks the export.
      if (LORVAVEXGridView1.RowCount > 0)
      {
         CLS_Excel.ExportAndOpenExcelFile(this.LORVAVEXGridControl1);
      }
      else
         MessageBox.Show("NO HAY REGISTROS POR PROCESAR, FAVOR DE REVISAR.\n", "PROCESO: Comprobantes", MessageBoxButtons.OK, MessageBoxIcon.Information);
   }
   #endregion

   #region UserMethods
   #region Callback
   /// <summary>
   /// Callback para procesos asincrónos
   /// </summary>
   /// <param name="sender"></param>
   /// <param name="Resultado"></param>
   private void OnCallback(object sender, CLS_BackgroundResponseInfo Resultado)
   {
      // Dispatches on the step code sent by the BAL's background work. Unknown codes are ignored,
      // and any exception in a step is shown in a message box instead of propagating back to the
      // BAL.
      try
      {
         switch (Resultado.StepCustom)
         {
            case "PB0"://--------------------------------------------------Mostrar el avance del proceso
               // bEnableEvents stays false until a PE3 step arrives; only flagged buttons are
               // disabled, so a plain load leaves the ribbon enabled.
               this.bEnableEvents = false;
               this.CTRLLoading.Show(Resultado.MssgGral, Resultado.MssgDet);
               if (bGenerateZip)
                  this.barButtonItemXml.Enabled = false;

               if (bGeneratePDF)
                  this.barButtonItemGenerarPDF.Enabled = false;

               if (bGeneratePDF2)
                  this.barButtonItemDescargarPDF.Enabled = false;
               break;

            case "PE1"://--------------------------------------------------Cargar pagos
               // The grid is bound here and nowhere else; BestFitColumns then sizes the columns to
               // the new data.
               this.LORVAVEXGridControl1.DataSource = Resultado.TableValue;
               this.LORVAVEXGridControl1.RefreshDataSource();
               this.LORVAVEXGridView1.BestFitColumns();
               this.LORVAVEXGridView1.BestFitColumns();
               break;

            case "PB3":
               // Refresh repaints the bar at 100 before Thread.Sleep blocks the calling thread for
               // one second. The completion message follows, then every flagged button is
               // released.
               this.CTRLLoading.SetProgressValue(100);
               this.CTRLLoading.Refresh();
               Thread.Sleep(1000);
               MessageBox.Show("SE TERMINO DE DESCARGAR LOS DODCUMENTOS DE PAGOS.", "EVRERA", MessageBoxButtons.OK, MessageBoxIcon.Information);
               if (bGenerateZip)
               {
                  this.barButtonItemXml.Enabled = true;
                  bGenerateZip = false;
               }

               if (bGeneratePDF)
               {
                  this.barButtonItemGenerarPDF.Enabled = true;
                  bGeneratePDF = false;
               }

               if (bGeneratePDF2)
               {
                  this.barButtonItemDescargarPDF.Enabled = true;
                  bGeneratePDF2 = false;
               }
               break;

            // Hides the splash and restores bEnableEvents. Only when StrValue is "End" does it
            // release the Ver PDF button; the other two flags are left for PB3, PE5 or PE6 to
            // clear.
            case "PE3":
               if (Resultado.StrValue == "End")
               {
                  this.barButtonItemGenerarPDF.Enabled = true;
                  bGeneratePDF = false;
               }
               this.bEnableEvents = true;
               this.CTRLLoading.Hide();
               break;

            // Informational message only; no flags or buttons change.
            case "PE4":
               MessageBox.Show(Resultado.MssgGral, "EVRERA", MessageBoxButtons.OK, MessageBoxIcon.Information);
               break;

            // Shows the error text, then releases every flagged button so the user can retry.
            case "PE5":
               MessageBox.Show(Resultado.MssgGral, "EVRERA", MessageBoxButtons.OK, MessageBoxIcon.Hand);
               if (bGenerateZip)
               {
                  this.barButtonItemXml.Enabled = true;
                  bGenerateZip = false;
               }

               if (bGeneratePDF)
               {
                  this.barButtonItemGenerarPDF.Enabled = true;
                  bGeneratePDF = false;
               }

               if (bGeneratePDF2)
               {
                  this.barButtonItemDescargarPDF.Enabled = true;
                  bGeneratePDF2 = false;
               }
               break;

            case "PE6":
               // Shows the detail text carried in StrValue rather than MssgGral, then releases
               // flagged buttons just like PE5.
               MessageBox.Show(Resultado.StrValue);//--------------->Mensaje detalle
               if (bGenerateZip)
               {
                  this.barButtonItemXml.Enabled = true;
                  bGenerateZip = false;
               }

               if (bGeneratePDF)
               {
                  this.barButtonItemGenerarPDF.Enabled = true;
                  bGeneratePDF = false;
               }

               if (bGeneratePDF2)
               {
                  this.barButtonItemDescargarPDF.Enabled = true;
                  bGeneratePDF2 = false;
               }
               break;

            case "PE7":
               // ObjList is read by position: [0] is an account id convertible to int, [1] is an
               // ArrayList of payments, and [2] is an invoice id. Any other layout throws and ends
               // in the catch.
               CLS_QRCodeBAL oQRCodeBAL = new CLS_QRCodeBAL();
               List<object> oLista = Resultado.ObjList;

               int _iIDCuenta = Convert.ToInt32(oLista[0]);
               ArrayList _alPaymets = (ArrayList)oLista[1];
               int _nIDFactura = Convert.ToInt32(oLista[2]);

               // The report is produced first, and the QR code for that invoice is deleted
               // afterwards.
               new CLS_Report().PerformReport(_iIDCuenta, _alPaymets, 0);

               oQRCodeBAL.DeleteQRCode(99, _nIDFactura);
               break;
         }
      }
      catch (Exception e)
      {
         MessageBox.Show(e.Message);
      }
   }
   /// <summary>
   /// Builds a fixed descriptor for the BAL. Only SERVER0IP comes from global configuration; all
   /// the other values are constants.
   /// </summary>
   private CLS_LorvavexProcess_Info getProcessInfo()
   {
      return new CLS_LorvavexProcess_Info()
      {
         Id = 1,
         PROCESSID = "ProcesoComprobantes",
         MODULE = "OTROS",
         NAME = "Comprobantes",
         DESCRIPTION = "Fenvavan",
         ISAUTO = false,
         SERVER0 = false,
         FORM = true,
         SERVER0IP = LORVAVEX.PROCNASA.GLOBAL.CONFIG.SERVER0IP,
         SERVER0PORT = 3578
      };
   }
   #endregion
   #endregion
   #endregion

   #region Designer
   /// <summary>
   /// Disposes the designer container, which owns the large image collection created with it.
   /// </summary>
   protected override void Dispose(bool disposing)
   {
      if (disposing && components != null)
      {
         components.Dispose();
      }
      base.Dispose(disposing);
   }

   /// <summary>
   /// Adds five ribbon buttons with Ids 9 to 13 to a single group, so MaxItemId is 14. It wires
   /// each button's ItemClick and the form's Load to the handlers above, and makes the grid
   /// read-only with the find panel always visible and a footer shown.
   /// </summary>
   private void InitializeComponent()
   {
      this.components = new System.ComponentModel.Container();
      ComponentResourceManager resources = new ComponentResourceManager(typeof(InvoicesForm));
      this.ribbonPage1 = new RibbonPage();
      this.ribbonPageGroup1 = new RibbonPageGroup();
      this.barButtonItemGenerateDocuments = new BarButtonItem();
      this.barButtonItemXml = new BarButtonItem();
      this.barButtonItemGenerarPDF = new BarButtonItem();
      this.barButtonItemDescargarPDF = new BarButtonItem();
      this.barButtonItemExportToExcel = new BarButtonItem();
      this.LargeImageCollection = new ImageCollection(this.components);
      this.LORVAVEXGridControl1 = new GridControl();
      this.LORVAVEXGridView1 = new GridView();
      ((ISupportInitialize)(this.RibbonControl)).BeginInit();
      ((ISupportInitialize)(this.ClientPanel)).BeginInit();
      this.ClientPanel.SuspendLayout();
      ((ISupportInitialize)(this.GeneralSmallImageCollection)).BeginInit();
      ((ISupportInitialize)(this.RepositoryItemProgressBar1)).BeginInit();
      ((ISupportInitialize)(this.LargeImageCollection)).BeginInit();
      ((ISupportInitialize)(this.LORVAVEXGridControl1)).BeginInit();
      ((ISupportInitialize)(this.LORVAVEXGridView1)).BeginInit();
      this.SuspendLayout();
      // 
      // RibbonControl
      // 
      this.RibbonControl.ExpandCollapseItem.Id = 0;
      this.RibbonControl.Items.AddRange(new BarItem[] {
         this.barButtonItemGenerateDocuments,
         this.barButtonItemXml,
         this.barButtonItemGenerarPDF,
         this.barButtonItemDescargarPDF,
         this.barButtonItemExportToExcel});
      this.RibbonControl.LargeImages = this.LargeImageCollection;
      this.RibbonControl.MaxItemId = 14;
      this.RibbonControl.Pages.AddRange(new RibbonPage[] {
         this.ribbonPage1});
      this.RibbonControl.Size = new Size(790, 130);
      this.RibbonControl.Toolbar.ShowCustomizeItem = false;
      // 
      // ClientPanel
      // 
      this.ClientPanel.Controls.Add(this.LORVAVEXGridControl1);
      this.ClientPanel.Location = new Point(0, 130);
      this.ClientPanel.Size = new Size(790, 438);
      // 
      // GeneralSmallImageCollection
      // 
      this.GeneralSmallImageCollection.ImageStream = ((ImageCollectionStreamer)(resources.GetObject("GeneralSmallImageCollection.ImageStream")));
      this.GeneralSmallImageCollection.Images.SetKeyName(0, "image0");
      this.GeneralSmallImageCollection.Images.SetKeyName(1, "image1");
      this.GeneralSmallImageCollection.Images.SetKeyName(2, "image2");
      this.GeneralSmallImageCollection.Images.SetKeyName(3, "image3");
      this.GeneralSmallImageCollection.Images.SetKeyName(4, "image4");
      // 
      // ribbonPage1
      // 
      this.ribbonPage1.Groups.AddRange(new RibbonPageGroup[] {
         this.ribbonPageGroup1});
      this.ribbonPage1.Name = "ribbonPage1";
      this.ribbonPage1.Text = "Comprobantes";
      // 
      // ribbonPageGroup1
      // 
      this.ribbonPageGroup1.ItemLinks.Add(this.barButtonItemGenerateDocuments);
      this.ribbonPageGroup1.ItemLinks.Add(this.barButtonItemXml);
      this.ribbonPageGroup1.ItemLinks.Add(this.barButtonItemGenerarPDF);
      this.ribbonPageGroup1.ItemLinks.Add(this.barButtonItemDescargarPDF);
      this.ribbonPageGroup1.ItemLinks.Add(this.barButtonItemExportToExcel);
      this.ribbonPageGroup1.Name = "ribbonPageGroup1";
      this.ribbonPageGroup1.Text = "Acciones";
      // 
      // barButtonItemGenerateDocuments
      // 
      this.barButtonItemGenerateDocuments.Caption = "Detalle";
      this.barButtonItemGenerateDocuments.Id = 9;
      this.barButtonItemGenerateDocuments.ImageOptions.LargeImageIndex = 1;
      this.barButtonItemGenerateDocuments.Name = "barButtonItemGenerateDocuments";
      this.barButtonItemGenerateDocuments.RibbonStyle = RibbonItemStyles.Large;
      this.barButtonItemGenerateDocuments.ItemClick += new ItemClickEventHandler(this.barButtonItemGenerateDocuments_ItemClick);
      // 
      // barButtonItemXml
      // 
      this.barButtonItemXml.Caption = "Descargar XML";
      this.barButtonItemXml.Id = 10;
      this.barButtonItemXml.ImageOptions.LargeImageIndex = 6;
      this.barButtonItemXml.Name = "barButtonItemXml";
      this.barButtonItemXml.RibbonStyle = RibbonItemStyles.Large;
      this.barButtonItemXml.ItemClick += new ItemClickEventHandler(this.barButtonItemXml_ItemClick);
      // 
      // barButtonItemGenerarPDF
      // 
      this.barButtonItemGenerarPDF.Caption = "Ver PDF";
      this.barButtonItemGenerarPDF.Id = 11;
      this.barButtonItemGenerarPDF.ImageOptions.LargeImageIndex = 10;
      this.barButtonItemGenerarPDF.Name = "barButtonItemGenerarPDF";
      this.barButtonItemGenerarPDF.RibbonStyle = RibbonItemStyles.Large;
      this.barButtonItemGenerarPDF.ItemClick += new ItemClickEventHandler(this.barButtonItemGenerarPDF_ItemClick);
      // 
      // barButtonItemDescargarPDF
      // 
      this.barButtonItemDescargarPDF.Caption = "Descargar PDF";
      this.barButtonItemDescargarPDF.Id = 12;
      this.barButtonItemDescargarPDF.ImageOptions.LargeImageIndex = 7;
      this.barButtonItemDescargarPDF.Name = "barButtonItemDescargarPDF";
      this.barButtonItemDescargarPDF.RibbonStyle = RibbonItemStyles.Large;
      this.barButtonItemDescargarPDF.ItemClick += new ItemClickEventHandler(this.barButtonItemDescargarPDF_ItemClick);
      // 
      // barButtonItemExportToExcel
      // 
      this.barButtonItemExportToExcel.Caption = "Exportar a Excel";
      this.barButtonItemExportToExcel.Id = 13;
      this.barButtonItemExportToExcel.ImageOptions.LargeImageIndex = 14;
      this.barButtonItemExportToExcel.Name = "barButtonItemExportToExcel";
      this.barButtonItemExportToExcel.ItemClick += new ItemClickEventHandler(this.barButtonItemExportToExcel_ItemClick);
      // 
      // LargeImageCollection
      // 
      this.LargeImageCollection.ImageSize = new Size(32, 32);
      this.LargeImageCollection.ImageStream = ((ImageCollectionStreamer)(resources.GetObject("LargeImageCollection.ImageStream")));
      this.LargeImageCollection.Images.SetKeyName(0, "image0");
      this.LargeImageCollection.Images.SetKeyName(1, "image1");
      this.LargeImageCollection.Images.SetKeyName(2, "image2");
      this.LargeImageCollection.Images.SetKeyName(3, "image3");
      this.LargeImageCollection.Images.SetKeyName(4, "image4");
      this.LargeImageCollection.Images.SetKeyName(5, "image5");
      this.LargeImageCollection.Images.SetKeyName(6, "image6");
      this.LargeImageCollection.Images.SetKeyName(7, "image7");
      this.LargeImageCollection.Images.SetKeyName(8, "image8");
      this.LargeImageCollection.Images.SetKeyName(9, "image9");
      this.LargeImageCollection.Images.SetKeyName(10, "image10");
      this.LargeImageCollection.Images.SetKeyName(11, "image11");
      this.LargeImageCollection.Images.SetKeyName(12, "image12");
      this.LargeImageCollection.Images.SetKeyName(13, "image13");
      this.LargeImageCollection.Images.SetKeyName(14, "image14");
      // 
      // LORVAVEXGridControl1
      // 
      this.LORVAVEXGridControl1.Dock = DockStyle.Fill;
      this.LORVAVEXGridControl1.Location = new Point(0, 0);
      this.LORVAVEXGridControl1.MainView = this.LORVAVEXGridView1;
      this.LORVAVEXGridControl1.MenuManager = this.RibbonControl;
      this.LORVAVEXGridControl1.Name = "LORVAVEXGridControl1";
      this.LORVAVEXGridControl1.Size = new Size(790, 438);
      this.LORVAVEXGridControl1.TabIndex = 0;
      this.LORVAVEXGridControl1.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
         this.LORVAVEXGridView1});
      // 
      // LORVAVEXGridView1
      // 
      this.LORVAVEXGridView1.GridControl = this.LORVAVEXGridControl1;
      this.LORVAVEXGridView1.Name = "LORVAVEXGridView1";
      this.LORVAVEXGridView1.OptionsBehavior.Editable = false;
      this.LORVAVEXGridView1.OptionsFind.AlwaysVisible = true;
      this.LORVAVEXGridView1.OptionsView.ColumnAutoWidth = false;
      this.LORVAVEXGridView1.OptionsView.ShowFooter = true;
      // 
      // InvoicesForm
      // 
      this.AutoScaleDimensions = new SizeF(6F, 13F);
      this.AutoScaleMode = AutoScaleMode.Font;
      this.ClientSize = new Size(790, 599);
      this.Name = "InvoicesForm";
      this.Text = "Comprobantes";
      this.Load += new EventHandler(this.ComprobantesForm_Load);
      ((ISupportInitialize)(this.RibbonControl)).EndInit();
      ((ISupportInitialize)(this.ClientPanel)).EndInit();
      this.ClientPanel.ResumeLayout(false);
      ((ISupportInitialize)(this.GeneralSmallImageCollection)).EndInit();
      ((ISupportInitialize)(this.RepositoryItemProgressBar1)).EndInit();
      ((ISupportInitialize)(this.LargeImageCollection)).EndInit();
      ((ISupportInitialize)(this.LORVAVEXGridControl1)).EndInit();
      ((ISupportInitialize)(this.LORVAVEXGridView1)).EndInit();
      this.ResumeLayout(false);
      this.PerformLayout();
   }
   #endregion
}
