/*
 * Runs a blacklist check over a list of RFCs and shows the results in two grids, one for hits and
 * one for no-match rows. The RFCs come either from text set through SetRfcs before the form loads,
 * or from the multiline text box. RunVerification hands the raw text to CLS_VerificationLNBL,
 * which reports progress through VrfUsers_Callback using a StepCustom string. Those callbacks fill
 * the grids, show and hide the loading splash, and restore the bEnableEvents and
 * ConsultationPending state. The ribbon export buttons send whichever grid is relevant to Excel.
 */
using DevExpress.Utils.Menu;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraSplashScreen;
using DevExpress.XtraTab;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.Process;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.Process;
using LORVAVEX.MINETRA.WinForms;
using LORVAVEX.MINETRA.WinForms.Common.Classes;
using LORVAVEX.PROCNASA.BackgroundTask;
using LORVAVEX.PROCNASA.Controls;

using System;
using System.Windows;
using System.Windows.Forms;
using MessageBox = System.Windows.Forms.MessageBox;

namespace LORVAVEX_BlackListNET_App.Forms
{
    public sealed partial class BlackListVerificationForm : eBookGeneralRibbonForm
    {
        /// <summary>
        /// Created in Form_Load; it stays null until the form has loaded, so callbacks must not
        /// arrive earlier.
        /// </summary>
        CTRL_LoadingSplash loader;
        /// <summary>
        /// Created in Form_Load and subscribed to VrfUsers_Callback; every run started by
        /// RunVerification reuses this one instance.
        /// </summary>
        CLS_VerificationLNBL vrfUsers;

        /// <summary>
        /// Set true when a run starts, alongside disabling the verify button. Cleared by the
        /// worker-completed, insert-temp-error and worker-error callback steps, which also
        /// re-enable the button.
        /// </summary>
        public bool ConsultationPending;
        /// <summary>
        /// Holds the RFC text returned by GetRfcs; when it is not empty, this text takes precedence
        /// over the text box in RunVerification.
        /// </summary>
        private string mFileName;

        #region Constructor

        public BlackListVerificationForm()
        {
            InitializeComponent();
        }

        public string GetRfcs()
        {
            return mFileName;
        }

        /// <summary>
        /// Must be called before Form_Load runs, because only Form_Load reads this value to switch
        /// the form into file mode.
        /// </summary>
        public void SetRfcs(string value)
        {
            mFileName = value;
        }

        #endregion

        #region Forms Events

        /// <summary>
        /// The caption is filled from the form's Name. When preset RFC text exists, it is appended
        /// to the title and copied into the read-only text box, and clearing is disabled.
        /// PerformClick then starts the run through the ribbon handler, as if the user had clicked
        /// it.
        /// </summary>
        private void Form_Load(object sender, EventArgs e)
        {
            FormNameBarStaticItem.Caption = this.Name;
            loader = new CTRL_LoadingSplash(this);
            CLS_LorvavexProcess_Info LORVAVEXProcess = GetLORVAVEXProcessInfo();
            vrfUsers = new CLS_VerificationLNBL(LORVAVEXProcess, string.Empty);
            vrfUsers.OnCallback += new CLS_VerificationLNBL.Callback(VrfUsers_Callback);
            if (!string.IsNullOrEmpty(GetRfcs()))
            {
                Text = "Colectiva de Usuarios desde Archivo Excel " + GetRfcs();
                memoEdit_Mssgs.Text = GetRfcs();
                memoEdit_Mssgs.ReadOnly = true;
                btnClear.Enabled = false;
                bbiVerificationBlackLists.PerformClick();
            }
        }

        /// <summary>
        /// Dispatches on e.StepCustom; step strings not listed here are ignored. Exceptions thrown
        /// while updating the UI are shown in a message box rather than rethrown.
        /// </summary>
        private void VrfUsers_Callback(object sender, CLS_BackgroundResponseInfo e)
        {
            string TaskEvent_ = e.StepCustom;
            try
            {
                switch (TaskEvent_)
                {
                    // Disabling bEnableEvents here keeps RunVerification from starting a second
                    // run while the splash is visible.
                    case "bwkInitialize":
                        bEnableEvents = false;
                        loader.Show(e.MssgGral, e.MssgDet);
                        break;
                    // The table delivered with this step goes to the no-match grid. Groups are
                    // expanded and columns fitted after each rebind.
                    case "bwkInstructionCompleted":
                        chkList_NoData.DataSource = e.TableValue;
                        chkList_NoData.RefreshDataSource();
                        chkListOK.ExpandAllGroups();
                        chkListOK.BestFitColumns();
                        break;
                    // The table delivered with this step is bound to the blacklist-hits grid, not
                    // the no-match grid.
                    case "bwkInstructionError":
                        chkList_HasBL.DataSource = e.TableValue;
                        chkList_HasBL.RefreshDataSource();
                        chkListBL.ExpandAllGroups();
                        chkListBL.BestFitColumns();
                        break;
                    case "bwkWorkerCompleted":
                        loader.SetProgressValue(100);
                        loader.Refresh();
                        // Blocks the calling thread for one second so the splash can show 100%
                        // before the completion message appears.
                        System.Threading.Thread.Sleep(1000);
                        MessageBox.Show("Proceso de consulta de Usuarios en listas se ha completado",
                            "MESSAGE", MessageBoxButtons.OK,
                            MessageBoxIcon.Asterisk);

                        if (ConsultationPending)
                        {
                            ConsultationPending = false;
                            bbiVerificationBlackLists.Enabled = true;
                        }
                        break;
                    // Only the insert-temp steps set bEnableEvents back to true and hide the
                    // splash; the worker-completed step leaves both unchanged.
                    case "bwkInsertTempCompleted":
                        bEnableEvents = true;
                        loader.Hide();
                        break;
                    case "bwkInsertTempCompletedByError":
                        bEnableEvents = true;
                        loader.Hide();
                        MessageBox.Show(e.MssgGral, "MESSAGE",
                            MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                        if (ConsultationPending)
                        {
                            ConsultationPending = false;
                            bbiVerificationBlackLists.Enabled = true;
                        }
                        break;
                    case "bwkWorkerCompletedByError":
                        MessageBox.Show(e.MssgGral, "MESSAGE",
                            MessageBoxButtons.OK, MessageBoxIcon.Hand);
                        if (ConsultationPending)
                        {
                            ConsultationPending = false;
                            bbiVerificationBlackLists.Enabled = true;
                        }
                        break;
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "MESSAGE", MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Counts the entries by splitting on CRLF with empty entries kept, so blank lines are
        /// counted too. For example, "A\r\nB\r\n" splits into "A", "B" and "", giving 3.
        /// Whitespace-only text shows the "no user" message instead.
        /// </summary>
        private void txtEditor_Input_TextChanged(object sender, EventArgs e)
        {
            if (!string.IsNullOrEmpty(memoEdit_Mssgs.Text) &&
                !string.IsNullOrWhiteSpace(memoEdit_Mssgs.Text))
            {
                string[] lstInput;
                string[] arrayDelimiterStrings = { "\r\n" };
                lstInput = memoEdit_Mssgs.Text.Split(arrayDelimiterStrings, System.StringSplitOptions.None);
                lbl_InfoData.Text = "Número de Usuarios a Procesar " + lstInput.Length.ToString();
            }
            else
            {
                lbl_InfoData.Text = "Ningún Usuario para Verificar en Listas";
            }
        }

        /// <summary>
        /// Setting Text fires txtEditor_Input_TextChanged, which resets the count label.
        /// </summary>
        private void btnClear_Click(object sender, EventArgs e)
        {
            memoEdit_Mssgs.Text = string.Empty;
        }

        /// <summary>
        /// Any exception from RunVerification, including the wrapped one it rethrows, ends up in
        /// this message box.
        /// </summary>
        private void bbiVerificationBlackLists_ItemClick(object sender, ItemClickEventArgs e)
        {
            try
            {
                RunVerification();
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "MESSAGE", MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        /// <summary>
        /// Exports only when the hits view has rows; otherwise the user is told there is no data.
        /// </summary>
        private void bBtnExportBL_ItemClick(object sender, ItemClickEventArgs e)
        {
            if (chkListBL.RowCount > 0)
            {
                CLS_Excel.ExportAndOpenExcelFile(chkList_HasBL);
            }
            else
            {
                MessageBox.Show("No se encontraron datos para exportar a Excel", "MESSAGE",
                    MessageBoxButtons.OK, MessageBoxIcon.Information);
            }
        }

        private void bBtnExportOK_ItemClick(object sender, ItemClickEventArgs e)
        {
            if (chkListOK.RowCount > 0)
            {
                CLS_Excel.ExportAndOpenExcelFile(chkList_NoData);
            }
            else
            {
                MessageBox.Show("No se encontraron datos para exportar a Excel", "MESSAGE",
                    MessageBoxButtons.OK, MessageBoxIcon.Information);
            }
        }

        /// <summary>
        /// The selected tab decides which grid is exported: the blacklist tab exports the hits
        /// grid, and any other tab exports the no-match grid.
        /// </summary>
        private void bBtnExportAll_ItemClick(object sender, ItemClickEventArgs e)
        {
            if (tabCenter.SelectedTabPage == tabBlackLists)
            {
                if (chkListBL.RowCount > 0)
                {
                    CLS_Excel.ExportAndOpenExcelFile(chkList_HasBL);
                }
                else
                {
                    MessageBox.Show("No se encontraron datos para exportar a Excel", "MESSAGE",
                        MessageBoxButtons.OK, MessageBoxIcon.Information);
                }
            }
            else
            {
                if (chkListOK.RowCount > 0)
                {
                    CLS_Excel.ExportAndOpenExcelFile(chkList_NoData);
                }
                else
                {
                    MessageBox.Show("No se encontraron datos para exportar a Excel", "MESSAGE",
                        MessageBoxButtons.OK, MessageBoxIcon.Information);
                }
            }
        }
        #endregion

        #region Internal Methods
        /// <summary>
        /// Builds a fixed process descriptor on every call. Form_Load passes it to the verification
        /// object once.
        /// </summary>
        private CLS_LorvavexProcess_Info GetLORVAVEXProcessInfo()
        {
            CLS_LorvavexProcess_Info oEntityDB = new CLS_LorvavexProcess_Info()
            {
                Id = 1,
                PROCESSID = "HandlingBlackListsNET-MDIBars",
                MODULE = "LORVAVEX_BlackListNET_App",
                NAME = "Listas Negras",
                DESCRIPTION = "Aplicativo que permite consultar a usuarios " +
                "en listas negras mediante archivo de configuración.",
                ISAUTO = false,
                SERVER0 = false,
                FORM = true,
                SERVER0IP = LORVAVEX.PROCNASA.GLOBAL.CONFIG.SERVER0IP,
                SERVER0PORT = 3578
            };
            return oEntityDB;
        }

        /// <summary>
        /// The preset RFC text wins over the text box; the box is read only when the preset is
        /// empty. When neither has content, a message is shown and nothing is started.
        /// </summary>
        private void RunVerification()
        {
            string lst_INPUT = string.Empty;
            try
            {
                // When bEnableEvents is false, the call does nothing at all, so a click during a
                // run is silently ignored.
                if (bEnableEvents)
                {
                    bEnableEvents = false;
                    vrfUsers.SetIsAuto(false);
                    vrfUsers.SetWithForm(true);
                    vrfUsers.SetWithServer0(false);
                    if (!string.IsNullOrEmpty(GetRfcs()))
                    {
                        ConsultationPending = true;
                        bbiVerificationBlackLists.Enabled = false;
                        // Both grids are unbound before the new run so that results from the
                        // previous run are not left on screen.
                        chkList_HasBL.DataSource = null;
                        chkList_NoData.DataSource = null;
                        lst_INPUT = GetRfcs();
                        // The text is passed on unsplit, with CRLF separators and any blank lines
                        // still in it.
                        vrfUsers.RFCs = lst_INPUT;
                        vrfUsers.StartConsultationAll();
                    }
                    else if (!string.IsNullOrEmpty(memoEdit_Mssgs.Text) &&
                        !string.IsNullOrWhiteSpace(memoEdit_Mssgs.Text))
                    {
                        ConsultationPending = true;
                        bbiVerificationBlackLists.Enabled = false;
                        chkList_HasBL.DataSource = null;
                        chkList_NoData.DataSource = null;
                        lst_INPUT = memoEdit_Mssgs.Text;
                        vrfUsers.RFCs = lst_INPUT;
                        vrfUsers.StartConsultationAll();
                    }
                    else
                    {
                        MessageBox.Show("Debe ingresar al menos un Usuario.",
                            "MESSAGE", MessageBoxButtons.OK);
                    }
                    // bEnableEvents is restored as soon as StartConsultationAll returns. The
                    // callback's bwkInitialize step disables it again, and the insert-temp steps
                    // re-enable it.
                    bEnableEvents = true;
                }
            }
            catch (Exception ex)
            {
                // Rolls back the run state so the button can be used again. The rethrow keeps the
                // original message and sets the caught exception as the inner exception.
                ConsultationPending = false;
                bbiVerificationBlackLists.Enabled = true;
                bEnableEvents = true;
                throw new Exception(ex.Message, ex);
            }
        }
        #endregion
    }
}
