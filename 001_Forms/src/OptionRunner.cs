/*
 * Dispatches a menu option key to a dialog, a background process or a file download for the
 * black-list verification module. PerformOption first loads auxiliary parameters and then switches
 * on OptionKeys, which the base class supplies. Several branches first call ExecuteValidate with a
 * project id taken from m_ParameterList. That call fills the static
 * LORVAVEX.PROCNASA.GLOBAL.CONFIG settings and connection strings that later work reads, so
 * validation has to come before the process it guards. String parameters are mapped to enum values
 * by comparing them with ValueConstants flags. The SYM option reports progress as ASCII text over
 * a named pipe held in a static field, then ends the process.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.IO.Pipes;
using System.Text;
using System.Windows.Forms;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.Comprobantes;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.Process;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects;
using LORVAVEX.MINETRA.CoreFoundation.MinetraLicenseService;
using LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer;
using LORVAVEX.MINETRA.WinForms;
using LORVAVEX.MINETRA.WinForms.Common;
using LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer;
using LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.InternalBooks;
using LORVAVEX.MINETRA.WinForms.eBook.Forms;
using LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects;
using LORVAVEX.MINETRA.WinForms.eBook;
using LORVAVEX.PROCNASA.BusinessLayer;
using BlackListsNETCore;
using LORVAVEX_BlackListNET_App.Forms;
using static LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.CLS_Enums_Info;

/// <summary>
/// Receives its option key and parameter list through the base constructor and turns them into a
/// modal form, a download or a process run when PerformOption is called.
/// </summary>
public sealed class OptionRunner : BaseMenuOptions
{
    // Declaración de variables
    public bool IsBatchMode;
    /// <summary>
    /// Project id parsed from the parameter list. It stays 0 when no parameter supplies it, and
    /// ExecuteValidate does nothing for values of 0 or less.
    /// </summary>
    public int SelectedId;

    /// <summary>
    /// Static pipe client assigned only in ExecuteListenPipe. SendMessageAssembly writes to it, so
    /// calling SendMessage before that assignment would throw NullReferenceException.
    /// </summary>
    private static NamedPipeClientStream _pStream;

    //Constructor
    public OptionRunner(string passingOptions) : base(passingOptions)
    {
    }

    /// <summary>
    /// Metodo para exceder la opción
    /// </summary>
    public override void PerformOption()
    {

        #region Inicializar Auxiliares
        // Runs for every option key, including unknown ones. Any failure inside is swallowed, so
        // dispatch always continues.
        ExecuteAuxiliares();
        #endregion Inicializar Auxiliares

        // Keys that match no case fall to default and do nothing.
        switch (OptionKeys)
        {
            case "MINETRA_BLACKLISTS_NET_LISTAPROCESOS":
                RunBlackListCheck();
                break;

            case "MINETRA_BLACKLISTS_NET_PROCESOTLDC":
                if (this.m_ParameterList != null && this.m_ParameterList.Count > 0)
                {
                    // Convert.ToInt32 throws FormatException when the first parameter is not
                    // numeric. For example, "12" becomes project id 12.
                    this.SelectedId = Convert.ToInt32(this.m_ParameterList[0].ToString());
                }

                // Validation runs before the form opens so the global connection strings are
                // already set when MainForm uses the data layer.
                ExecuteValidate(this.SelectedId);

                MainForm form1 = new MainForm();
                ExecuteForm(form1);
                break;

            case "MINETRA_BLACKLISTS_NET_PROCESODOWNLOADINVOICES":
                if (this.m_ParameterList != null && this.m_ParameterList.Count > 0)
                {
                    this.SelectedId = Convert.ToInt32(this.m_ParameterList[0].ToString());
                }

                ExecuteValidate(this.SelectedId);

                // Runs the download directly with no dialog, after the same id validation as the
                // previous case.
                CLS_DownloadBL download = new CLS_DownloadBL(string.Empty);
                download.Start();
                break;

            // Here the project id is at index 4, because indexes 0 to 3, 5 and 6 carry the flags
            // ExecuteAssembly reads. With fewer than five items SelectedId keeps its current
            // value, which is 0 unless set elsewhere, and validation is skipped.
            case "MINETRA_BLACKLISTS_NET_PROCESOASSEMBLY":
                if (this.m_ParameterList != null && this.m_ParameterList.Count > 0)
                {
                    if (this.m_ParameterList != null && this.m_ParameterList.Count > 4)
                    {
                        this.SelectedId = Convert.ToInt32(this.m_ParameterList[4].ToString());
                    }

                    ExecuteValidate(this.SelectedId);
                    ExecuteAssembly(this.m_ParameterList);
                    // The break sits inside the if and the else throws, so this case never falls
                    // through to the next one. A null or empty list raises an exception instead of
                    // opening the form.
                    break;
                }
                else
                {
                    throw new System.Exception("No existen parámetros");
                }

            case "MINETRA_BLACKLISTS_NET_CONFIG":
                BlackListsSettingsForm form = new BlackListsSettingsForm();
                ExecuteForm(form);
                break;

            case "MINETRA_BLACKLISTS_NET_CONFIG_LC":
                ExecuteConfigLC();
                break;

            case "MINETRA_BLACKLISTS_NET_CONFIG_LR":
                ExecuteConfigLR();
                break;

            case "MINETRA_BLACKLISTS_NET_CONFIG_PBE":
                ExecuteConfigPBE();
                break;

            case "MINETRA_BLACKLISTS_NET_INVOICES":
                CsvDownloadForm form2 = new CsvDownloadForm();
                ExecuteForm(form2);
                break;

            case "MINETRA_BLACKLISTS_NET_FORM_INVOICES":
                BlackListVerificationForm verification = new BlackListVerificationForm();
                if (this.m_ParameterList != null && this.m_ParameterList.Count > 0)
                {
                    // The first parameter is passed to the form exactly as received, with no
                    // splitting or parsing here.
                    verification.SetRfcs(m_ParameterList[0].ToString());
                }
                ExecuteForm(verification);
                break;

            case "MINETRA_BLACKLISTS_NET_GENERIC":
                ConfigurationWizardForm generic = new ConfigurationWizardForm();
                ExecuteForm(generic);
                break;

            case "MINETRA_BLACKLISTS_NET_SYM":
                // This option never returns: ExecuteListenPipe ends the process in its finally
                // block.
                ExecuteListenPipe();
                break;

            case "MINETRA_BLACKLISTS_NET_GUARDAR_XML":
                if (this.m_ParameterList != null && this.m_ParameterList.Count > 0)
                {
                    // The first parameter is a comma-separated list of record ids that is handed
                    // on whole.
                    ExecuteXML(m_ParameterList[0].ToString(), CLS_Enums_Info.InvoicesModule.Sym);
                }
                break;

            case "MINETRA_BLACKLISTS_NET_GUARDAR_PDF":
                // The PDF options need two parameters. The second is a comma-separated reference
                // list whose first element picks the CFD or CFDI direction.
                if (this.m_ParameterList != null && this.m_ParameterList.Count > 1)
                {
                    ExecutePDF(m_ParameterList[0].ToString(), CLS_Enums_Info.InvoicesModule.Sym, m_ParameterList[1].ToString());
                }
                break;

            case "MINETRA_BLACKLISTS_NET_CFDM":
                if (this.m_ParameterList != null && this.m_ParameterList.Count > 0)
                {
                    // Requires a single numeric id, since ExecuteInvoice rejects lists and
                    // converts the value to int.
                    ExecuteInvoice(m_ParameterList[0].ToString(), CLS_Enums_Info.InvoicesModule.Sym);
                }
                break;

            case "MINETRA_BLACKLISTS_NET_GUARDAR_XMLREC":
                if (this.m_ParameterList != null && this.m_ParameterList.Count > 0)
                {
                    ExecuteXML(m_ParameterList[0].ToString(), CLS_Enums_Info.InvoicesModule.Rec);
                }
                break;

            case "MINETRA_BLACKLISTS_NET_GUARDARREC_PDF":
                if (this.m_ParameterList != null && this.m_ParameterList.Count > 1)
                {
                    ExecutePDF(m_ParameterList[0].ToString(), CLS_Enums_Info.InvoicesModule.Rec, m_ParameterList[1].ToString());
                }
                break;

            case "MINETRA_BLACKLISTS_NET_CFDM_GR":
                if (this.m_ParameterList != null && this.m_ParameterList.Count > 0)
                {
                    ExecuteInvoice(m_ParameterList[0].ToString(), CLS_Enums_Info.InvoicesModule.Rec);
                }
                break;

            case "MINETRA_BLACKLISTS_NET_GUARDAR_XMLREC_SYM":
                if (this.m_ParameterList != null && this.m_ParameterList.Count > 0)
                {
                    ExecuteXML(m_ParameterList[0].ToString(), CLS_Enums_Info.InvoicesModule.Sym);
                }
                break;

            case "MINETRA_BLACKLISTS_NET_GUARDARREC_PDF_SYM":
                if (this.m_ParameterList != null && this.m_ParameterList.Count > 1)
                {
                    // Downloads PDFs to a chosen folder, unlike the GUARDAR_PDF cases, which only
                    // display them.
                    ExecuteDownloadPDF(m_ParameterList[0].ToString(), CLS_Enums_Info.InvoicesModule.Rec, m_ParameterList[1].ToString());
                }
                break;

            case "MINETRA_BLACKLISTS_NET_VERIFICATION_RESPONSE":
                // Only null is checked here. The handler reads fixed indexes, so a short list
                // throws inside it.
                if (this.m_ParameterList != null)
                {
                    ExecuteVerificationResponse(m_ParameterList);
                }
                break;

            case "MINETRA_BLACKLISTS_NET_CONCENTRADO":
                if (this.m_ParameterList != null)
                {
                    ExecuteConcentrado(m_ParameterList);
                }
                break;

            case "MINETRA_BLACKLISTS_NET_CONCENTRADO_PROCESO":
                // Runs the PRC_DUPLIFILE command through the integrator and ignores
                // m_ParameterList.
                new CLS_Execute().ExecuteOption(Options.Integrador, Modulos.Headquarter, Commands.PRC_DUPLIFILE);
                break;

            default:
                break;
        }
    }

    /// <summary>
    /// Abrir formas
    /// </summary>
    /// <param name="frm">Forma</param>
    private void ExecuteForm(System.Windows.Forms.Form frm)
    {
        // ShowDialog blocks until the user closes the form, so the calling branch resumes only
        // after the dialog ends.
        frm.ShowDialog();
    }

    /// <summary>
    /// Ejecutar los ensamblados
    /// </summary>
    public void RunBlackListCheck()
    {
        // Nothing happens unless the user answers Yes.
        if (System.Windows.Forms.MessageBox.Show("¿Esta seguro de crear la Estructura para la Sección del Libro Electrónico?", "Assembly", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.Yes)
        {
            CHKBlackListsNET ass = new CHKBlackListsNET();

            // The progress form is bound to the assembler's ProgressTable before the run starts so
            // it can show progress while ExecuteAssemblyBookStructure works.
            LORVAVEX.MINETRA.WinForms.xFrmProgress frm = new LORVAVEX.MINETRA.WinForms.xFrmProgress(ass.ProgressTable);

            try
            {
                // Show is modeless, so the assembly runs right after it on the same thread.
                frm.Show();

                ass.ExecuteAssemblyBookStructure();

                frm.Close();

                System.Windows.Forms.MessageBox.Show("Estructura Generada Correctamente", "Proceso", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk);
            }
            finally
            {
                // Disposes the progress form whether the assembly succeeds or throws. An exception
                // still propagates after disposal, and the success message is skipped.
                if (frm != null)
                    frm.Dispose();
            }
        }
    }

    /// <summary>
    ///  Ejecutar ensamble
    /// </summary>
    /// <param name="parameters">Parametros</param>
    private void ExecuteAssembly(List<string> parameters)
    {
        // These defaults apply to any parameter that is missing or matches no flag. The layout is:
        // [0] verification type, [1] article, [2] origin, [3] auto-send, [4] project id (read in
        // PerformOption), [5] save totals, [6] invoice module.
        VerificationType vtype = VerificationType.Penality;
        ArticleType atype = ArticleType.Article69;
        OriginType origin = OriginType.CFDI;
        string sType = string.Empty;
        bool isCargaInternaEmpresas = false;
        
        SaveInvoiceTotals siTotales = SaveInvoiceTotals.Yes;
        InvoicesModule invTMod = InvoicesModule.Sfo;

        if (parameters == null)
        {
            System.Windows.Forms.MessageBox.Show("No se recibieron parámetros para el proceso", "Proceso", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk);
            return;
        }

        sType = string.Empty;
        // The form is created before parsing because its title is set while the article parameter
        // is read.
        VerificationForm form = new VerificationForm();

        // Index 0 is read without a count check, so an empty list throws
        // ArgumentOutOfRangeException. If it matches neither flag, sType stays empty and vtype
        // stays Penality.
        if (parameters[0].ToString() == ValueConstants.STRING_ON)
        {
            vtype = VerificationType.Invoices;
            sType = ValueConstants.STRING_INVOICESOPTION;
        }
        if (parameters[0].ToString() == ValueConstants.STRING_OFF)
        {
            vtype = VerificationType.Penality;
            sType = ValueConstants.STRING_PENALITIESOPTION;
        }

        // If [1] matches neither flag, atype keeps Article69 and the form title is left unset. For
        // example, [0] = STRING_ON and [1] = STRING_OFF give Invoices, Article69B and the title
        // "Verificación Artículo 69B - " followed by the invoices option text.
        if (parameters.Count > 1)
        {
            if (parameters[1].ToString() == ValueConstants.STRING_ON)
            {
                atype = ArticleType.Article69;
                form.Text = "Verificación Artículo 69 - " + sType;
            }
            if (parameters[1].ToString() == ValueConstants.STRING_OFF)
            {
                atype = ArticleType.Article69B;
                form.Text = "Verificación Artículo 69B - " + sType;
            }

        }

        if (parameters.Count > 2)
        {
            // Only this index is null-checked. An unmatched value keeps CFDI.
            if (parameters[2] != null)
            {
                if (parameters[2].ToString() == ValueConstants.STRING_ON)
                {
                    origin = OriginType.CFDI;
                }
                else if (parameters[2].ToString() == ValueConstants.STRING_OFF)
                {
                    origin = OriginType.CFD;
                }
                else if (parameters[2].ToString() == ValueConstants.STRING_YES)
                {
                    origin = OriginType.CFDINetos;
                }
            }
        }

        if (parameters.Count > 3)
        {
            // True only when [3] equals STRING_OFF. This flag is what SetAutoSend receives.
            isCargaInternaEmpresas = parameters[3].ToString() == ValueConstants.STRING_OFF;
        }

        if (parameters.Count > 5)
        {
            // Any value other than STRING_ON, including an unknown one, turns saving totals off.
            if (parameters[5].ToString() == ValueConstants.STRING_ON)
            {
                siTotales = SaveInvoiceTotals.Yes;
            }
            else
            {
                siTotales = SaveInvoiceTotals.No;
            }
        }

        if (parameters.Count > 6)
        {
            // An unmatched value keeps the Sfo default.
            if (parameters[6].ToString() == ValueConstants.STRING_ON)
            {
                invTMod = InvoicesModule.Sym;
            }
            else if (parameters[6].ToString() == ValueConstants.STRING_OFF)
            {
                invTMod = InvoicesModule.Rec;
            }
            else if (parameters[6].ToString() == ValueConstants.STRING_YES)
            {
                invTMod = InvoicesModule.Sre;
            }
            else if (parameters[6].ToString() == ValueConstants.STRING_NO)
            {
                invTMod = InvoicesModule.Sfo;
            }
        }

        // Every setting is applied before ExecuteForm, because that call blocks until the dialog
        // closes.
        form.SetVerificationType(vtype);
        form.SetArticleType(atype);
        form.SetOriginType(origin);
        form.SetAutoSend(isCargaInternaEmpresas);
        form.SetSaveInvoice(siTotales);
        form.SetInvoiceModule(invTMod);

        ExecuteForm(form);
    }

    /// <summary>
    /// Ejecutar integrador del sat
    /// </summary>
    private void ExecuteConfigLC()
    {
        // Looks up the integrator configuration id by the enum member's name. An id of 0 or less
        // is treated as missing.
        CLS_IntegradorConfigBAL ibll = new CLS_IntegradorConfigBAL();
        try
        {
            int id = ibll.GetId(Enums.IntegradorSAT.MINETRA_LISTAS_CONFIG_LC.ToString());
            if (id > 0)
            {
                xEBC860010 frm = new xEBC860010();
                try
                {
                    // The control needs the configuration id before ShowDialog so the dialog opens
                    // on that integrator.
                    frm.CtrL_SeguimientoEmpresas1.idConfigIntegrador = id;
                    frm.ShowDialog();
                }
                finally
                {
                    if (frm != null)
                        frm.Dispose();
                }
            }
            else
            {
                throw new System.Exception("No hay una configuración válida para el integrador");
            }
        }
        catch (System.Exception ex)
        {
            // Any failure, whether from GetId, the missing id or the dialog, is rethrown as a new
            // Exception that carries only the original message, so the original type and stack
            // trace are lost.
            throw new System.Exception(string.Format("Error al tratar de abrir el integrador: {0}", ex.Message));
        }
    }

    /// <summary>
    /// Ejecutar integrador del sat
    /// </summary>
    private void ExecuteConfigLR()
    {
        CLS_IntegradorConfigBAL ibll = new CLS_IntegradorConfigBAL();
        try
        {
            // Same flow as ExecuteConfigLC, but with the LR configuration key.
            int id = ibll.GetId(Enums.IntegradorSAT.MINETRA_LISTAS_CONFIG_LR.ToString());
            if (id > 0)
            {
                xEBC860010 frm = new xEBC860010();
                try
                {
                    frm.CtrL_SeguimientoEmpresas1.idConfigIntegrador = id;
                    frm.ShowDialog();
                }
                finally
                {
                    if (frm != null)
                        frm.Dispose();
                }
            }
            else
            {
                throw new System.Exception("No hay una configuración válida para el integrador");
            }
        }
        catch (System.Exception ex)
        {
            // Wraps every failure the same way as ExecuteConfigLC does.
            throw new System.Exception(string.Format("Error al tratar de abrir el integrador: {0}", ex.Message));
        }
    }

    /// <summary>
    /// Ejecutar forma de venta de contribuyentes
    /// </summary>
    private void ExecuteConfigPBE()
    {
        CLS_BookInfo bookInfo = new CLS_BookInfo();
        CLS_Book bll = new CLS_Book();

        // Looks up the book by the enum member's name. The returned info supplies both the book id
        // and the folio.
        bookInfo = bll.GetBook(Enums.FootnotesBook.MINETRA_LISTAS_CONFIG_PBE.ToString());

        xEBC110014 frmto = new xEBC110014();
        try
        {
            // OnlyOneDocument limits the form to the single document chosen below.
            frmto.OnlyOneDocument = true;
            frmto.BookId = bookInfo.Id;

            // Opens the document numbered one below the book's current folio. For example,
            // ActualFolio 15 opens document 14.
            frmto.DocumentNumber = (bookInfo.ActualFolio - 1);

            frmto.ShowDialog();
        }
        finally
        {
            if (frmto != null)
                frmto.Dispose();
        }
    }

    /// <summary>
    /// Ejecutar forma de verificacion
    /// </summary>
    /// <param name="origin">Origen</param>
    /// <param name="module">Modulo</param>
    private void ExecuteInvoice(string origin, CLS_Enums_Info.InvoicesModule module)
    {
        // Only one id is accepted because it is converted to an int below. For example, "7,9"
        // shows this notice and returns, while "7" calls GetResult(7, module).
        if (origin.Contains(","))
        {
            MessageBox.Show("Favor de verificar los comprobantes solo se puede verificar uno a la vez", "CFDI", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
            return;
        }

        ResultXmlViewerForm frm = new ResultXmlViewerForm();
        ComprobantesBAL comprobantesBAL = new ComprobantesBAL();
        CLS_ResultInfo result = new CLS_ResultInfo();

        // A non-numeric origin makes Convert.ToInt32 throw FormatException.
        result = comprobantesBAL.GetResult(Convert.ToInt32(origin), module);

        frm.SetResultInfo(result);
        ExecuteForm(frm);
    }

    /// <summary>
    /// Descargar uno o varios xmls
    /// </summary>
    /// <param name="origin">Origen</param>
    /// <param name="module">modulos</param>
    private void ExecuteXML(string origin,InvoicesModule module)
    {
        // On No, only the notice in the else branch is shown and nothing is downloaded.
        if (System.Windows.Forms.MessageBox.Show("¿Esta seguro de descargar XML(s)?", string.Empty, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.Yes)
        {
            string savePath=string.Empty;
            ComprobantesBAL invoicesBAL = new ComprobantesBAL();
            if (origin.Split(',').Length == 0)
            {
                System.Windows.Forms.MessageBox.Show("Debe seleccionar un CFDI",string.Empty, System.Windows.Forms.MessageBoxButtons.OK);
                return;
            }
            // The save dialog is used only to pick a folder. The name "Archivo" is a placeholder
            // and only its directory is kept; for example, C:\Out\Archivo gives C:\Out.
            SaveFileDialog saveFileDialog = new SaveFileDialog();
            saveFileDialog.FileName = "Archivo"; 
            if (saveFileDialog.ShowDialog() == DialogResult.OK)
            {
                savePath = Path.GetDirectoryName(saveFileDialog.FileName);
            }


            // Cancelling the dialog leaves savePath empty, so no download takes place.
            if (!string.IsNullOrEmpty(savePath))
            {
                // The whole comma-separated id list goes to one call, along with the module and
                // the folder.
                invoicesBAL.DownloadXMLSubSet(origin, module, savePath);
            }
        }
        else
        {
            System.Windows.Forms.MessageBox.Show("No se realizará la descarga del XML",string.Empty, System.Windows.Forms.MessageBoxButtons.OK);
        }
    }

    /// <summary>
    /// Visualizar la versión impresa de Sym, Recepcion
    /// </summary>
    /// <param name="origin">Origen</param>
    /// <param name="originRef">Origen referencia</param>
    /// <param name="module">Modulo</param>
    private void ExecutePDF(string origin, InvoicesModule module, string originRef)
    {
        // Displays PDFs without asking for confirmation or a folder.
        char cs = ',';
        string[] split = origin.Split(cs);
        string[] splitRef = originRef.Split(cs);
        if (split.Length  == 0)
        {
            System.Windows.Forms.MessageBox.Show("Debe seleccionar un CFDI", string.Empty, System.Windows.Forms.MessageBoxButtons.OK);
            return;
        }

        ComprobantesBAL comprobantesBAL = new ComprobantesBAL();
        // The direction is CFD when the first reference element equals the single character
        // produced from ValueConstants.STRING_CHAR_69, and CFDI otherwise. Only that first element
        // decides the direction for the whole id list.
        comprobantesBAL.VisualizarPDFSubSet(origin, module, splitRef[0] == Convert.ToChar(ValueConstants.STRING_CHAR_69).ToString() ? CLS_Enums_Info.eCFDDirection.CFD: CLS_Enums_Info.eCFDDirection.CFDI);
       
    }

    /// <summary>
    /// Descargar la versión impresa de Sym,Recepcion
    /// </summary>
    /// <param name="origin">Origen</param>
    /// <param name="module">Modulo</param>
    /// <param name="originRef">Origen Referencia</param>
    private void ExecuteDownloadPDF(string origin, InvoicesModule module,string originRef)
    {
        // Same confirm, pick-folder and skip-on-cancel flow as ExecuteXML, plus the direction
        // choice from ExecutePDF.
        if (System.Windows.Forms.MessageBox.Show("¿Esta seguro de descargar PDF(s)?", string.Empty, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.Yes)
        {
            string savePath = string.Empty;
            ComprobantesBAL comprobantesBAL = new ComprobantesBAL();
            char cs = ',';
            string[] split = origin.Split(cs);
            string[] splitRef = originRef.Split(cs);
            if (split.Length == 0)
            {
                System.Windows.Forms.MessageBox.Show("Debe seleccionar un CFDI", string.Empty, System.Windows.Forms.MessageBoxButtons.OK);
                return;
            }
            SaveFileDialog saveFileDialog = new SaveFileDialog();
            saveFileDialog.FileName = "Archivo"; 
            if (saveFileDialog.ShowDialog() == DialogResult.OK)
            {
                savePath = Path.GetDirectoryName(saveFileDialog.FileName);
            }


            if (!string.IsNullOrEmpty(savePath))
            {
                // The direction rule matches ExecutePDF: only the first reference element is
                // compared.
                comprobantesBAL.DownloadPDFSubSet(origin,module, savePath, splitRef[0] == Convert.ToChar(ValueConstants.STRING_CHAR_69).ToString() ? CLS_Enums_Info.eCFDDirection.CFD : CLS_Enums_Info.eCFDDirection.CFDI);

            }
        }
        else
        {
            System.Windows.Forms.MessageBox.Show("No se realizará la descarga del PDF", string.Empty, System.Windows.Forms.MessageBoxButtons.OK);
        }

    }

    /// <summary>
    /// Ejecutar forma de proceso concentrado
    /// </summary>
    /// <param name="parameters">Parametros</param>
    private void ExecuteConcentrado(List<string> parameters)
    {

        // Only null is rejected. Indexes 0 to 6 are read below without a count check, so a list
        // with fewer than seven items throws ArgumentOutOfRangeException.
        if (parameters == null)
        {
            System.Windows.Forms.MessageBox.Show("No se recibieron parámetros para el proceso", "Proceso", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk);
            return;
        }

        InvoiceReportForm concentrado = new InvoiceReportForm();
        CLS_VerificationLNBL concentradoBLL = new CLS_VerificationLNBL(string.Empty);
        ArticleType atype = ArticleType.Article69;
        InvoicesModule type;
        ConcentratedReport concentrados = ConcentratedReport.Yes;
        type = InvoicesModule.Sym;
        SendMail enviar = SendMail.Yes;
        DeleteFile borrar = DeleteFile.Yes;
        OriginType origin = OriginType.CFDI;
        TotalInvoices total = TotalInvoices.Yes;
        // Any value other than STRING_ON selects Article69B, so an unknown flag still produces a
        // 69B report.
        if (parameters[0].ToString() == ValueConstants.STRING_ON)
        {
            atype = ArticleType.Article69;
        }
        else
        {
            atype = ArticleType.Article69B;
        }

        if (parameters[1].ToString() == ValueConstants.STRING_ON)
        {
            concentrados = ConcentratedReport.Yes;
        }
        else
        {
            concentrados = ConcentratedReport.No;


        }

        if (parameters[2].ToString() == ValueConstants.STRING_ON)
        {
            total = TotalInvoices.Yes;
        }
        else
        {
            total = TotalInvoices.No;

        }
        // STRING_ON gives Sym and STRING_OFF gives Rec. Any other value falls through to Sre
        // rather than keeping the default.
        if (parameters[3].ToString() == ValueConstants.STRING_ON)
        {
            type = InvoicesModule.Sym;
        }
        else if (parameters[3].ToString() == ValueConstants.STRING_OFF)
        {
            type = InvoicesModule.Rec;
        }
        else
        {
            type = InvoicesModule.Sre;
        }
        if (parameters[4].ToString() == ValueConstants.STRING_ON)
        {
            enviar = SendMail.Yes;
        }
        else
        {
            enviar = SendMail.No;


        }

        if (parameters[5].ToString() == ValueConstants.STRING_ON)
        {
            borrar = DeleteFile.Yes;
        }
        else
        {
            borrar = DeleteFile.No;

        }
        // Unlike index 3, an unmatched value here keeps the CFDI default.
        if (parameters[6].ToString() == ValueConstants.STRING_ON)
        {
            origin = OriginType.CFDI;
        }
        else if (parameters[6].ToString() == ValueConstants.STRING_OFF)
        {
            origin = OriginType.CFD;
        }
        else if (parameters[6].ToString() == ValueConstants.STRING_YES)
        {
            origin = OriginType.CFDINetos;
        }

        // All options are applied before the dialog is shown, because ExecuteForm blocks until it
        // closes.
        concentrado.SetArticleType(atype);
        concentrado.SetConcentratedReport(concentrados);
        concentrado.SetInvoicesModule(type);
        concentrado.SetDeleteFile(borrar);
        concentrado.SetSendMail(enviar);
        concentrado.SetOriginType(origin);
        concentrado.SetTotalInvoices(total);

        // The title follows the parsed article type, so a non-ON first flag always produces the
        // 69B title.
        if (atype == ArticleType.Article69)
        {
            concentrado.Text = "Concentrado 69 - Complemento Hormonas";
        }
        else
        {
            concentrado.Text = "Concentrado 69B - Complemento Antibióticos/Medicamentos Veterinarios";
        }

       

        ExecuteForm(concentrado);
    }
    
    /// <summary>
    /// Ejecutar forma de resumen de bitácora
    /// </summary>
    /// <param name="parameters">Parametros del proceso</param>
    private void ExecuteVerificationResponse(List<string> parameters)
    {
        if (parameters == null)
        {
            System.Windows.Forms.MessageBox.Show("No se recibieron parámetros para el proceso", "Proceso", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk);
            return;
        }

       
        BitacoraSummaryForm frm = new BitacoraSummaryForm();
        // STRING_ON selects 69 and STRING_OFF selects 69B. Any other value leaves both the article
        // type and the title unset on the form. An empty list throws here.
        if (parameters[0].ToString() == ValueConstants.STRING_ON)
        {
            frm.SetArticleType(ArticleType.Article69);
            frm.Text = "Resumen de Bitácora 69";
        }

        if (parameters[0].ToString() == ValueConstants.STRING_OFF)
        {
            frm.SetArticleType(ArticleType.Article69B);
            frm.Text = "Resumen de Bitácora 69B";
        }
        
        ExecuteForm(frm);
    }

   


    /// <summary>
    /// Ejecutar el ensamblado de la estructura notificando el avance por pipe
    /// </summary>
    private void ExecuteListenPipe()
    {
        // The finally block calls Environment.Exit(0) on success and on failure alike. This runs
        // even if writing the error message throws, so control never returns to PerformOption.
        try
        {
            // The single-argument constructor targets a pipe with this name on the local machine.
            _pStream = new NamedPipeClientStream("consolftoplicjr");

            CHKBlackListsNET ass = new CHKBlackListsNET();

            //Establishing the connection
            _pStream.Connect();

            // Connect without a timeout waits until the server side is available. The 0 is sent
            // before the progress handler is attached, so the listener sees a start message even
            // if the assembly reports nothing.
            SendMessage(0); //Enviando mensaje de inicio de proceso

            // Each progress percentage raised by the assembler is forwarded through the pipe with
            // the same prefix.
            ass.ProgressPercent += new CLS_AssemblyStructure.ProgressPercentEventHandler(SendMessage);

            ass.ExecuteAssemblyBookStructure();

            // The final 100 is sent only when ExecuteAssemblyBookStructure returns without
            // throwing. On failure, the catch sends the error text instead.
            SendMessage(100);
        }
        catch (System.Exception ex)
        {
            //Envia mensaje final Proceso
            SendMessageAssembly(string.Format("Error al ejecutar el ensamblado de la sección del libro Electrónico.\n\t{0}", ex.Message));
        }
        finally
        {
            //Terminando el proceso
            Environment.Exit(0);
        }
    }



    private void SendMessage(int messageNumber)
    {
        // The message is the PIPES_CODE_080 prefix followed by the number in decimal. For example,
        // 45 is sent as that prefix followed by "45".
        this.SendMessageAssembly(ValueConstants.PIPES_CODE_080 + messageNumber.ToString());
    }

    private void SendMessageAssembly(string message)
    {
        // ASCII encoding turns each non-ASCII character, such as the accented letters in the error
        // text, into '?'. No separator or length is added between messages.
        Byte[] inBuffer = Encoding.ASCII.GetBytes(message);
        _pStream.Write(inBuffer, 0, inBuffer.Length);
    }

    private void ExecuteValidate(int type)
    {
        // Ids of 0 or less skip the whole method and leave the global configuration untouched.
        if (Convert.ToInt32(type) > 0)
        {
            // The locally stored project is tried first. The license web service is called only
            // when no local project is found.
            LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo policy = new CLS_Project().GetProjectFromSys(Convert.ToInt32(type));

            if (policy == null)
            {
                Service service = new Service();
                try
                {
                    service.AuthSoapHdValue = new AuthSoapHd();
                    // The SOAP header credentials are decrypted with AES256_Decrypt and then
                    // re-encrypted with Encrypt before they are sent.
                    service.AuthSoapHdValue.UserName = CLS_Encryption.Encrypt(CLS_Encryption.AES256_Decrypt("<ENCRYPTED_LICENSE_SERVICE_USER>"));
                    service.AuthSoapHdValue.Password = CLS_Encryption.Encrypt(CLS_Encryption.AES256_Decrypt("<ENCRYPTED_LICENSE_SERVICE_PASSWORD>"));

                    LORVAVEX.MINETRA.CoreFoundation.MinetraLicenseService.CLS_ProjectInfo policy2 = service.GetProject(Convert.ToInt32(type));

                    // An unknown project id shows a message and ends the process instead of
                    // throwing.
                    if (policy2 == null)
                    {
                        MessageBox.Show(string.Format("No existe el tipo de poliza {0}", type));
                        Environment.Exit(0);
                    }

                    // Builds a local project from the service result. IdSerial is fixed at 0 and
                    // LicenseSerial is left empty, which later gives LicenseCode "0".
                    policy = new LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo();
                    policy.EstuderDatabase = policy2.EstuderDatabsase;
                    policy.PasswordDatabase = policy2.PasswordDatabase;
                    policy.EbookDatabase = policy2.EbookDatabase;
                    policy.PasswordPassword = policy2.PasswordPassword;
                    policy.ConfigurationName = policy2.ConfigurationName;
                    policy.PasswordServer = policy2.PasswordServer;
                    policy.PasswordUser = policy2.PasswordUser;
                    policy.IdSerial = 0;
                    policy.Id = policy2.Id;
                    policy.LicenseObjectId = policy2.LicenseObjectId;
                    policy.LicenseSerial = string.Empty;
                }
                finally
                {
                    // Disposes the service even if GetProject throws. The exception still
                    // propagates to the caller.
                    service.Dispose();
                }
            }

            // These static settings are shared by the rest of the program, so every later data
            // access uses the project chosen here.
            LORVAVEX.PROCNASA.GLOBAL.CONFIG.DbEstuder = policy.EstuderDatabase;
            LORVAVEX.PROCNASA.GLOBAL.CONFIG.DbPass = policy.PasswordDatabase;
            LORVAVEX.PROCNASA.GLOBAL.CONFIG.DbSystem = policy.EbookDatabase;
            LORVAVEX.PROCNASA.GLOBAL.CONFIG.Password = policy.PasswordPassword;
            LORVAVEX.PROCNASA.GLOBAL.CONFIG.ProjectName = policy.ConfigurationName;
            LORVAVEX.PROCNASA.GLOBAL.CONFIG.Server = policy.PasswordServer;
            LORVAVEX.PROCNASA.GLOBAL.CONFIG.Username = policy.PasswordUser;
            LORVAVEX.PROCNASA.GLOBAL.CONFIG.LicenseCode = policy.IdSerial.ToString();
            LORVAVEX.PROCNASA.GLOBAL.CONFIG.ProjectCode = policy.Id.ToString();
            LORVAVEX.PROCNASA.GLOBAL.CONFIG.LicenseObjectId = policy.LicenseObjectId;
            LORVAVEX.PROCNASA.GLOBAL.CONFIG.LicenseSerial = policy.LicenseSerial;

            // A non-empty user name selects the login format, filled with server, user, password
            // and database. Otherwise the integrated format is used with the database first and
            // the server second, and each constant's placeholders must match that argument order.
            if (!string.IsNullOrEmpty(LORVAVEX.PROCNASA.GLOBAL.CONFIG.Username))
            {
                LORVAVEX.PROCNASA.GLOBAL.CONFIG.SystemConnectionString = string.Format(ValueConstants.MINETRA_LICENCE_CONNECTIONSTRING, LORVAVEX.PROCNASA.GLOBAL.CONFIG.Server.ToString().Trim(), LORVAVEX.PROCNASA.GLOBAL.CONFIG.Username.ToString().Trim(), LORVAVEX.PROCNASA.GLOBAL.CONFIG.Password.ToString().Trim(), LORVAVEX.PROCNASA.GLOBAL.CONFIG.DbSystem.ToString().Trim());
                LORVAVEX.PROCNASA.GLOBAL.CONFIG.PassConnectionString = string.Format(ValueConstants.MINETRA_LICENCE_CONNECTIONSTRING, LORVAVEX.PROCNASA.GLOBAL.CONFIG.Server.ToString().Trim(), LORVAVEX.PROCNASA.GLOBAL.CONFIG.Username.ToString().Trim(), LORVAVEX.PROCNASA.GLOBAL.CONFIG.Password.ToString().Trim(), LORVAVEX.PROCNASA.GLOBAL.CONFIG.DbPass.ToString().Trim());
                LORVAVEX.PROCNASA.GLOBAL.CONFIG.EstuderConnectionString = string.Format(ValueConstants.MINETRA_LICENCE_CONNECTIONSTRING, LORVAVEX.PROCNASA.GLOBAL.CONFIG.Server.ToString().Trim(), LORVAVEX.PROCNASA.GLOBAL.CONFIG.Username.ToString().Trim(), LORVAVEX.PROCNASA.GLOBAL.CONFIG.Password.ToString().Trim(), LORVAVEX.PROCNASA.GLOBAL.CONFIG.DbEstuder.ToString().Trim());
            }
            else
            {
                LORVAVEX.PROCNASA.GLOBAL.CONFIG.SystemConnectionString = string.Format(ValueConstants.MINETRA_LICENCE_INTEGRADED_CONNECTIONSTRING, LORVAVEX.PROCNASA.GLOBAL.CONFIG.DbSystem.ToString().Trim(), LORVAVEX.PROCNASA.GLOBAL.CONFIG.Server.ToString().Trim());
                LORVAVEX.PROCNASA.GLOBAL.CONFIG.PassConnectionString = string.Format(ValueConstants.MINETRA_LICENCE_INTEGRADED_CONNECTIONSTRING, LORVAVEX.PROCNASA.GLOBAL.CONFIG.DbPass.ToString().Trim(), LORVAVEX.PROCNASA.GLOBAL.CONFIG.Server.ToString().Trim());
                LORVAVEX.PROCNASA.GLOBAL.CONFIG.EstuderConnectionString = string.Format(ValueConstants.MINETRA_LICENCE_INTEGRADED_CONNECTIONSTRING, LORVAVEX.PROCNASA.GLOBAL.CONFIG.DbEstuder.ToString().Trim(), LORVAVEX.PROCNASA.GLOBAL.CONFIG.Server.ToString().Trim());
            }

            // CONN_STRING_SIST receives the Estuder connection string and CONN_STRING_BOOK
            // receives the System one, so these two are not paired by name.
            LORVAVEX.PROCNASA.GLOBAL.CONFIG.CONN_STRING_SIST = LORVAVEX.PROCNASA.GLOBAL.CONFIG.EstuderConnectionString;
            LORVAVEX.PROCNASA.GLOBAL.CONFIG.CONN_STRING_PASS = LORVAVEX.PROCNASA.GLOBAL.CONFIG.PassConnectionString;
            LORVAVEX.PROCNASA.GLOBAL.CONFIG.CONN_STRING_BOOK = LORVAVEX.PROCNASA.GLOBAL.CONFIG.SystemConnectionString;
            LORVAVEX.PROCNASA.GLOBAL.CONFIG.CLAVE_SISTEMA = ImageResources.GetText();

            // Only the system connection is tested. If it fails, a message showing the project id
            // is displayed and the process exits.
            if (!LORVAVEX.PROCNASA.DataAccess.SqlHelper.VerifyDatabaseConnection(LORVAVEX.PROCNASA.GLOBAL.CONFIG.SystemConnectionString))
            {
                MessageBox.Show(string.Format("No se puede establecer conexión con la base de datos, por favor verifique: {0}", type));
                Environment.Exit(0);
            }
        }
    }

    /// <summary>
    /// Loads the auxiliary parameters through CLS_Execute. Any exception is discarded, so a failure
    /// here does not stop the option that follows.
    /// </summary>
    private void ExecuteAuxiliares()
    {
        try
        {
            CLS_Execute execute = new CLS_Execute();
            execute.GetParameters();
        }
        catch
        {
        }
    }
}
