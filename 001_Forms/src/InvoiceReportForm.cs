/*
 * Runs a report screen: loading or the reload button opens a node-selection dialog, and the chosen
 * table plus seven option values go to a verification object, which does the work and reports back
 * through its callback. The callback's step codes show and hide a loading splash, bind the result
 * table to the grid, and store two data sets for mailing. Sending mail needs loaded rows, a Yes
 * answer and a confirmed recipient dialog before those data sets go back to the verification
 * object. The Load handler must run first, because it creates the splash and the verification
 * object that the callback and buttons use.
 */
#nullable enable
using System;
using System.Collections.Generic;
using System.Data;
using System.Threading;
using System.Windows.Forms;

using DevExpress.XtraBars;
using DevExpress.XtraGrid.Views.Grid;

using LORVAVEX.PROCNASA.Controls;
using LORVAVEX.PROCNASA.BackgroundTask;

using LORVAVEX.MINETRA.WinForms;
using LORVAVEX.MINETRA.WinForms.Common.Classes;

using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.Process;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.Process;

public sealed partial class InvoiceReportForm : eBookGeneralRibbonForm
{

    #region [ ==== VARIABLE ==== ]

    /// <summary>
    /// Replaced on every load with the selection dialog's output table, even when that dialog is
    /// not accepted.
    /// </summary>
    private DataTable? dtGrid;
    /// <summary>
    /// dsMail and dsExcel are reset to empty data sets before each report run, then filled from
    /// items 0 and 1 of the object list in callback step "1"; sending mail passes both on.
    /// </summary>
    private DataSet? dsMail;
    private DataSet? dsExcel;
    private CTRL_LoadingSplash? ctrlLoadingSplash;
    /// <summary>
    /// Created once in the Load handler; its callback is wired to ResponseBackground.
    /// </summary>
    private CLS_VerificationLNBL? bVerificationLNBL;

    /// <summary>
    /// Seven report options, read when a report starts or mail is sent; until a setter is called
    /// each one holds its enum's default value.
    /// </summary>
    private CLS_Enums_Info.ArticleType RadioButton01;
    private CLS_Enums_Info.ConcentratedReport RadioButton02;
    private CLS_Enums_Info.InvoicesModule RadioButton03;
    private CLS_Enums_Info.SendMail RadioButton04;
    private CLS_Enums_Info.DeleteFile RadioButton05;
    private CLS_Enums_Info.OriginType RadioButton06;
    private CLS_Enums_Info.TotalInvoices RadioButton07;

    #endregion


    #region [ ==== VARIABLE ==== ]

    /// <summary>
    /// Each Get/Set pair below only reads or writes one option field, with no checks.
    /// </summary>
    public CLS_Enums_Info.ArticleType GetArticleType()
    {
        return this.RadioButton01;
    }

    public void SetArticleType(CLS_Enums_Info.ArticleType value)
    {
        this.RadioButton01 = value;
    }

    public CLS_Enums_Info.ConcentratedReport GetConcentratedReport()
    {
        return this.RadioButton02;
    }

    public void SetConcentratedReport(CLS_Enums_Info.ConcentratedReport value)
    {
        this.RadioButton02 = value;
    }

    public CLS_Enums_Info.InvoicesModule GetInvoicesModule()
    {
        return this.RadioButton03;
    }

    public void SetInvoicesModule(CLS_Enums_Info.InvoicesModule value)
    {
        this.RadioButton03 = value;
    }

    public CLS_Enums_Info.SendMail GetSendMail()
    {
        return this.RadioButton04;
    }

    public void SetSendMail(CLS_Enums_Info.SendMail value)
    {
        this.RadioButton04 = value;
    }

    public CLS_Enums_Info.DeleteFile GetDeleteFile()
    {
        return this.RadioButton05;
    }

    public void SetDeleteFile(CLS_Enums_Info.DeleteFile value)
    {
        this.RadioButton05 = value;
    }

    public CLS_Enums_Info.OriginType GetOriginType()
    {
        return this.RadioButton06;
    }

    public void SetOriginType(CLS_Enums_Info.OriginType value)
    {
        this.RadioButton06 = value;
    }

    public CLS_Enums_Info.TotalInvoices GetTotalInvoices()
    {
        return this.RadioButton07;
    }

    public void SetTotalInvoices(CLS_Enums_Info.TotalInvoices value)
    {
        this.RadioButton07 = value;
    }

    #endregion


    #region [ ==== METHODO ==== ]

    /// <summary>
    /// Only builds the designer controls; the splash and verification object are not created until
    /// the form loads.
    /// </summary>
    public InvoiceReportForm()
    {
        this.InitializeComponent();
    }

    #endregion


    #region [ ==== EVENTO ==== ]

    private void frmBlackList_Load(object sender, EventArgs e)
    {
        this.FormNameBarStaticItem.Caption = this.Name;
        // The splash is created here, so callback steps that show it or set its progress depend on
        // Load having run.
        this.ctrlLoadingSplash = new CTRL_LoadingSplash(this);

        CLS_LorvavexProcess_Info _bProcessLorvavex = this.LorvavexProcess();

        // The verification object gets the process descriptor built below and an empty string.
        this.bVerificationLNBL = new CLS_VerificationLNBL(_bProcessLorvavex, string.Empty);
        // Subscribing before LoadGridData means callbacks from the first report run already reach
        // this form.
        this.bVerificationLNBL.OnCallback += new CLS_VerificationLNBL.Callback(this.ResponseBackground);

        this.LoadGridData();
    }

    private void barButtonItem_LoadDivision_ItemClick(object sender, ItemClickEventArgs e)
    {
        this.LoadGridData();
    }

    /// <summary>
    /// Dispatches on the step code string sent by the verification object; any code besides "0" to
    /// "4" is shown as an error message.
    /// </summary>
    private void ResponseBackground(object sender, CLS_BackgroundResponseInfo objResponse)
    {
        try
        {
            switch (objResponse.StepCustom)
            {
                // Step "0" disables events and shows the splash with the general and detail
                // messages.
                case "0":
                    this.bEnableEvents = false;
                    this.ctrlLoadingSplash.Show(objResponse.MssgGral, objResponse.MssgDet);
                    break;

                // Step "1" binds the result table; ObjList must hold at least two DataSet items,
                // or the cast or index fails and the catch below shows the message.
                case "1":
                    this.GCDataFind.DataSource = objResponse.TableValue;
                    this.GCDataFind.RefreshDataSource();

                    List<object> _objData = new List<object>();

                    _objData = objResponse.ObjList;

                    this.dsMail = (DataSet)_objData[0];
                    this.dsExcel = (DataSet)_objData[1];

                    // Group indexes nest in order: rows group by IVA, then by CVE_SEDA inside each
                    // IVA group, then by DESC_SEDA; if any of these columns is missing the lookup
                    // fails and the catch shows the error.
                    this.GVDataFind.Columns["IVA"].GroupIndex = 0;
                    this.GVDataFind.Columns["CVE_SEDA"].GroupIndex = 1;
                    this.GVDataFind.Columns["DESC_SEDA"].GroupIndex = 2;
                    this.GVDataFind.ExpandAllGroups();
                    break;

                // Step "2" fills the progress bar to 100, repaints it, and blocks the UI thread
                // for one second before the success message.
                case "2":
                    this.ctrlLoadingSplash.SetProgressValue(100);
                    this.ctrlLoadingSplash.Refresh();
                    Thread.Sleep(1000);
                    MessageBox.Show("Proceso terminado con exito.", "Minetra.NET v2.20.10.15-BlackList-v1.16.07.12", MessageBoxButtons.OK, MessageBoxIcon.Information);
                    break;

                // Step "3" re-enables events and hides the splash.
                case "3":
                    this.bEnableEvents = true;
                    this.ctrlLoadingSplash.Hide();
                    break;

                // Step "4" shows the message with an information icon; the default branch uses an
                // error icon.
                case "4":
                    MessageBox.Show(objResponse.MssgGral, "Minetra.NET v2.20.10.15-BlackList-v1.16.07.12", MessageBoxButtons.OK, MessageBoxIcon.Information);
                    break;

                default:
                    MessageBox.Show(objResponse.MssgGral, "Minetra.NET v2.20.10.15-BlackList-v1.16.07.12", MessageBoxButtons.OK, MessageBoxIcon.Error);
                    break;
            }
        }
        catch (Exception _Error)
        {
            // Any exception inside a step is shown as a message instead of leaving the handler.
            MessageBox.Show(_Error.Message, "Minetra.NET v2.20.10.15-BlackList-v1.16.07.12", MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
    }

    private void barButtonItem_SendMail_ItemClick(object sender, ItemClickEventArgs e)
    {
        // RowCount counts grid rows, so mailing needs a completed load.
        if (this.GVDataFind.RowCount > 0)
        {
            if (MessageBox.Show("¿Deseas enviar un correo a cada beneficiario?", "Cuestión Magna", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
            {
                // Variable
                string _sMailFrom;
                string _sMailTo;

                // Logica
                MailRecipientForm _objProcessSendMail = new MailRecipientForm();
                // Cancelling the recipient dialog re-enables events and sends nothing.
                if (_objProcessSendMail.ShowDialog() != DialogResult.OK)
                {
                    this.bEnableEvents = true;
                    return;
                }

                // Both addresses are read after the recipient dialog is confirmed.
                _sMailFrom = _objProcessSendMail.MailFrom.Text;
                _sMailTo = _objProcessSendMail.MailTo.Text;

                // These flags match the descriptor's ISAUTO, FORM and SERVER0 values and are set
                // again before each call.
                this.bVerificationLNBL.SetIsAuto(false);
                this.bVerificationLNBL.SetWithForm(true);
                this.bVerificationLNBL.SetWithServer0(false);
                // The mail option is fixed to Minetra here rather than read from GetSendMail, and
                // the send form is passed as NoEspecifica.
                this.bVerificationLNBL.SendMailConcentrado(
                                        this.GetArticleType(), 
                                        this.GetConcentratedReport(), 
                                        this.GetInvoicesModule(), 
                                        this.dsExcel, this.dsMail, 
                                        CLS_Enums_Info.SendMail.Minetra, 
                                        this.GetDeleteFile(),
                                        _sMailFrom,
                                        _sMailTo,
                                        CLS_Enums_Info.SendForm.NoEspecifica,
                                        this.GetTotalInvoices());
            }
            else
            {
                // Answering No re-enables events without sending.
                this.bEnableEvents = true;
            }
        }
        else
        {
            MessageBox.Show("No se han cargado registros", "Envio de Correos", MessageBoxButtons.OK);
        }
    }

    private void barButtonItem_ExportExcel_ItemClick(object sender, ItemClickEventArgs e)
    {
        if (this.GVDataFind.RowCount > 0)
        {
            // Exports what the grid control holds, including its grouping.
            CLS_Excel.ExportAndOpenExcelFile(this.GCDataFind);
        }
        else
        {
            MessageBox.Show("No se han cargado registros", "Cuestión Magna", MessageBoxButtons.OK);
        }
    }

    #endregion


    #region [ ==== FUNCION ==== ]

    /// <summary>
    /// Builds the process descriptor given to the verification object; its flags agree with those
    /// set before each report or mail call.
    /// </summary>
    private CLS_LorvavexProcess_Info LorvavexProcess()
    {
        CLS_LorvavexProcess_Info _bProcessLorvavex = new CLS_LorvavexProcess_Info
        {
            Id = 1,
            PROCESSID = "BLACKLISTSNET-LORVAVEX-01.01.2020",
            MODULE = "Satelital",
            NAME = "Black list (General)",
            DESCRIPTION = "Genera lote o archivos de tareas, incluidas en el proceso de carga.",
            ISAUTO = false,
            SERVER0 = false,
            FORM = true,
            SERVER0IP = LORVAVEX.PROCNASA.GLOBAL.CONFIG.SERVER0IP,
            SERVER0PORT = 3578
        };

        return _bProcessLorvavex;
    }

    private void LoadGridData()
    {
        NodeSelectionForm _objBlackListProcessFrom = new NodeSelectionForm();
        // Modal, so OutputTable and Accepted are read only after the dialog closes.
        _objBlackListProcessFrom.ShowDialog();

        this.dtGrid = _objBlackListProcessFrom.OutputTable;

        if (_objBlackListProcessFrom.Accepted)
        {
            if (this.dtGrid.Rows.Count > 0)
            {
                // Unbinds the old result so stale rows are gone while the new run works.
                this.GCDataFind.DataSource = null;

                this.dsMail = new DataSet();
                this.dsExcel = new DataSet();

                // Clears the verification object's stored results so the new run does not mix with
                // the previous one.
                this.bVerificationLNBL.DsConcentrado = new DataSet();
                this.bVerificationLNBL.DsFacturas = new DataSet();
                this.bVerificationLNBL.dtConcentrado = new DataTable();
                this.bVerificationLNBL.DT_Result_Concentrado = new DataTable();

                this.bVerificationLNBL.SetIsAuto(false);
                this.bVerificationLNBL.SetWithForm(true);
                this.bVerificationLNBL.SetWithServer0(false);

                // Only starts the run; results reach the grid later through ResponseBackground
                // step "1".
                this.bVerificationLNBL.ReporteConcentradoXDivision
                    (
                        this.GetArticleType(), 
                        this.GetConcentratedReport(), 
                        this.GetInvoicesModule(), 
                        this.dtGrid, 
                        this.GetSendMail(), 
                        this.GetDeleteFile(), 
                        this.GetOriginType(),
                        this.GetTotalInvoices()
                    );
            }
            else
            {
                // An accepted dialog with zero rows starts no run and keeps the previous grid
                // data.
                MessageBox.Show("Se exporto 0 registros.", "Cuestión Magna", MessageBoxButtons.OK);
            }
        }
        else
        {
            // A cancelled dialog also leaves the grid unchanged.
            MessageBox.Show("Se cancelo el proceso.", "Cuestión Magna", MessageBoxButtons.OK);
        }
    }

    #endregion
}
