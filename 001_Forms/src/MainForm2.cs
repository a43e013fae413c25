/*
 * The main ribbon MDI window. On load it reads the last download date from the log and, when more
 * than four days have passed, shows a pinned alert. It then checks the configuration and opens the
 * configuration wizard as a modal dialog when the settings are missing or either download folder
 * is empty. Every ribbon button handler goes through RunOption, which builds an OptionRunner from
 * an option name and an optional parameter string and runs it with this form as its parent. The
 * bEnableEvents flag keeps a second option from starting while one is already running.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Alerter;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.GeneralConfig;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.DataLayer;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.GeneralConfig;
using LORVAVEX.MINETRA.WinForms;

public sealed class MainForm2 : MinetraMainMenuRibbonMDIForm
{
	private System.ComponentModel.IContainer components = null;
	private DevExpress.XtraBars.BarButtonItem barButtonBigListQuery;
	private DevExpress.XtraBars.BarButtonItem barButtonDownloaded;
	private DevExpress.XtraBars.BarButtonItem barButtonPartialListQuery;
	private DevExpress.XtraBars.Ribbon.RibbonPage ribbonPageQuery;
	private DevExpress.XtraBars.Ribbon.RibbonPageGroup ribbonPageGroupQuery;
	private DevExpress.XtraBars.Ribbon.RibbonPage ribbonPageResults;
	private DevExpress.XtraBars.Ribbon.RibbonPageGroup ribbonPageGroupResults;
	private DevExpress.XtraBars.Ribbon.RibbonPage ribbonPageProcess;
	private DevExpress.XtraBars.Ribbon.RibbonPageGroup ribbonPageGroupIntegrationB;
	private DevExpress.XtraBars.Ribbon.RibbonPage ribbonPagePartialQuery;
	private DevExpress.XtraBars.Ribbon.RibbonPageGroup ribbonPageGroupPartialQuery;
	private DevExpress.XtraBars.BarButtonItem barButtonToProcess;
	private DevExpress.XtraBars.BarButtonItem barButtonUpdatedResults;
	private DevExpress.XtraBars.Ribbon.RibbonPageGroup ribbonPageGroupIntegrationA;
	private DevExpress.XtraBars.BarButtonItem barButtonIntegrationThird;
	private DevExpress.XtraBars.BarButtonItem barButtonIntegrationFourth;
	private DevExpress.XtraBars.BarButtonItem barButtonIntegrationFirst;
	private DevExpress.XtraBars.BarButtonItem barButtonIntegrationSecond;
	private DevExpress.XtraBars.BarButtonItem barButtonReports;
	private DevExpress.XtraBars.Ribbon.RibbonPageGroup ribbonPageGroupReports;
	private DevExpress.XtraBars.BarButtonItem barButtonProcessed;
	private DevExpress.XtraBars.BarButtonItem barButtonDiscarded;
	private DevExpress.XtraBars.Ribbon.RibbonPageGroup ribbonPageGroupProcessed;
	private DevExpress.XtraBars.BarButtonItem barButtonGenerateFileFirst;
	private DevExpress.XtraBars.BarButtonItem barButtonGenerateFileSecond;
	private DevExpress.XtraBars.Ribbon.RibbonPage ribbonPageGenerateFile;
	private DevExpress.XtraBars.Ribbon.RibbonPageGroup ribbonPageGroupGenerateFile;
	private DevExpress.XtraBars.BarButtonItem barButtonConsolidatedFirst;
	private DevExpress.XtraBars.BarButtonItem barButtonConsolidatedSecond;
	private DevExpress.XtraBars.Ribbon.RibbonPageGroup ribbonPageGroupConsolidated;

	public MainForm2()
	{
		InitializeComponent();
	}

	private void MainForm2_Load(Object sender, EventArgs e)
	{
		// An empty or null result means no download has been logged, so the age check and alert
		// are skipped.
		string lastDownload = new CLS_BitacoraControl_LN_DAL().UltimaFechaDescarga();

		if (!string.IsNullOrEmpty(lastDownload))
		{
			AlertInfo alertInfo;
			// The log gives the date as "yyyy-MM-dd HH:mm:ss", read the same in every culture.
			DateTime lastDownloadDate = Convert.ToDateTime(lastDownload, System.Globalization.CultureInfo.InvariantCulture);
			int days = 0;
			// TimeSpan.Days counts only whole days. A gap of 4 days 23 hours gives 4, so no alert
			// is shown; a gap of 5 days gives 5, so the alert fires. A date later than now gives a
			// negative count and never alerts.
			days = (DateTime.Now - lastDownloadDate).Days;
			if (days > 4)
			{
				// The day count is formatted into the alert text, and the alert's Tag is set to 1.
				alertInfo = new AlertInfo(StringLookup.afn(-1054162683), string.Format(StringLookup.afn(-1054162650), days));
				alertInfo.Tag = 1;
				// The delay is in milliseconds, so the alert stays up for 75 seconds; the pin
				// button lets the user keep it open. Both settings are made on the shared alert
				// control, not on this one alert.
				MainAlertControl.AutoFormDelay = 75000;
				MainAlertControl.ShowPinButton = true;
				MainAlertControl.Show(this, alertInfo);
			}
		}

		CLS_ConfiguracionLNInfo configInfo = new CLS_ConfiguracionLNInfo();
		CLS_ConfiguracionLNBAL configBal = new CLS_ConfiguracionLNBAL();

		// When validation fails, only the message box below is shown; the configuration is never
		// read and the wizard is not opened.
		bool bookValid = configBal.ValidateBook();
		ConfigurationWizardForm wizardForm = new ConfigurationWizardForm();

		if (bookValid)
		{
			// A null configuration and an empty CSV or XML download folder all lead to the same
			// path: the modal wizard opens, then the method returns.
			configInfo = configBal.GetGeneralConfigInfo();

			if (configInfo == null)
			{
				wizardForm.ShowDialog();
				return;
			}

			if (
				string.IsNullOrEmpty(configInfo.DirDescargaCSV) ||
				string.IsNullOrEmpty(configInfo.DirDescargaXML)
				)
			{
				wizardForm.ShowDialog();
				return;
			}
		}
		else
		{
			MessageBox.Show(StringLookup.afn(-1054162448), StringLookup.afn(-1054153852), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
		}

	}

	private void RunOption(String optionName)
	{
		// A click that arrives while an option is still running is dropped silently, not queued.
		if (bEnableEvents)
		{
			bEnableEvents = false;

			Cursor = Cursors.WaitCursor;

			// Any exception thrown while building or running the option reaches the user only as
			// its Message, shown in a message box.
			try
			{
				OptionRunner runner = new OptionRunner(optionName) { ParentForm = this };

				runner.PerformOption();
			}
			catch (Exception ex)
			{
				MessageBox.Show(ex.Message, StringLookup.afn(-1054153852), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
			}
			finally
			{
				// This cleanup runs even after an exception. It clears the status message,
				// re-enables events and restores the cursor; if the flag were not reset, every
				// later button click would be ignored.
				SetProgramMessage(string.Empty);

				bEnableEvents = true;

				Cursor = Cursors.Default;
			}
		}
	}

	private void RunOption(String optionName, String parameters)
	{
		if (bEnableEvents)
		{
			bEnableEvents = false;

			Cursor = Cursors.WaitCursor;

			try
			{
				OptionRunner runner = new OptionRunner(optionName);

				runner.ParentForm = this;
				// A null or empty parameter string leaves ParameterList unassigned, so the runner
				// keeps whatever value it already holds.
				if (!string.IsNullOrEmpty(parameters))
				{
					runner.ParameterList = new List<string>();

					// The string is split on single spaces, and empty entries are kept. For
					// example, "a b" gives ["a","b"], while "a  b" gives ["a","","b"].
					runner.ParameterList.AddRange(parameters.Split(new Char[] { ' ' }));
				}

				runner.PerformOption();
			}
			catch (Exception ex)
			{
				MessageBox.Show(ex.Message, StringLookup.afn(-1054153852), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
			}
			finally
			{
				SetProgramMessage(string.Empty);

				bEnableEvents = true;

				Cursor = Cursors.Default;
			}
		}

	}

	private void BigListQuery_ItemClick(Object sender, ItemClickEventArgs e)
	{
		RunOption(StringLookup.afn(-1054154371));
	}

	private void PartialListQuery_ItemClick(Object sender, ItemClickEventArgs e)
	{
		RunOption(StringLookup.afn(-1054154423));
	}

	private void IntegrationFirst_ItemClick(Object sender, ItemClickEventArgs e)
	{
		// All four integration buttons pass the same option name and differ only in their
		// parameter string.
		RunOption(StringLookup.afn(-1054154392), StringLookup.afn(-1054162855));
	}

	private void IntegrationSecond_ItemClick(Object sender, ItemClickEventArgs e)
	{
		RunOption(StringLookup.afn(-1054154392), StringLookup.afn(-1054162843));
	}

	private void IntegrationThird_ItemClick(Object sender, ItemClickEventArgs e)
	{
		RunOption(StringLookup.afn(-1054154392), StringLookup.afn(-1054162831));
	}

	private void IntegrationFourth_ItemClick(Object sender, ItemClickEventArgs e)
	{
		RunOption(StringLookup.afn(-1054154392), StringLookup.afn(-1054162915));
	}

	private void Reports_ItemClick(Object sender, ItemClickEventArgs e)
	{
		RunOption(StringLookup.afn(-1054154430), StringLookup.afn(-1054153834));
	}

	private void Downloaded_ItemClick(Object sender, ItemClickEventArgs e)
	{
		RunOption(StringLookup.afn(-1054154478));
	}

	private void ToProcess_ItemClick(Object sender, ItemClickEventArgs e)
	{
		RunOption(StringLookup.afn(-1054154492));
	}

	private void UpdatedResults_ItemClick(Object sender, ItemClickEventArgs e)
	{
		RunOption(StringLookup.afn(-1054154471));
	}

	private void Processed_ItemClick(Object sender, ItemClickEventArgs e)
	{
		RunOption(StringLookup.afn(-1054154457));
	}

	private void Discarded_ItemClick(Object sender, ItemClickEventArgs e)
	{
		RunOption(StringLookup.afn(-1054154440));
	}

	private void RibbonControl_Click(Object sender, EventArgs e)
	{

	}

	private void GenerateFileFirst_ItemClick(Object sender, ItemClickEventArgs e)
	{
		RunOption(StringLookup.afn(-1054154686), StringLookup.afn(-1054162903));
	}

	private void GenerateFileSecond_ItemClick(Object sender, ItemClickEventArgs e)
	{
		RunOption(StringLookup.afn(-1054154686), StringLookup.afn(-1054162891));
	}

	private void ConsolidatedFirst_ItemClick(Object sender, ItemClickEventArgs e)
	{
		// This handler passes the same parameter string as the Reports button, but under a
		// different option name.
		RunOption(StringLookup.afn(-1054154665), StringLookup.afn(-1054153834));
	}

	private void ConsolidatedSecond_ItemClick(Object sender, ItemClickEventArgs e)
	{
		RunOption(StringLookup.afn(-1054154665), StringLookup.afn(-1054153800));
	}

	protected override void Dispose(bool disposing)
	{
		if (disposing && (components != null))
		{
			components.Dispose();
		}

		base.Dispose(disposing);
	}

	/// <summary>
	/// Builds the pages, groups, buttons and tooltips and wires each button's ItemClick to its
	/// handler. Buttons use Ids 49 to 64, and MaxItemId is set to 65, above them all. The
	/// BeginInit/EndInit calls and the SuspendLayout/ResumeLayout pair bracket the setup so the
	/// controls take all their property changes at once.
	/// </summary>
	private void InitializeComponent()
	{
		System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(MainForm2));
		DevExpress.Utils.SuperToolTip superToolTip1 = new DevExpress.Utils.SuperToolTip();
		DevExpress.Utils.ToolTipTitleItem toolTipTitleItem1 = new DevExpress.Utils.ToolTipTitleItem();
		DevExpress.Utils.ToolTipItem toolTipItem1 = new DevExpress.Utils.ToolTipItem();
		DevExpress.Utils.ToolTipSeparatorItem toolTipSeparatorItem1 = new DevExpress.Utils.ToolTipSeparatorItem();
		DevExpress.Utils.ToolTipTitleItem toolTipTitleItem2 = new DevExpress.Utils.ToolTipTitleItem();
		DevExpress.Utils.SuperToolTip superToolTip2 = new DevExpress.Utils.SuperToolTip();
		DevExpress.Utils.ToolTipTitleItem toolTipTitleItem3 = new DevExpress.Utils.ToolTipTitleItem();
		DevExpress.Utils.ToolTipItem toolTipItem2 = new DevExpress.Utils.ToolTipItem();
		DevExpress.Utils.ToolTipSeparatorItem toolTipSeparatorItem2 = new DevExpress.Utils.ToolTipSeparatorItem();
		DevExpress.Utils.ToolTipTitleItem toolTipTitleItem4 = new DevExpress.Utils.ToolTipTitleItem();
		DevExpress.Utils.SuperToolTip superToolTip3 = new DevExpress.Utils.SuperToolTip();
		DevExpress.Utils.ToolTipTitleItem toolTipTitleItem5 = new DevExpress.Utils.ToolTipTitleItem();
		DevExpress.Utils.ToolTipItem toolTipItem3 = new DevExpress.Utils.ToolTipItem();
		DevExpress.Utils.ToolTipSeparatorItem toolTipSeparatorItem3 = new DevExpress.Utils.ToolTipSeparatorItem();
		DevExpress.Utils.ToolTipTitleItem toolTipTitleItem6 = new DevExpress.Utils.ToolTipTitleItem();
		DevExpress.Utils.SuperToolTip superToolTip4 = new DevExpress.Utils.SuperToolTip();
		DevExpress.Utils.ToolTipTitleItem toolTipTitleItem7 = new DevExpress.Utils.ToolTipTitleItem();
		DevExpress.Utils.ToolTipItem toolTipItem4 = new DevExpress.Utils.ToolTipItem();
		DevExpress.Utils.ToolTipSeparatorItem toolTipSeparatorItem4 = new DevExpress.Utils.ToolTipSeparatorItem();
		DevExpress.Utils.ToolTipTitleItem toolTipTitleItem8 = new DevExpress.Utils.ToolTipTitleItem();
		DevExpress.Utils.SuperToolTip superToolTip5 = new DevExpress.Utils.SuperToolTip();
		DevExpress.Utils.ToolTipTitleItem toolTipTitleItem9 = new DevExpress.Utils.ToolTipTitleItem();
		DevExpress.Utils.ToolTipItem toolTipItem5 = new DevExpress.Utils.ToolTipItem();
		DevExpress.Utils.ToolTipSeparatorItem toolTipSeparatorItem5 = new DevExpress.Utils.ToolTipSeparatorItem();
		DevExpress.Utils.ToolTipTitleItem toolTipTitleItem10 = new DevExpress.Utils.ToolTipTitleItem();
		DevExpress.Utils.SuperToolTip superToolTip6 = new DevExpress.Utils.SuperToolTip();
		DevExpress.Utils.ToolTipTitleItem toolTipTitleItem11 = new DevExpress.Utils.ToolTipTitleItem();
		DevExpress.Utils.ToolTipItem toolTipItem6 = new DevExpress.Utils.ToolTipItem();
		DevExpress.Utils.ToolTipSeparatorItem toolTipSeparatorItem6 = new DevExpress.Utils.ToolTipSeparatorItem();
		DevExpress.Utils.ToolTipTitleItem toolTipTitleItem12 = new DevExpress.Utils.ToolTipTitleItem();
		DevExpress.Utils.SuperToolTip superToolTip7 = new DevExpress.Utils.SuperToolTip();
		DevExpress.Utils.ToolTipTitleItem toolTipTitleItem13 = new DevExpress.Utils.ToolTipTitleItem();
		DevExpress.Utils.ToolTipItem toolTipItem7 = new DevExpress.Utils.ToolTipItem();
		DevExpress.Utils.ToolTipSeparatorItem toolTipSeparatorItem7 = new DevExpress.Utils.ToolTipSeparatorItem();
		DevExpress.Utils.ToolTipTitleItem toolTipTitleItem14 = new DevExpress.Utils.ToolTipTitleItem();
		DevExpress.Utils.SuperToolTip superToolTip8 = new DevExpress.Utils.SuperToolTip();
		DevExpress.Utils.ToolTipTitleItem toolTipTitleItem15 = new DevExpress.Utils.ToolTipTitleItem();
		DevExpress.Utils.ToolTipItem toolTipItem8 = new DevExpress.Utils.ToolTipItem();
		DevExpress.Utils.ToolTipSeparatorItem toolTipSeparatorItem8 = new DevExpress.Utils.ToolTipSeparatorItem();
		DevExpress.Utils.ToolTipTitleItem toolTipTitleItem16 = new DevExpress.Utils.ToolTipTitleItem();
		DevExpress.Utils.SuperToolTip superToolTip9 = new DevExpress.Utils.SuperToolTip();
		DevExpress.Utils.ToolTipTitleItem toolTipTitleItem17 = new DevExpress.Utils.ToolTipTitleItem();
		DevExpress.Utils.ToolTipItem toolTipItem9 = new DevExpress.Utils.ToolTipItem();
		DevExpress.Utils.ToolTipSeparatorItem toolTipSeparatorItem9 = new DevExpress.Utils.ToolTipSeparatorItem();
		DevExpress.Utils.ToolTipTitleItem toolTipTitleItem18 = new DevExpress.Utils.ToolTipTitleItem();
		DevExpress.Utils.SuperToolTip superToolTip10 = new DevExpress.Utils.SuperToolTip();
		DevExpress.Utils.ToolTipTitleItem toolTipTitleItem19 = new DevExpress.Utils.ToolTipTitleItem();
		DevExpress.Utils.ToolTipItem toolTipItem10 = new DevExpress.Utils.ToolTipItem();
		DevExpress.Utils.ToolTipSeparatorItem toolTipSeparatorItem10 = new DevExpress.Utils.ToolTipSeparatorItem();
		DevExpress.Utils.ToolTipTitleItem toolTipTitleItem20 = new DevExpress.Utils.ToolTipTitleItem();
		DevExpress.Utils.SuperToolTip superToolTip11 = new DevExpress.Utils.SuperToolTip();
		DevExpress.Utils.ToolTipTitleItem toolTipTitleItem21 = new DevExpress.Utils.ToolTipTitleItem();
		DevExpress.Utils.ToolTipItem toolTipItem11 = new DevExpress.Utils.ToolTipItem();
		DevExpress.Utils.ToolTipSeparatorItem toolTipSeparatorItem11 = new DevExpress.Utils.ToolTipSeparatorItem();
		DevExpress.Utils.ToolTipTitleItem toolTipTitleItem22 = new DevExpress.Utils.ToolTipTitleItem();
		DevExpress.Utils.SuperToolTip superToolTip12 = new DevExpress.Utils.SuperToolTip();
		DevExpress.Utils.ToolTipTitleItem toolTipTitleItem23 = new DevExpress.Utils.ToolTipTitleItem();
		DevExpress.Utils.ToolTipItem toolTipItem12 = new DevExpress.Utils.ToolTipItem();
		DevExpress.Utils.ToolTipSeparatorItem toolTipSeparatorItem12 = new DevExpress.Utils.ToolTipSeparatorItem();
		DevExpress.Utils.ToolTipTitleItem toolTipTitleItem24 = new DevExpress.Utils.ToolTipTitleItem();
		DevExpress.Utils.SuperToolTip superToolTip13 = new DevExpress.Utils.SuperToolTip();
		DevExpress.Utils.ToolTipTitleItem toolTipTitleItem25 = new DevExpress.Utils.ToolTipTitleItem();
		DevExpress.Utils.ToolTipItem toolTipItem13 = new DevExpress.Utils.ToolTipItem();
		DevExpress.Utils.ToolTipSeparatorItem toolTipSeparatorItem13 = new DevExpress.Utils.ToolTipSeparatorItem();
		DevExpress.Utils.ToolTipTitleItem toolTipTitleItem26 = new DevExpress.Utils.ToolTipTitleItem();
		DevExpress.Utils.SuperToolTip superToolTip14 = new DevExpress.Utils.SuperToolTip();
		DevExpress.Utils.ToolTipTitleItem toolTipTitleItem27 = new DevExpress.Utils.ToolTipTitleItem();
		DevExpress.Utils.ToolTipItem toolTipItem14 = new DevExpress.Utils.ToolTipItem();
		DevExpress.Utils.ToolTipTitleItem toolTipTitleItem28 = new DevExpress.Utils.ToolTipTitleItem();
		this.ribbonPageQuery = new DevExpress.XtraBars.Ribbon.RibbonPage();
		this.ribbonPageGroupQuery = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
		this.barButtonBigListQuery = new DevExpress.XtraBars.BarButtonItem();
		this.barButtonDownloaded = new DevExpress.XtraBars.BarButtonItem();
		this.ribbonPageResults = new DevExpress.XtraBars.Ribbon.RibbonPage();
		this.ribbonPageGroupResults = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
		this.barButtonToProcess = new DevExpress.XtraBars.BarButtonItem();
		this.barButtonUpdatedResults = new DevExpress.XtraBars.BarButtonItem();
		this.ribbonPageProcess = new DevExpress.XtraBars.Ribbon.RibbonPage();
		this.ribbonPageGroupIntegrationB = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
		this.barButtonIntegrationThird = new DevExpress.XtraBars.BarButtonItem();
		this.barButtonIntegrationFourth = new DevExpress.XtraBars.BarButtonItem();
		this.ribbonPageGroupIntegrationA = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
		this.barButtonIntegrationFirst = new DevExpress.XtraBars.BarButtonItem();
		this.barButtonIntegrationSecond = new DevExpress.XtraBars.BarButtonItem();
		this.ribbonPageGroupReports = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
		this.barButtonReports = new DevExpress.XtraBars.BarButtonItem();
		this.ribbonPageGroupProcessed = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
		this.barButtonProcessed = new DevExpress.XtraBars.BarButtonItem();
		this.barButtonDiscarded = new DevExpress.XtraBars.BarButtonItem();
		this.ribbonPageGroupConsolidated = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
		this.barButtonConsolidatedFirst = new DevExpress.XtraBars.BarButtonItem();
		this.barButtonConsolidatedSecond = new DevExpress.XtraBars.BarButtonItem();
		this.ribbonPagePartialQuery = new DevExpress.XtraBars.Ribbon.RibbonPage();
		this.ribbonPageGroupPartialQuery = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
		this.barButtonPartialListQuery = new DevExpress.XtraBars.BarButtonItem();
		this.ribbonPageGenerateFile = new DevExpress.XtraBars.Ribbon.RibbonPage();
		this.ribbonPageGroupGenerateFile = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
		this.barButtonGenerateFileFirst = new DevExpress.XtraBars.BarButtonItem();
		this.barButtonGenerateFileSecond = new DevExpress.XtraBars.BarButtonItem();
		((System.ComponentModel.ISupportInitialize)(this.RibbonControl)).BeginInit();
		((System.ComponentModel.ISupportInitialize)(this.LargeImage)).BeginInit();
		((System.ComponentModel.ISupportInitialize)(this.SmallImageStatus)).BeginInit();
		((System.ComponentModel.ISupportInitialize)(this.MainApplicationMenu)).BeginInit();
		this.SuspendLayout();
		// 
		// RibbonControl
		// 
		this.RibbonControl.ApplicationCaption = StringLookup.afn(-1054153933);
		// 
		// RibbonControl.ExpandCollapseItem
		// 
		this.RibbonControl.ExpandCollapseItem.Id = 0;
		this.RibbonControl.Items.AddRange(new DevExpress.XtraBars.BarItem[] {
        this.barButtonBigListQuery,
        this.barButtonDownloaded,
        this.barButtonPartialListQuery,
        this.barButtonToProcess,
        this.barButtonUpdatedResults,
        this.barButtonIntegrationThird,
        this.barButtonIntegrationFourth,
        this.barButtonIntegrationFirst,
        this.barButtonIntegrationSecond,
        this.barButtonReports,
        this.barButtonProcessed,
        this.barButtonDiscarded,
        this.barButtonGenerateFileFirst,
        this.barButtonGenerateFileSecond,
        this.barButtonConsolidatedFirst,
        this.barButtonConsolidatedSecond});
		this.RibbonControl.MaxItemId = 65;
		this.RibbonControl.Pages.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPage[] {
        this.ribbonPageProcess,
        this.ribbonPageQuery,
        this.ribbonPageResults,
        this.ribbonPageGenerateFile,
        this.ribbonPagePartialQuery});
		this.RibbonControl.Size = new System.Drawing.Size(1004, 143);
		this.RibbonControl.Toolbar.ShowCustomizeItem = false;
		this.RibbonControl.Click += new System.EventHandler(this.RibbonControl_Click);
		// 
		// LargeImage
		// 
		this.LargeImage.ImageStream = ((DevExpress.Utils.ImageCollectionStreamer)(resources.GetObject(StringLookup.afn(-1054162751))));
		this.LargeImage.Images.SetKeyName(0, StringLookup.afn(-1054162716));
		this.LargeImage.Images.SetKeyName(1, StringLookup.afn(-1054162806));
		this.LargeImage.Images.SetKeyName(2, StringLookup.afn(-1054162778));
		this.LargeImage.Images.SetKeyName(3, StringLookup.afn(-1054162110));
		this.LargeImage.Images.SetKeyName(4, StringLookup.afn(-1054162078));
		this.LargeImage.Images.SetKeyName(5, StringLookup.afn(-1054162147));
		this.LargeImage.Images.SetKeyName(6, StringLookup.afn(-1054162126));
		this.LargeImage.Images.SetKeyName(7, StringLookup.afn(-1054161960));
		this.LargeImage.Images.SetKeyName(8, StringLookup.afn(-1054161945));
		this.LargeImage.Images.SetKeyName(9, StringLookup.afn(-1054161936));
		this.LargeImage.Images.SetKeyName(10, StringLookup.afn(-1054162027));
		this.LargeImage.Images.SetKeyName(11, StringLookup.afn(-1054161988));
		this.LargeImage.Images.SetKeyName(12, StringLookup.afn(-1054162339));
		this.LargeImage.Images.SetKeyName(13, StringLookup.afn(-1054162330));
		this.LargeImage.Images.SetKeyName(14, StringLookup.afn(-1054162427));
		this.LargeImage.Images.SetKeyName(15, StringLookup.afn(-1054162391));
		this.LargeImage.Images.SetKeyName(16, StringLookup.afn(-1054162239));
		this.LargeImage.Images.SetKeyName(17, StringLookup.afn(-1054162200));
		this.LargeImage.Images.SetKeyName(18, StringLookup.afn(-1054162188));
		this.LargeImage.Images.SetKeyName(19, StringLookup.afn(-1054162297));
		this.LargeImage.Images.SetKeyName(20, StringLookup.afn(-1054162286));
		this.LargeImage.Images.SetKeyName(21, StringLookup.afn(-1054162241));
		this.LargeImage.Images.SetKeyName(22, StringLookup.afn(-1054161593));
		this.LargeImage.Images.SetKeyName(23, StringLookup.afn(-1054161579));
		this.LargeImage.Images.SetKeyName(24, StringLookup.afn(-1054161558));
		this.LargeImage.Images.SetKeyName(25, StringLookup.afn(-1054161547));
		this.LargeImage.Images.SetKeyName(26, StringLookup.afn(-1054161659));
		this.LargeImage.Images.SetKeyName(27, StringLookup.afn(-1054161641));
		this.LargeImage.Images.SetKeyName(28, StringLookup.afn(-1054161632));
		this.LargeImage.Images.SetKeyName(29, StringLookup.afn(-1054161461));
		this.LargeImage.Images.SetKeyName(30, StringLookup.afn(-1054161427));
		this.LargeImage.Images.SetKeyName(31, StringLookup.afn(-1054161416));
		this.LargeImage.Images.SetKeyName(32, StringLookup.afn(-1054161427));
		this.LargeImage.Images.SetKeyName(33, StringLookup.afn(-1054161416));
		// 
		// SmallImageStatus
		// 
		this.SmallImageStatus.ImageStream = ((DevExpress.Utils.ImageCollectionStreamer)(resources.GetObject(StringLookup.afn(-1054161530))));
		this.SmallImageStatus.Images.SetKeyName(0, StringLookup.afn(-1054161501));
		this.SmallImageStatus.Images.SetKeyName(1, StringLookup.afn(-1054161945));
		this.SmallImageStatus.Images.SetKeyName(2, StringLookup.afn(-1054161848));
		this.SmallImageStatus.Images.SetKeyName(3, StringLookup.afn(-1054161829));
		this.SmallImageStatus.Images.SetKeyName(4, StringLookup.afn(-1054161818));
		this.SmallImageStatus.Images.SetKeyName(5, StringLookup.afn(-1054161913));
		this.SmallImageStatus.Images.SetKeyName(6, StringLookup.afn(-1054161876));
		// 
		// XtraMinetraToolBar1
		// 
		this.XtraMinetraToolBar1.Location = new System.Drawing.Point(957, 143);
		this.XtraMinetraToolBar1.Size = new System.Drawing.Size(47, 276);
		// 
		// ribbonPageQuery
		// 
		this.ribbonPageQuery.Groups.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPageGroup[] {
        this.ribbonPageGroupQuery});
		this.ribbonPageQuery.Name = StringLookup.afn(-1054149892);
		this.ribbonPageQuery.Text = StringLookup.afn(-1054161859);
		// 
		// ribbonPageGroupQuery
		// 
		this.ribbonPageGroupQuery.ItemLinks.Add(this.barButtonBigListQuery);
		this.ribbonPageGroupQuery.ItemLinks.Add(this.barButtonDownloaded);
		this.ribbonPageGroupQuery.Name = StringLookup.afn(-1054150002);
		this.ribbonPageGroupQuery.Text = StringLookup.afn(-1054161718);
		// 
		// barButtonBigListQuery
		// 
		this.barButtonBigListQuery.Caption = StringLookup.afn(-1054161681);
		this.barButtonBigListQuery.Id = 49;
		this.barButtonBigListQuery.ImageOptions.LargeImageIndex = 20;
		this.barButtonBigListQuery.Name = StringLookup.afn(-1054161677);
		this.barButtonBigListQuery.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
		this.barButtonBigListQuery.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.BigListQuery_ItemClick);
		// 
		// barButtonDownloaded
		// 
		this.barButtonDownloaded.Caption = StringLookup.afn(-1054150495);
		this.barButtonDownloaded.Id = 50;
		this.barButtonDownloaded.ImageOptions.LargeImageIndex = 13;
		this.barButtonDownloaded.Name = StringLookup.afn(-1054161774);
		this.barButtonDownloaded.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
		toolTipTitleItem1.Text = StringLookup.afn(-1054150495);
		toolTipItem1.LeftIndent = 6;
		toolTipItem1.Text = StringLookup.afn(-1054161738);
		toolTipTitleItem2.LeftIndent = 6;
		toolTipTitleItem2.Text = StringLookup.afn(-1054161027);
		superToolTip1.Items.Add(toolTipTitleItem1);
		superToolTip1.Items.Add(toolTipItem1);
		superToolTip1.Items.Add(toolTipSeparatorItem1);
		superToolTip1.Items.Add(toolTipTitleItem2);
		this.barButtonDownloaded.SuperTip = superToolTip1;
		this.barButtonDownloaded.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.Downloaded_ItemClick);
		// 
		// ribbonPageResults
		// 
		this.ribbonPageResults.Groups.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPageGroup[] {
        this.ribbonPageGroupResults});
		this.ribbonPageResults.Name = StringLookup.afn(-1054161140);
		this.ribbonPageResults.Text = StringLookup.afn(-1054161122);
		// 
		// ribbonPageGroupResults
		// 
		this.ribbonPageGroupResults.ItemLinks.Add(this.barButtonToProcess);
		this.ribbonPageGroupResults.ItemLinks.Add(this.barButtonUpdatedResults);
		this.ribbonPageGroupResults.Name = StringLookup.afn(-1054161109);
		this.ribbonPageGroupResults.Text = StringLookup.afn(-1054161104);
		// 
		// barButtonToProcess
		// 
		this.barButtonToProcess.Caption = StringLookup.afn(-1054153625);
		this.barButtonToProcess.Id = 52;
		this.barButtonToProcess.ImageOptions.LargeImageIndex = 6;
		this.barButtonToProcess.Name = StringLookup.afn(-1054160960);
		this.barButtonToProcess.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
		toolTipTitleItem3.Text = StringLookup.afn(-1054153625);
		toolTipItem2.LeftIndent = 6;
		toolTipItem2.Text = StringLookup.afn(-1054160927);
		toolTipTitleItem4.LeftIndent = 6;
		toolTipTitleItem4.Text = StringLookup.afn(-1054161027);
		superToolTip2.Items.Add(toolTipTitleItem3);
		superToolTip2.Items.Add(toolTipItem2);
		superToolTip2.Items.Add(toolTipSeparatorItem2);
		superToolTip2.Items.Add(toolTipTitleItem4);
		this.barButtonToProcess.SuperTip = superToolTip2;
		this.barButtonToProcess.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.ToProcess_ItemClick);
		// 
		// barButtonUpdatedResults
		// 
		this.barButtonUpdatedResults.Caption = StringLookup.afn(-1054161018);
		this.barButtonUpdatedResults.Id = 53;
		this.barButtonUpdatedResults.ImageOptions.LargeImageIndex = 6;
		this.barButtonUpdatedResults.Name = StringLookup.afn(-1054161001);
		this.barButtonUpdatedResults.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
		toolTipTitleItem5.Text = StringLookup.afn(-1054161018);
		toolTipItem3.LeftIndent = 6;
		toolTipItem3.Text = StringLookup.afn(-1054160965);
		toolTipTitleItem6.LeftIndent = 6;
		toolTipTitleItem6.Text = StringLookup.afn(-1054161027);
		superToolTip3.Items.Add(toolTipTitleItem5);
		superToolTip3.Items.Add(toolTipItem3);
		superToolTip3.Items.Add(toolTipSeparatorItem3);
		superToolTip3.Items.Add(toolTipTitleItem6);
		this.barButtonUpdatedResults.SuperTip = superToolTip3;
		this.barButtonUpdatedResults.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.UpdatedResults_ItemClick);
		// 
		// ribbonPageProcess
		// 
		this.ribbonPageProcess.Groups.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPageGroup[] {
        this.ribbonPageGroupIntegrationB,
        this.ribbonPageGroupIntegrationA,
        this.ribbonPageGroupReports,
        this.ribbonPageGroupProcessed,
        this.ribbonPageGroupConsolidated});
		this.ribbonPageProcess.Name = StringLookup.afn(-1054161313);
		this.ribbonPageProcess.Text = StringLookup.afn(-1054161303);
		// 
		// ribbonPageGroupIntegrationB
		// 
		this.ribbonPageGroupIntegrationB.ItemLinks.Add(this.barButtonIntegrationThird);
		this.ribbonPageGroupIntegrationB.ItemLinks.Add(this.barButtonIntegrationFourth);
		this.ribbonPageGroupIntegrationB.Name = StringLookup.afn(-1054161286);
		this.ribbonPageGroupIntegrationB.Text = StringLookup.afn(-1054161405);
		// 
		// barButtonIntegrationThird
		// 
		this.barButtonIntegrationThird.Caption = StringLookup.afn(-1054161376);
		this.barButtonIntegrationThird.Id = 54;
		this.barButtonIntegrationThird.ImageOptions.LargeImageIndex = 25;
		this.barButtonIntegrationThird.Name = StringLookup.afn(-1054161215);
		this.barButtonIntegrationThird.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
		toolTipTitleItem7.Text = StringLookup.afn(-1054161181);
		toolTipItem4.LeftIndent = 6;
		toolTipItem4.Text = StringLookup.afn(-1054161251);
		toolTipTitleItem8.LeftIndent = 6;
		toolTipTitleItem8.Text = StringLookup.afn(-1054161027);
		superToolTip4.Items.Add(toolTipTitleItem7);
		superToolTip4.Items.Add(toolTipItem4);
		superToolTip4.Items.Add(toolTipSeparatorItem4);
		superToolTip4.Items.Add(toolTipTitleItem8);
		this.barButtonIntegrationThird.SuperTip = superToolTip4;
		this.barButtonIntegrationThird.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.IntegrationThird_ItemClick);
		// 
		// barButtonIntegrationFourth
		// 
		this.barButtonIntegrationFourth.Caption = StringLookup.afn(-1054160604);
		this.barButtonIntegrationFourth.Id = 55;
		this.barButtonIntegrationFourth.ImageOptions.LargeImageIndex = 24;
		this.barButtonIntegrationFourth.Name = StringLookup.afn(-1054160444);
		this.barButtonIntegrationFourth.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
		toolTipTitleItem9.Text = StringLookup.afn(-1054160414);
		toolTipItem5.LeftIndent = 6;
		toolTipItem5.Text = StringLookup.afn(-1054160483);
		toolTipTitleItem10.LeftIndent = 6;
		toolTipTitleItem10.Text = StringLookup.afn(-1054161027);
		superToolTip5.Items.Add(toolTipTitleItem9);
		superToolTip5.Items.Add(toolTipItem5);
		superToolTip5.Items.Add(toolTipSeparatorItem5);
		superToolTip5.Items.Add(toolTipTitleItem10);
		this.barButtonIntegrationFourth.SuperTip = superToolTip5;
		this.barButtonIntegrationFourth.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.IntegrationFourth_ItemClick);
		// 
		// ribbonPageGroupIntegrationA
		// 
		this.ribbonPageGroupIntegrationA.ItemLinks.Add(this.barButtonIntegrationFirst);
		this.ribbonPageGroupIntegrationA.ItemLinks.Add(this.barButtonIntegrationSecond);
		this.ribbonPageGroupIntegrationA.Name = StringLookup.afn(-1054160857);
		this.ribbonPageGroupIntegrationA.Text = StringLookup.afn(-1054160692);
		// 
		// barButtonIntegrationFirst
		// 
		this.barButtonIntegrationFirst.Caption = StringLookup.afn(-1054161376);
		this.barButtonIntegrationFirst.Id = 56;
		this.barButtonIntegrationFirst.ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.False;
		this.barButtonIntegrationFirst.ImageOptions.LargeImageIndex = 22;
		this.barButtonIntegrationFirst.Name = StringLookup.afn(-1054160681);
		this.barButtonIntegrationFirst.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.All;
		toolTipTitleItem11.Text = StringLookup.afn(-1054161376);
		toolTipItem6.LeftIndent = 6;
		toolTipItem6.Text = StringLookup.afn(-1054160753);
		toolTipTitleItem12.LeftIndent = 6;
		toolTipTitleItem12.Text = StringLookup.afn(-1054161027);
		superToolTip6.Items.Add(toolTipTitleItem11);
		superToolTip6.Items.Add(toolTipItem6);
		superToolTip6.Items.Add(toolTipSeparatorItem6);
		superToolTip6.Items.Add(toolTipTitleItem12);
		this.barButtonIntegrationFirst.SuperTip = superToolTip6;
		this.barButtonIntegrationFirst.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.IntegrationFirst_ItemClick);
		// 
		// barButtonIntegrationSecond
		// 
		this.barButtonIntegrationSecond.Caption = StringLookup.afn(-1054160071);
		this.barButtonIntegrationSecond.Id = 57;
		this.barButtonIntegrationSecond.ImageOptions.LargeImageIndex = 23;
		this.barButtonIntegrationSecond.Name = StringLookup.afn(-1054159906);
		this.barButtonIntegrationSecond.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
		toolTipTitleItem13.Text = StringLookup.afn(-1054160604);
		toolTipItem7.LeftIndent = 6;
		toolTipItem7.Text = StringLookup.afn(-1054159887);
		toolTipTitleItem14.LeftIndent = 6;
		toolTipTitleItem14.Text = StringLookup.afn(-1054161027);
		superToolTip7.Items.Add(toolTipTitleItem13);
		superToolTip7.Items.Add(toolTipItem7);
		superToolTip7.Items.Add(toolTipSeparatorItem7);
		superToolTip7.Items.Add(toolTipTitleItem14);
		this.barButtonIntegrationSecond.SuperTip = superToolTip7;
		this.barButtonIntegrationSecond.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.IntegrationSecond_ItemClick);
		// 
		// ribbonPageGroupReports
		// 
		this.ribbonPageGroupReports.ItemLinks.Add(this.barButtonReports);
		this.ribbonPageGroupReports.Name = StringLookup.afn(-1054160350);
		this.ribbonPageGroupReports.Text = StringLookup.afn(-1054160181);
		// 
		// barButtonReports
		// 
		this.barButtonReports.Caption = StringLookup.afn(-1054160170);
		this.barButtonReports.Id = 58;
		this.barButtonReports.ImageOptions.LargeImageIndex = 21;
		this.barButtonReports.Name = StringLookup.afn(-1054160135);
		this.barButtonReports.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
		toolTipTitleItem15.Text = StringLookup.afn(-1054160228);
		toolTipItem8.LeftIndent = 6;
		toolTipItem8.Text = StringLookup.afn(-1054160218);
		toolTipTitleItem16.LeftIndent = 6;
		toolTipTitleItem16.Text = StringLookup.afn(-1054161027);
		superToolTip8.Items.Add(toolTipTitleItem15);
		superToolTip8.Items.Add(toolTipItem8);
		superToolTip8.Items.Add(toolTipSeparatorItem8);
		superToolTip8.Items.Add(toolTipTitleItem16);
		this.barButtonReports.SuperTip = superToolTip8;
		this.barButtonReports.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.Reports_ItemClick);
		// 
		// ribbonPageGroupProcessed
		// 
		this.ribbonPageGroupProcessed.ItemLinks.Add(this.barButtonProcessed);
		this.ribbonPageGroupProcessed.ItemLinks.Add(this.barButtonDiscarded);
		this.ribbonPageGroupProcessed.Name = StringLookup.afn(-1054159590);
		this.ribbonPageGroupProcessed.Text = StringLookup.afn(-1054159581);
		// 
		// barButtonProcessed
		// 
		this.barButtonProcessed.Caption = StringLookup.afn(-1054159565);
		this.barButtonProcessed.Id = 59;
		this.barButtonProcessed.ImageOptions.LargeImageIndex = 26;
		this.barButtonProcessed.Name = StringLookup.afn(-1054159402);
		this.barButtonProcessed.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
		toolTipTitleItem17.Text = StringLookup.afn(-1054159565);
		toolTipItem9.LeftIndent = 6;
		toolTipItem9.Text = StringLookup.afn(-1054159370);
		toolTipTitleItem18.LeftIndent = 6;
		toolTipTitleItem18.Text = StringLookup.afn(-1054161027);
		superToolTip9.Items.Add(toolTipTitleItem17);
		superToolTip9.Items.Add(toolTipItem9);
		superToolTip9.Items.Add(toolTipSeparatorItem9);
		superToolTip9.Items.Add(toolTipTitleItem18);
		this.barButtonProcessed.SuperTip = superToolTip9;
		this.barButtonProcessed.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.Processed_ItemClick);
		// 
		// barButtonDiscarded
		// 
		this.barButtonDiscarded.Caption = StringLookup.afn(-1054159763);
		this.barButtonDiscarded.Id = 60;
		this.barButtonDiscarded.ImageOptions.LargeImageIndex = 27;
		this.barButtonDiscarded.Name = StringLookup.afn(-1054159751);
		this.barButtonDiscarded.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
		toolTipTitleItem19.Text = StringLookup.afn(-1054159763);
		toolTipItem10.LeftIndent = 6;
		toolTipItem10.Text = StringLookup.afn(-1054159847);
		toolTipTitleItem20.LeftIndent = 6;
		toolTipTitleItem20.Text = StringLookup.afn(-1054161027);
		superToolTip10.Items.Add(toolTipTitleItem19);
		superToolTip10.Items.Add(toolTipItem10);
		superToolTip10.Items.Add(toolTipSeparatorItem10);
		superToolTip10.Items.Add(toolTipTitleItem20);
		this.barButtonDiscarded.SuperTip = superToolTip10;
		this.barButtonDiscarded.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.Discarded_ItemClick);
		// 
		// ribbonPageGroupConsolidated
		// 
		this.ribbonPageGroupConsolidated.ItemLinks.Add(this.barButtonConsolidatedFirst);
		this.ribbonPageGroupConsolidated.ItemLinks.Add(this.barButtonConsolidatedSecond);
		this.ribbonPageGroupConsolidated.Name = StringLookup.afn(-1054159644);
		this.ribbonPageGroupConsolidated.Text = StringLookup.afn(-1054159739);
		// 
		// barButtonConsolidatedFirst
		// 
		this.barButtonConsolidatedFirst.Caption = StringLookup.afn(-1054159723);
		this.barButtonConsolidatedFirst.Id = 63;
		this.barButtonConsolidatedFirst.ImageOptions.LargeImageIndex = 30;
		this.barButtonConsolidatedFirst.Name = StringLookup.afn(-1054159025);
		this.barButtonConsolidatedFirst.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
		toolTipTitleItem21.Text = StringLookup.afn(-1054158995);
		toolTipItem11.LeftIndent = 6;
		toolTipItem11.Text = StringLookup.afn(-1054159098);
		toolTipTitleItem22.LeftIndent = 6;
		toolTipTitleItem22.Text = StringLookup.afn(-1054161027);
		superToolTip11.Items.Add(toolTipTitleItem21);
		superToolTip11.Items.Add(toolTipItem11);
		superToolTip11.Items.Add(toolTipSeparatorItem11);
		superToolTip11.Items.Add(toolTipTitleItem22);
		this.barButtonConsolidatedFirst.SuperTip = superToolTip11;
		this.barButtonConsolidatedFirst.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.ConsolidatedFirst_ItemClick);
		// 
		// barButtonConsolidatedSecond
		// 
		this.barButtonConsolidatedSecond.Caption = StringLookup.afn(-1054158878);
		this.barButtonConsolidatedSecond.Id = 64;
		this.barButtonConsolidatedSecond.ImageOptions.LargeImageIndex = 31;
		this.barButtonConsolidatedSecond.Name = StringLookup.afn(-1054158953);
		this.barButtonConsolidatedSecond.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
		toolTipTitleItem23.Text = StringLookup.afn(-1054158924);
		toolTipItem12.LeftIndent = 6;
		toolTipItem12.Text = StringLookup.afn(-1054159256);
		toolTipTitleItem24.LeftIndent = 6;
		toolTipTitleItem24.Text = StringLookup.afn(-1054161027);
		superToolTip12.Items.Add(toolTipTitleItem23);
		superToolTip12.Items.Add(toolTipItem12);
		superToolTip12.Items.Add(toolTipSeparatorItem12);
		superToolTip12.Items.Add(toolTipTitleItem24);
		this.barButtonConsolidatedSecond.SuperTip = superToolTip12;
		this.barButtonConsolidatedSecond.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.ConsolidatedSecond_ItemClick);
		// 
		// ribbonPagePartialQuery
		// 
		this.ribbonPagePartialQuery.Groups.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPageGroup[] {
        this.ribbonPageGroupPartialQuery});
		this.ribbonPagePartialQuery.Name = StringLookup.afn(-1054159161);
		this.ribbonPagePartialQuery.Text = StringLookup.afn(-1054159151);
		// 
		// ribbonPageGroupPartialQuery
		// 
		this.ribbonPageGroupPartialQuery.ItemLinks.Add(this.barButtonPartialListQuery);
		this.ribbonPageGroupPartialQuery.Name = StringLookup.afn(-1054159133);
		this.ribbonPageGroupPartialQuery.Text = StringLookup.afn(-1054159224);
		// 
		// barButtonPartialListQuery
		// 
		this.barButtonPartialListQuery.Caption = StringLookup.afn(-1054159230);
		this.barButtonPartialListQuery.Id = 51;
		this.barButtonPartialListQuery.ImageOptions.LargeImageIndex = 7;
		this.barButtonPartialListQuery.Name = StringLookup.afn(-1054159199);
		this.barButtonPartialListQuery.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
		this.barButtonPartialListQuery.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.PartialListQuery_ItemClick);
		// 
		// ribbonPageGenerateFile
		// 
		this.ribbonPageGenerateFile.Groups.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPageGroup[] {
        this.ribbonPageGroupGenerateFile});
		this.ribbonPageGenerateFile.Name = StringLookup.afn(-1054158527);
		this.ribbonPageGenerateFile.Text = StringLookup.afn(-1054158488);
		// 
		// ribbonPageGroupGenerateFile
		// 
		this.ribbonPageGroupGenerateFile.ItemLinks.Add(this.barButtonGenerateFileFirst);
		this.ribbonPageGroupGenerateFile.ItemLinks.Add(this.barButtonGenerateFileSecond);
		this.ribbonPageGroupGenerateFile.Name = StringLookup.afn(-1054158470);
		this.ribbonPageGroupGenerateFile.Text = StringLookup.afn(-1054158568);
		// 
		// barButtonGenerateFileFirst
		// 
		this.barButtonGenerateFileFirst.Caption = StringLookup.afn(-1054158551);
		this.barButtonGenerateFileFirst.Id = 61;
		this.barButtonGenerateFileFirst.ImageOptions.LargeImageIndex = 28;
		this.barButtonGenerateFileFirst.Name = StringLookup.afn(-1054158397);
		this.barButtonGenerateFileFirst.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
		toolTipTitleItem25.Text = StringLookup.afn(-1054158551);
		toolTipItem13.LeftIndent = 6;
		toolTipItem13.Text = StringLookup.afn(-1054158339);
		toolTipTitleItem26.LeftIndent = 6;
		toolTipTitleItem26.Text = StringLookup.afn(-1054161027);
		superToolTip13.Items.Add(toolTipTitleItem25);
		superToolTip13.Items.Add(toolTipItem13);
		superToolTip13.Items.Add(toolTipSeparatorItem13);
		superToolTip13.Items.Add(toolTipTitleItem26);
		this.barButtonGenerateFileFirst.SuperTip = superToolTip13;
		this.barButtonGenerateFileFirst.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.GenerateFileFirst_ItemClick);
		// 
		// barButtonGenerateFileSecond
		// 
		this.barButtonGenerateFileSecond.Caption = StringLookup.afn(-1054158768);
		this.barButtonGenerateFileSecond.Id = 62;
		this.barButtonGenerateFileSecond.ImageOptions.LargeImageIndex = 29;
		this.barButtonGenerateFileSecond.Name = StringLookup.afn(-1054158838);
		this.barButtonGenerateFileSecond.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
		toolTipTitleItem27.Text = StringLookup.afn(-1054158768);
		toolTipItem14.LeftIndent = 6;
		toolTipItem14.Text = StringLookup.afn(-1054158809);
		toolTipTitleItem28.LeftIndent = 6;
		toolTipTitleItem28.Text = StringLookup.afn(-1054161027);
		superToolTip14.Items.Add(toolTipTitleItem27);
		superToolTip14.Items.Add(toolTipItem14);
		superToolTip14.Items.Add(toolTipTitleItem28);
		this.barButtonGenerateFileSecond.SuperTip = superToolTip14;
		this.barButtonGenerateFileSecond.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.GenerateFileSecond_ItemClick);
		// 
		// MainForm2
		// 
		this.Appearance.Image = ((System.Drawing.Image)(resources.GetObject(StringLookup.afn(-1054158699))));
		this.Appearance.Options.UseImage = true;
		this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
		this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
		this.ClientSize = new System.Drawing.Size(1004, 450);
		this.Cursor = System.Windows.Forms.Cursors.Default;
		this.Location = new System.Drawing.Point(0, 0);
		this.Name = StringLookup.afn(-1054158665);
		this.Text = StringLookup.afn(-1054158010);
		this.Load += new System.EventHandler(this.MainForm2_Load);
		((System.ComponentModel.ISupportInitialize)(this.RibbonControl)).EndInit();
		((System.ComponentModel.ISupportInitialize)(this.LargeImage)).EndInit();
		((System.ComponentModel.ISupportInitialize)(this.SmallImageStatus)).EndInit();
		((System.ComponentModel.ISupportInitialize)(this.MainApplicationMenu)).EndInit();
		this.ResumeLayout(false);
		this.PerformLayout();
	}
}
