using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Views.Grid;
using System.ComponentModel;
using System.Windows.Forms;
using System.Drawing;
using DevExpress.Utils;
using DevExpress.XtraBars;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.Digitalizador;
using static LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.CLS_Enums_Info;


public sealed partial class DigitalizerRibbonForm
{
	#region "Fields"
	
	private IContainer components;
	
	private BarButtonItem iProcess;
	private BarButtonItem iReport;
	private BarButtonItem iRMShow;
	
	private RibbonPage iPage;
	
	private RibbonPageGroup iMain;
	
	private GridControl gcReport;
	
	private GridView gvReport;
	
	private GridColumn colCheck;
	
	private GridColumn gridColumn2;
	
	private GridColumn gridColumn3;
	
	private GridColumn gridColumn4;
	
	private GridColumn GridColumn5;
	
	private GridColumn Col_FileName;
	
	private GridColumn ColDescripcion;
	
	private GridColumn ColFileName;
	
	private GridColumn colWasUploaded;
	
	private GridColumn ColFileType;
	
	private GridColumn ColTimeElapsedTotalTime;
	
	private ImageCollection ImageCollection1;
	#endregion
	

	#region "Methods"
	protected override void Dispose(bool disposing)
	{
		if (disposing && this.components != null)
		{
			this.components.Dispose();
		}
        base.Dispose(disposing);
	}
	
	private void InitializeComponent()
	{
		this.components = new System.ComponentModel.Container();
		System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(DigitalizerRibbonForm));
		this.gcReport = new DevExpress.XtraGrid.GridControl();
		this.gvReport = new DevExpress.XtraGrid.Views.Grid.GridView();
		this.colCheck = new DevExpress.XtraGrid.Columns.GridColumn();
		this.gridColumn2 = new DevExpress.XtraGrid.Columns.GridColumn();
		this.gridColumn3 = new DevExpress.XtraGrid.Columns.GridColumn();
		this.gridColumn4 = new DevExpress.XtraGrid.Columns.GridColumn();
		this.Col_FileName = new DevExpress.XtraGrid.Columns.GridColumn();
		this.ColDescripcion = new DevExpress.XtraGrid.Columns.GridColumn();
		this.ColFileName = new DevExpress.XtraGrid.Columns.GridColumn();
		this.ColFileType = new DevExpress.XtraGrid.Columns.GridColumn();
		this.colWasUploaded = new DevExpress.XtraGrid.Columns.GridColumn();
		this.GridColumn5 = new DevExpress.XtraGrid.Columns.GridColumn();
		this.ColTimeElapsedTotalTime = new DevExpress.XtraGrid.Columns.GridColumn();
		this.iPage = new DevExpress.XtraBars.Ribbon.RibbonPage();
		this.iMain = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
		this.iReport = new DevExpress.XtraBars.BarButtonItem();
		this.iProcess = new DevExpress.XtraBars.BarButtonItem();
		this.iRMShow = new DevExpress.XtraBars.BarButtonItem();
		this.ImageCollection1 = new DevExpress.Utils.ImageCollection(this.components);
        ((System.ComponentModel.ISupportInitialize)this.RibbonControl).BeginInit();
        ((System.ComponentModel.ISupportInitialize)this.ClientPanel).BeginInit();
        this.ClientPanel.SuspendLayout();
        ((System.ComponentModel.ISupportInitialize)this.GeneralSmallImageCollection).BeginInit();
        ((System.ComponentModel.ISupportInitialize)this.RepositoryItemProgressBar1).BeginInit();
        ((System.ComponentModel.ISupportInitialize)this.gcReport).BeginInit();
        ((System.ComponentModel.ISupportInitialize)this.gvReport).BeginInit();
        ((System.ComponentModel.ISupportInitialize)this.ImageCollection1).BeginInit();
        this.SuspendLayout();
		// 
		//RibbonControl
		// 
		this.RibbonControl.ExpandCollapseItem.Id = 0;
		this.RibbonControl.Items.AddRange(new DevExpress.XtraBars.BarItem[] {
			this.iReport,
			this.iProcess,
			this.iRMShow
		});
		this.RibbonControl.LargeImages = this.ImageCollection1;
		this.RibbonControl.MaxItemId = 12;
		this.RibbonControl.Pages.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPage[] { this.iPage });
		this.RibbonControl.Size = new System.Drawing.Size(790, 130);
		this.RibbonControl.Toolbar.ShowCustomizeItem = false;
		//
		//_ClientPanel
		//
		this.ClientPanel.Controls.Add(this.gcReport);
		this.ClientPanel.Location = new System.Drawing.Point(0, 130);
		this.ClientPanel.Size = new System.Drawing.Size(790, 438);
		//
		//GeneralSmallImageCollection
		//
		this.GeneralSmallImageCollection.ImageStream = (DevExpress.Utils.ImageCollectionStreamer) resources.GetObject("General SmallImages.ImageStreamResource");
		this.GeneralSmallImageCollection.Images.SetKeyName(0, "1286829558_view.ico");
		this.GeneralSmallImageCollection.Images.SetKeyName(1, "document-edit-2.ico");
		this.GeneralSmallImageCollection.Images.SetKeyName(2, "Save.ico");
		this.GeneralSmallImageCollection.Images.SetKeyName(3, "delete2-16.ico");
		this.GeneralSmallImageCollection.Images.SetKeyName(4, "Excel_Big.ico");
		//
		//gcReport
		//
		this.gcReport.Dock = System.Windows.Forms.DockStyle.Fill;
		this.gcReport.Location = new System.Drawing.Point(0, 0);
		this.gcReport.MainView = this.gvReport;
		this.gcReport.Name = "gcReport";
		this.gcReport.Size = new System.Drawing.Size(790, 438);
		this.gcReport.TabIndex = 1;
		this.gcReport.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] { this.gvReport });
		//
		//gvReport
		//
		this.gvReport.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
			this.colCheck,
			this.gridColumn2,
			this.gridColumn3,
			this.gridColumn4,
			this.Col_FileName,
			this.ColDescripcion,
			this.ColFileName,
			this.ColFileType,
			this.colWasUploaded,
			this.GridColumn5,
			this.ColTimeElapsedTotalTime
		});
		this.gvReport.GridControl = this.gcReport;
		this.gvReport.Name = "gvReport";
		this.gvReport.OptionsView.ColumnAutoWidth = false;
		this.gvReport.OptionsView.ShowFooter = true;
		//
		//colCheck
		//
		this.colCheck.Caption = "#";
		this.colCheck.FieldName = "Id";
		this.colCheck.Name = "colCheck";
		this.colCheck.OptionsColumn.AllowEdit = false;
		this.colCheck.Summary.AddRange(new DevExpress.XtraGrid.GridSummaryItem[] { new DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Count, "Id", "{0}") });
		this.colCheck.Visible = true;
		this.colCheck.VisibleIndex = 0;
		this.colCheck.Width = 43;
		//
		//gridColumn2
		//
		this.gridColumn2.Caption = "Date";
		this.gridColumn2.DisplayFormat.FormatString = "dd/MMMM/yyyy HH:mm:ss";
		this.gridColumn2.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime;
		this.gridColumn2.FieldName = "createddate";
		this.gridColumn2.Name = "gridColumn2";
		this.gridColumn2.OptionsColumn.AllowEdit = false;
		this.gridColumn2.Visible = true;
		this.gridColumn2.VisibleIndex = 1;
		this.gridColumn2.Width = 85;
		//
		//GridColumn3
		//
		this.gridColumn3.Caption = "dir";
		this.gridColumn3.FieldName = "dir";
		this.gridColumn3.Name = "gridColumn3";
		this.gridColumn3.OptionsColumn.AllowEdit = false;
		this.gridColumn3.Visible = true;
		this.gridColumn3.VisibleIndex = 2;
		this.gridColumn3.Width = 146;
		//
		//gridColumn4
		//
		this.gridColumn4.Caption = "Directory";
		this.gridColumn4.FieldName = "filedir";
		this.gridColumn4.Name = "gridColumn4";
		this.gridColumn4.OptionsColumn.AllowEdit = false;
		this.gridColumn4.Visible = true;
		this.gridColumn4.VisibleIndex = 3;
		this.gridColumn4.Width = 188;
		//
		//gridColumn1
		//
		this.Col_FileName.Caption = "File Name";
		this.Col_FileName.FieldName = "filename";
		this.Col_FileName.Name = "gridColumn1";
		this.Col_FileName.OptionsColumn.AllowEdit = false;
		this.Col_FileName.Visible = true;
		this.Col_FileName.VisibleIndex = 4;
		//
		//colDescripcion
		//
		this.ColDescripcion.Caption = "Error Description";
		this.ColDescripcion.FieldName = "errdescripcion";
		this.ColDescripcion.Name = "colDescripcion";
		this.ColDescripcion.OptionsColumn.AllowEdit = false;
		this.ColDescripcion.Visible = true;
		this.ColDescripcion.VisibleIndex = 5;
		this.ColDescripcion.Width = 136;
		//
		//GridColumn1
		//
		this.ColFileName.Caption = "File Name";
		this.ColFileName.FieldName = "filename";
		this.ColFileName.Name = "GridColumn1";
		this.ColFileName.OptionsColumn.AllowEdit = false;
		this.ColFileName.Width = 68;
		//
		//GridColumn2
		//
		this.ColFileType.Caption = "filetype";
		this.ColFileType.FieldName = "filetype";
		this.ColFileType.Name = "GridColumn2";
		this.ColFileType.OptionsColumn.AllowEdit = false;
		this.ColFileType.Width = 46;
		//
		//GridColumn3
		//
		this.colWasUploaded.Caption = "wasuploaded";
		this.colWasUploaded.FieldName = "wasuploaded";
		this.colWasUploaded.Name = "GridColumn3";
		this.colWasUploaded.OptionsColumn.AllowEdit = false;
		this.colWasUploaded.Width = 80;
		//
		//GridColumn4
		//
		this.GridColumn5.Caption = "Last Upload";
		this.GridColumn5.FieldName = "customcolumnupdate";
		this.GridColumn5.Name = "GridColumn4";
		this.GridColumn5.OptionsColumn.AllowEdit = false;
		this.GridColumn5.Visible = true;
		this.GridColumn5.VisibleIndex = 6;
		//
		//GridColumn5
		//
		this.ColTimeElapsedTotalTime.Caption = "TotalTimeElapsed";
		this.ColTimeElapsedTotalTime.FieldName = "TotalTimeElapsed";
		this.ColTimeElapsedTotalTime.Name = "GridColumn5";
		this.ColTimeElapsedTotalTime.OptionsColumn.AllowEdit = false;
		//
		//RibbonPage1
		//
		this.iPage.Groups.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPageGroup[] { this.iMain });
		this.iPage.Name = "RibbonPage1";
		this.iPage.Text = "Digitalizador";
		//
		//RibbonPageGroup1
		//
		this.iMain.ItemLinks.Add(this.iRMShow);
		this.iMain.ItemLinks.Add(this.iReport);
		this.iMain.ItemLinks.Add(this.iProcess);
		this.iMain.Name = "RibbonPageGroup1";
		this.iMain.Text = "Digitalizador";
		//
		//iRMClear
		//
		this.iReport.Caption = "Clear All Reports";
		this.iReport.Id = 9;
		this.iReport.ImageOptions.LargeImageIndex = 0;
		this.iReport.Name = "iRMClear";
		this.iReport.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
		this.iReport.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.iReport_Click);
		//
		//iRMDelete
		//
		this.iProcess.Caption = "Process PDF";
		this.iProcess.Id = 10;
		this.iProcess.ImageOptions.LargeImageIndex = 1;
		this.iProcess.Name = "iRMDelete";
		this.iProcess.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
		this.iProcess.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.iProcess_Click);
		//
		//iProcess
		//
		this.iRMShow.Caption = "Show Document";
		this.iRMShow.Id = 11;
		this.iRMShow.ImageOptions.LargeImageIndex = 2;
		this.iRMShow.Name = "iProcess";
		this.iRMShow.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
		this.iRMShow.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.iRMShow_Click);
		//
		//ImageCollection1
		//		
		this.ImageCollection1.ImageSize = new System.Drawing.Size(32, 32);
		this.ImageCollection1.ImageStream = (DevExpress.Utils.ImageCollectionStreamer) resources.GetObject("ImageCollection1.ImageStream");
		this.ImageCollection1.Images.SetKeyName(0, "delete2-16.ico");
		this.ImageCollection1.Images.SetKeyName(1, "1286829558_view.ico");
		this.ImageCollection1.Images.SetKeyName(2, "document-edit-2.ico");
		//
		//RM_DigitalizadorForm
		//
		this.AutoScaleDimensions = new System.Drawing.SizeF(6.0f, 13.0f);
		this.AutoScaleMode = AutoScaleMode.Font;
		this.ClientSize = new System.Drawing.Size(790, 599);
		this.Name = "RM_DigitalizadorForm";
		this.Text = "Digitalizador de Archivos";
		this.Load += new System.EventHandler(this.RM_DigitalizadorForm_Load);
        ((System.ComponentModel.ISupportInitialize)this.RibbonControl).EndInit();
        ((System.ComponentModel.ISupportInitialize)this.ClientPanel).EndInit();
        this.ClientPanel.ResumeLayout(false);
        ((System.ComponentModel.ISupportInitialize)this.GeneralSmallImageCollection).EndInit();
        ((System.ComponentModel.ISupportInitialize)this.RepositoryItemProgressBar1).EndInit();
        ((System.ComponentModel.ISupportInitialize)this.gcReport).EndInit();
        ((System.ComponentModel.ISupportInitialize)this.gvReport).EndInit();
        ((System.ComponentModel.ISupportInitialize)this.ImageCollection1).EndInit();
        this.ResumeLayout(false);
        this.PerformLayout();

	}
	#endregion
}
