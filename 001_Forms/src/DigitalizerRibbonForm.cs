/*
 * Runs a digitizer job behind a ribbon form and shows what it reports in a grid. On Load the form
 * builds a process descriptor, creates the job object, subscribes to its callback, copies in the
 * RFC, origin and article type held by the setters, and starts it. The job then drives the form
 * through one callback that switches on a step string: splash on or off, grid rebind, messages,
 * and process counts. The ribbon buttons work on the rows ticked in the grid, or open the upload
 * dialog and then start the job again.
 */
using System;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraBars;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraLayout;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.Funciones;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.Process;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.Process;
using LORVAVEX.MINETRA.WinForms;
using LORVAVEX.MINETRA.WinForms.Common;
using LORVAVEX.PROCNASA.BackgroundTask;
using LORVAVEX.PROCNASA.Controls;


#region
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid;
using System.Data;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.Digitalizador;
using static LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.CLS_Enums_Info;
using DevExpress.XtraEditors.Controls;

#endregion

public sealed partial class DigitalizerRibbonForm : LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm
{
	#region "Declaraciones"
	private CLS_DownloadBL m_objCLS_DownloadBL;
	private CTRL_LoadingSplash m_objCTRL_LoadingSplash;
	/// <summary>
	/// Created in Load over gvReport, so it is null until then; the delete and show buttons read
	/// the ticked rows from it.
	/// </summary>
	private GridCheckBoxRowSelector m_objGridMergeRowSelector;
	private CLS_DigitalizadorBL m_objCLS_DigitalizadorBL;
	/// <summary>
	/// Filled only by the callback's counts step, from ObjList elements 1 and 0.
	/// </summary>
	private int m_intCountProcesses;
	private int m_intMaxProcesses;
	private DataTable m_dtbNotiConAlerta;
	private string m_strRFC;
	private OriginType m_OriginType;
    private ArticleType m_ArticleType;
    #endregion

	#region "Constructor"
	/// <summary>
	/// Builds only the designer controls; the job and row selector are created in Load.
	/// </summary>
	public DigitalizerRibbonForm()
	{
		this.InitializeComponent();
	}
	#endregion

    #region "Propiedades"
    /// <summary>
    /// The RFC, origin and article type are copied into the job once, in Load, so set them before
    /// the form is shown.
    /// </summary>
    public string GetRfc() { return this.m_strRFC; }

    public void SetRfc(string value) { this.m_strRFC = value; }

	public OriginType GetOrigin() { return this.m_OriginType; }

	public void SetOrigin(OriginType value) { this.m_OriginType = value; }

	public ArticleType GetArticleType() { return this.m_ArticleType; }

	public void SetArticleType(ArticleType value) { this.m_ArticleType = value; }
	#endregion

	#region "Events"
	private void RM_DigitalizadorForm_Load(System.Object sender, System.EventArgs e)
	{
		this.FormNameBarStaticItem.Caption = this.Name;
        this.m_objGridMergeRowSelector = new LORVAVEX.MINETRA.WinForms.Common.GridCheckBoxRowSelector(this.gvReport);
        this.m_objCTRL_LoadingSplash = new LORVAVEX.PROCNASA.Controls.CTRL_LoadingSplash(this);
		
		LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.Process.CLS_LorvavexProcess_Info objLorvavexProcess_Info = this._GetEntity_Application();
		
		this.m_objCLS_DigitalizadorBL = new LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.Process.CLS_DigitalizadorBL(objLorvavexProcess_Info);
		// Subscribed before Start so that callbacks raised while the job starts still reach the
		// form.
		this.m_objCLS_DigitalizadorBL.OnCallback += this.myMethodToHandleEvent;
		// These run after the descriptor is passed in, and their values differ from its ISAUTO and
		// FORM fields.
		this.m_objCLS_DigitalizadorBL.SetIsAuto(false);
		this.m_objCLS_DigitalizadorBL.SetWithForm(true);
		this.m_objCLS_DigitalizadorBL.SetWithServer0(false);
		this.m_objCLS_DigitalizadorBL.RFC = this.GetRfc();
        this.m_objCLS_DigitalizadorBL.Origen = this.GetOrigin();
        this.m_objCLS_DigitalizadorBL.Articulo = this.GetArticleType();
        this.m_objCLS_DigitalizadorBL.Start();
	}
	
	/// <summary>
	/// Every branch runs inside one try, so a malformed payload ends up in a message box instead of
	/// propagating back to the job.
	/// </summary>
	private void myMethodToHandleEvent(object sender, CLS_BackgroundResponseInfo e)
	{
		try
		{
			string str = e.StepCustom;
            if (str == StringLookup.afn(-1054152343))
			{
				// Events are switched off while the splash is up; the hide branch below switches
				// them back on.
				this.bEnableEvents = false;
				this.m_objCTRL_LoadingSplash.Show(e.MssgGral, e.MssgDet);
			}
			else if (str == StringLookup.afn(-1054152325))
			{
				// Clearing the source first makes the grid rebind even when the job sends back the
				// same DataTable instance.
				this.gcReport.DataSource = null;
				this.gcReport.DataSource = e.TableValue;
				this.gcReport.RefreshDataSource();
				this.gvReport.BestFitColumns();
			}
            else if (str == StringLookup.afn(-1054152411))
			{
				MessageBox.Show(e.MssgGral, StringLookup.afn(-1054153852), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
			}
            else if (str == StringLookup.afn(-1054152390))
			{
				MessageBox.Show(e.MssgGral, StringLookup.afn(-1054153852), MessageBoxButtons.OK, MessageBoxIcon.Hand);
			}
            else if (str == StringLookup.afn(-1054152246))
			{
				MessageBox.Show(e.StrValue);
			}
            else if (str == StringLookup.afn(-1054152421))
			{
				this.bEnableEvents = true;
				this.m_objCTRL_LoadingSplash.Hide();
			}
            else if (str == StringLookup.afn(-1054152438))
			{
				// The refresh lets the full bar paint before the one-second Sleep blocks this
				// thread.
				this.m_objCTRL_LoadingSplash.SetProgressValue(100);
				this.m_objCTRL_LoadingSplash.Refresh();
				System.Threading.Thread.Sleep(1000);
                MessageBox.Show(StringLookup.afn(-1054152215), StringLookup.afn(-1054153852), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
			}
			else if (str == StringLookup.afn(-1054152226))
			{
                // ObjList must hold at least two values convertible to int; otherwise the
                // exception is caught and shown below.
                this.m_intMaxProcesses = System.Convert.ToInt32((e.ObjList)[0]);
                this.m_intCountProcesses = System.Convert.ToInt32((e.ObjList)[1]);
			}
		}
		catch (Exception ex)
		{
			MessageBox.Show(ex.Message);
		}
	}
	/// <summary>
	/// With no ticked rows it only warns; with one or more it asks for confirmation before handing
	/// them to the job. A null selector skips both checks without a message.
	/// </summary>
	private void iReport_Click(object sender, ItemClickEventArgs e)
	{
		try
		{
			CLS_Digitalizador_BAL objCLS_Digitalizador_BAL = new CLS_Digitalizador_BAL();
			this.Cursor = Cursors.WaitCursor;
			if (this.m_objGridMergeRowSelector != null && this.m_objGridMergeRowSelector.SelectedCount == 0)
			{
				MessageBox.Show(StringLookup.afn(-1054152205), StringLookup.afn(-1054152277));
			}
			if (this.m_objGridMergeRowSelector != null && this.m_objGridMergeRowSelector.SelectedCount > 0)
			{
				if (MessageBox.Show(StringLookup.afn(-1054152267), StringLookup.afn(-1054152603), MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
				{
					// The grid is not rebound here; only the callback's table step rebinds it.
					this.m_objCLS_DigitalizadorBL.StartDelete(this.m_objGridMergeRowSelector);
				}
			}
		}
		catch (Exception ex)
		{
			MessageBox.Show(ex.Message);
		}
		finally
		{
			this.Cursor = Cursors.Default;
		}
	}
	
	/// <summary>
	/// Opens the upload dialog modally. After the dialog closes, Start runs again on the same job
	/// instance.
	/// </summary>
	private void iProcess_Click(object sender, ItemClickEventArgs e)
	{
		ArticleUploadForm objRM_ProcessForm = new ArticleUploadForm();
		// The list's book and the RFC's row in it, as the job found them on its last run.
		objRM_ProcessForm.SetDocId(this.m_objCLS_DigitalizadorBL.DocId);
		objRM_ProcessForm.SetBookId(this.m_objCLS_DigitalizadorBL.BookId);
        objRM_ProcessForm.SetArticleType(this.GetArticleType());
        objRM_ProcessForm.SetRfc(this.GetRfc());
        objRM_ProcessForm.ShowDialog();
        this.m_objCLS_DigitalizadorBL.Start();
    }
	
	/// <summary>
	/// Opens a document only when exactly one row is ticked; zero rows and several rows each show
	/// their own warning.
	/// </summary>
	private void iRMShow_Click(object sender, ItemClickEventArgs e)
	{
       
        try
        {                       
            this.Cursor = Cursors.WaitCursor;
            if (this.m_objGridMergeRowSelector != null && this.m_objGridMergeRowSelector.SelectedCount == 0)
            {
                MessageBox.Show(StringLookup.afn(-1054152205), StringLookup.afn(-1054152277));
            }
            else if ((m_objGridMergeRowSelector != null) && (m_objGridMergeRowSelector.SelectedCount == 1))
            {
                var objCLS_Funciones_BL = new Funciones();
                // The id comes from one column of the ticked row, read as text and then converted
                // to int. A row that is not a DataRowView gives null here, and the exception is
                // caught below.
                var id = Convert.ToInt32((m_objGridMergeRowSelector.GetSelectedRow(0) as System.Data.DataRowView)[StringLookup.afn(-1054152582)].ToString());
                objCLS_Funciones_BL.OpenDocumentFile(id);
            }
            else
            {
                MessageBox.Show(StringLookup.afn(-1054152696), StringLookup.afn(-1054152277)); ;
            }
           
        }
        catch (Exception ex)
        {
            MessageBox.Show(ex.Message);
        }
        finally
        {
            this.Cursor = Cursors.Default;
        }
	}
	#endregion
	#region "Methods"

	/// <summary>
	/// Builds a fixed descriptor (Id 1, port 3578) that Load passes to the job's constructor.
	/// </summary>
	private LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.Process.CLS_LorvavexProcess_Info _GetEntity_Application()
	{
		return new CLS_LorvavexProcess_Info{
		Id = 1,
		PROCESSID = StringLookup.afn(-1054152651),
		MODULE = StringLookup.afn(-1054152466),
		NAME = StringLookup.afn(-1054152453),
		DESCRIPTION = StringLookup.afn(-1054152549),
		ISAUTO = true,
		SERVER0 = false,
		FORM = false,
		SERVER0IP = StringLookup.afn(-1054151843),
		SERVER0PORT = 3578,
		};
	}
	#endregion
}
