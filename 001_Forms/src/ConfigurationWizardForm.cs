/*
 * Lets the user choose CSV and XML download folders and a project, then saves them as the general
 * configuration. On load, the form fetches the project catalog into a list and a DataTable and
 * fills the editors from the stored configuration. A double-click or button press on a folder
 * editor opens a folder browser, and on the project editor it opens a lookup over the project
 * table. The directories page will not move forward while either folder is empty. On commit it
 * copies the editor values into the shared configuration object and saves it.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Windows.Forms;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraLayout;
using DevExpress.XtraWizard;
using LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects;
using LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.GeneralConfig;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.GeneralConfig;

public sealed class ConfigurationWizardForm : LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm {
    #region "Attributes"
    private List<CLS_ProjectInfo> projects;
    /// <summary>
    /// Row source for the project lookup in SelectProject; it stays null until the Load handler has
    /// run.
    /// </summary>
    private DataTable projectsTable;
    /// <summary>
    /// LoadConfiguration replaces this with whatever the business layer returns, which may be null;
    /// PageCommit recreates it in that case, and otherwise saves the loaded object with its other
    /// fields kept.
    /// </summary>
    private CLS_ConfiguracionLNInfo configInfo = new CLS_ConfiguracionLNInfo();
    private CLS_LicenseServiceProxy licenseServiceProxy = new CLS_LicenseServiceProxy();
    private CLS_LicenseInfo licenseInfo = new CLS_LicenseInfo();
    #endregion

    #region "Constructors"
    public ConfigurationWizardForm() {
        InitializeComponent();
    }
    #endregion

    #region "Form events"
    private void ConfigurationWizardForm_Load(object sender, EventArgs e) {
        FormNameBarStaticItem.Caption = this.Name;
        LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.Funciones.Funciones funciones = new LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.Funciones.Funciones();
        projects = funciones.ProjectsCatalog();
        projectsTable = funciones.ProjectsToDataTable(projects);
        // Runs after the project table is built, so the lookup and the editors are both ready
        // before the user can interact.
        LoadConfiguration();
    }
    #endregion

    #region "Wizard events"
    private void directoriesWizardPage_Validating(object sender, CancelEventArgs e) {
    }

    private void directoriesWizardPage_PageValidating(object sender, WizardPageValidatingEventArgs e) {
        // The flag is cleared for the duration of the check and restored in finally, so a
        // validation raised again while this one runs is skipped instead of re-entering.
        if (bEnableEvents) {
            bEnableEvents = false;
            try {
                SetProgramMessage(StringLookup.afn(-1054179005));
                // Only forward moves are checked; going back keeps whatever validity the wizard
                // passed in.
                if (e.Direction == DevExpress.XtraWizard.Direction.Forward) {
                    // The CSV folder is tested first, so when both folders are empty only the CSV
                    // error text is reported.
                    if (string.IsNullOrEmpty(txtCsvDirectory.Text)) {
                        e.Valid = false;
                        e.ErrorText = StringLookup.afn(-1054178974);
                    } else if (string.IsNullOrEmpty(txtXmlDirectory.Text)) {
                        e.Valid = false;
                        e.ErrorText = StringLookup.afn(-1054179032);
                    } else {
                        e.Valid = true;
                    }
                }
            } catch (Exception ex) {
                MessageBox.Show(ex.Message);
            } finally {
                SetProgramMessage(string.Empty);
                this.Cursor = Cursors.Default;
                bEnableEvents = true;
            }
        }
    }

    /// <summary>
    /// Runs when the page is committed. Any exception from building or saving the settings is
    /// shown to the user in a message box.
    /// </summary>
    private void directoriesWizardPage_PageCommit(object sender, EventArgs e) {
        try {
            CLS_ConfiguracionLNBAL configBAL = new CLS_ConfiguracionLNBAL();
            if (configInfo == null) {
                configInfo = new CLS_ConfiguracionLNInfo();
            }
            SetProgramMessage(StringLookup.afn(-1054167210));
            configInfo.DirDescargaCSV = txtCsvDirectory.Text;
            configInfo.DirDescargaXML = txtXmlDirectory.Text;
            // Empty text saves 0. Text that does not convert to an integer throws, the message box
            // below shows the error, and Save is never reached.
            configInfo.IdProject = string.IsNullOrEmpty(txtProject.Text) ? 0 : Convert.ToInt32(txtProject.EditValue);
            // The project name is stored empty, so only the numeric id identifies the chosen
            // project.
            configInfo.Proyecto = string.Empty;
            configBAL.Save(configInfo);
        } catch (Exception ex) {
            MessageBox.Show(ex.Message);
        }
    }
    #endregion

    #region "Editor events"
    private void txtCsvDirectory_DoubleClick(object sender, EventArgs e) {
        string path = SelectFolder();
        if (!string.IsNullOrEmpty(path)) {
            txtCsvDirectory.Text = path;
        }
    }

    private void txtXmlDirectory_DoubleClick(object sender, EventArgs e) {
        string path = SelectFolder();
        if (!string.IsNullOrEmpty(path)) {
            txtXmlDirectory.Text = path;
        }
    }

    private void txtProject_DoubleClick(object sender, EventArgs e) {
        SelectProject();
    }

    private void txtCsvDirectory_ButtonPressed(object sender, ButtonPressedEventArgs e) {
        string path = SelectFolder();
        if (!string.IsNullOrEmpty(path)) {
            txtCsvDirectory.Text = path;
        }
    }

    private void txtXmlDirectory_ButtonPressed(object sender, ButtonPressedEventArgs e) {
        string path = SelectFolder();
        if (!string.IsNullOrEmpty(path)) {
            txtXmlDirectory.Text = path;
        }
    }

    private void txtProject_ButtonPressed(object sender, ButtonPressedEventArgs e) {
        SelectProject();
    }
    #endregion

    #region "Methods"
    private void LoadConfiguration() {
        CLS_ConfiguracionLNBAL configBAL = new CLS_ConfiguracionLNBAL();
        configInfo = configBAL.GetGeneralConfigInfo();
        if (configInfo != null) {
            txtCsvDirectory.Text = configInfo.DirDescargaCSV;
            txtXmlDirectory.Text = configInfo.DirDescargaXML;
            // The id is shown as a number, so a configuration saved with no project reloads as "0"
            // (empty text → 0 on commit → "0" here).
            txtProject.Text = configInfo.IdProject.ToString();
        }
    }

    /// <summary>
    /// Returns an empty string when the dialog is cancelled or fails; the editor handlers treat
    /// empty as "keep the current path".
    /// </summary>
    private string SelectFolder() {
        try {
            if (folderBrowserDialog.ShowDialog() == DialogResult.OK) {
                return folderBrowserDialog.SelectedPath;
            }
            return string.Empty;
        } catch (Exception ex) {
            // Shows the exception message and stack trace together, and then falls through to the
            // empty result.
            MessageBox.Show(ex.Message + Environment.NewLine + ex.StackTrace, StringLookup.afn(-1054153852), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
        }
        return string.Empty;
    }

    private void SelectProject() {
        // Opens a selection over the project table and gets back the chosen row, or null when
        // nothing is picked.
        DataRow row = LORVAVEX.EVRERA.Funciones.ayudaF4x_(projectsTable, string.Empty, StringLookup.afn(-1054167275), StringLookup.afn(-1054167239), StringLookup.afn(-1054167239), StringLookup.afn(-1054167248), StringLookup.afn(-1054149146), string.Empty, string.Empty, string.Empty, string.Empty);
        if (row != null) {
            // Reads the same column key that was passed to the lookup, so the editor receives that
            // field of the selected project.
            txtProject.Text = row[StringLookup.afn(-1054167239)].ToString();
        }
    }
    #endregion

    #region "Windows Form Designer generated code"
    private IContainer components;
    private WizardControl wizardControl;
    private WelcomeWizardPage welcomeWizardPage;
    private WizardPage directoriesWizardPage;
    private CompletionWizardPage completionWizardPage;
    private GroupControl grpDownloadDirectories;
    private LayoutControl lcDownloadDirectories;
    private ButtonEdit txtXmlDirectory;
    private ButtonEdit txtCsvDirectory;
    private LayoutControlGroup lcgDownloadDirectories;
    private LayoutControlItem lciCsvDirectory;
    private LayoutControlItem lciXmlDirectory;
    private GroupControl grpProject;
    private LayoutControl lcProject;
    private ButtonEdit txtProject;
    private LayoutControlGroup lcgProject;
    private LayoutControlItem lciProject;
    private EmptySpaceItem emptySpaceProject;
    private FolderBrowserDialog folderBrowserDialog;

    /// <summary>
    /// Disposes the designer's component container before the base form's own cleanup.
    /// </summary>
    protected override void Dispose(bool disposing) {
        if (disposing && components != null) {
            components.Dispose();
        }
        base.Dispose(disposing);
    }

    /// <summary>
    /// Builds the three-page wizard, lays out the editors and wires every event handler, including
    /// Load, so it must run in the constructor before the form is shown.
    /// </summary>
    private void InitializeComponent() {
        ComponentResourceManager resources = new ComponentResourceManager(typeof(ConfigurationWizardForm));
        this.wizardControl = new WizardControl();
        this.welcomeWizardPage = new WelcomeWizardPage();
        this.directoriesWizardPage = new WizardPage();
        this.grpProject = new GroupControl();
        this.lcProject = new LayoutControl();
        this.txtProject = new ButtonEdit();
        this.lcgProject = new LayoutControlGroup();
        this.lciProject = new LayoutControlItem();
        this.emptySpaceProject = new EmptySpaceItem();
        this.grpDownloadDirectories = new GroupControl();
        this.lcDownloadDirectories = new LayoutControl();
        this.txtXmlDirectory = new ButtonEdit();
        this.txtCsvDirectory = new ButtonEdit();
        this.lcgDownloadDirectories = new LayoutControlGroup();
        this.lciCsvDirectory = new LayoutControlItem();
        this.lciXmlDirectory = new LayoutControlItem();
        this.completionWizardPage = new CompletionWizardPage();
        this.folderBrowserDialog = new FolderBrowserDialog();
        ((ISupportInitialize)(this.RibbonControl)).BeginInit();
        ((ISupportInitialize)(this.ClientPanel)).BeginInit();
        this.ClientPanel.SuspendLayout();
        ((ISupportInitialize)(this.GeneralSmallImageCollection)).BeginInit();
        ((ISupportInitialize)(this.RepositoryItemProgressBar1)).BeginInit();
        ((ISupportInitialize)(this.wizardControl)).BeginInit();
        this.wizardControl.SuspendLayout();
        this.directoriesWizardPage.SuspendLayout();
        ((ISupportInitialize)(this.grpProject)).BeginInit();
        this.grpProject.SuspendLayout();
        ((ISupportInitialize)(this.lcProject)).BeginInit();
        this.lcProject.SuspendLayout();
        ((ISupportInitialize)(this.txtProject.Properties)).BeginInit();
        ((ISupportInitialize)(this.lcgProject)).BeginInit();
        ((ISupportInitialize)(this.lciProject)).BeginInit();
        ((ISupportInitialize)(this.emptySpaceProject)).BeginInit();
        ((ISupportInitialize)(this.grpDownloadDirectories)).BeginInit();
        this.grpDownloadDirectories.SuspendLayout();
        ((ISupportInitialize)(this.lcDownloadDirectories)).BeginInit();
        this.lcDownloadDirectories.SuspendLayout();
        ((ISupportInitialize)(this.txtXmlDirectory.Properties)).BeginInit();
        ((ISupportInitialize)(this.txtCsvDirectory.Properties)).BeginInit();
        ((ISupportInitialize)(this.lcgDownloadDirectories)).BeginInit();
        ((ISupportInitialize)(this.lciCsvDirectory)).BeginInit();
        ((ISupportInitialize)(this.lciXmlDirectory)).BeginInit();
        this.SuspendLayout();
        // 
        // RibbonControl
        // 
        this.RibbonControl.ExpandCollapseItem.Id = 0;
        this.RibbonControl.Size = new System.Drawing.Size(790, 49);
        this.RibbonControl.Toolbar.ShowCustomizeItem = false;
        // 
        // ClientPanel
        // 
        this.ClientPanel.Controls.Add(this.wizardControl);
        this.ClientPanel.Location = new System.Drawing.Point(0, 49);
        this.ClientPanel.Size = new System.Drawing.Size(790, 519);
        // 
        // GeneralSmallImageCollection
        // 
        this.GeneralSmallImageCollection.ImageStream = ((DevExpress.Utils.ImageCollectionStreamer)(resources.GetObject(StringLookup.afn(-1054151827))));
        this.GeneralSmallImageCollection.Images.SetKeyName(0, StringLookup.afn(-1054151933));
        this.GeneralSmallImageCollection.Images.SetKeyName(1, StringLookup.afn(-1054151895));
        this.GeneralSmallImageCollection.Images.SetKeyName(2, StringLookup.afn(-1054151877));
        this.GeneralSmallImageCollection.Images.SetKeyName(3, StringLookup.afn(-1054151738));
        this.GeneralSmallImageCollection.Images.SetKeyName(4, StringLookup.afn(-1054151721));
        // 
        // wizardControl
        // 
        this.wizardControl.Controls.Add(this.welcomeWizardPage);
        this.wizardControl.Controls.Add(this.directoriesWizardPage);
        this.wizardControl.Controls.Add(this.completionWizardPage);
        this.wizardControl.Dock = DockStyle.Fill;
        this.wizardControl.Location = new System.Drawing.Point(0, 0);
        this.wizardControl.Name = StringLookup.afn(-1054178858);
        this.wizardControl.Pages.AddRange(new BaseWizardPage[] {
            this.welcomeWizardPage,
            this.directoriesWizardPage,
            this.completionWizardPage});
        this.wizardControl.Size = new System.Drawing.Size(790, 519);
        // 
        // welcomeWizardPage
        // 
        this.welcomeWizardPage.IntroductionText = resources.GetString(StringLookup.afn(-1054178819));
        this.welcomeWizardPage.Name = StringLookup.afn(-1054178921);
        this.welcomeWizardPage.Size = new System.Drawing.Size(573, 386);
        // 
        // directoriesWizardPage
        // 
        this.directoriesWizardPage.Controls.Add(this.grpProject);
        this.directoriesWizardPage.Controls.Add(this.grpDownloadDirectories);
        this.directoriesWizardPage.DescriptionText = StringLookup.afn(-1054178882);
        this.directoriesWizardPage.Name = StringLookup.afn(-1054179212);
        this.directoriesWizardPage.Size = new System.Drawing.Size(758, 374);
        this.directoriesWizardPage.Text = StringLookup.afn(-1054179297);
        this.directoriesWizardPage.PageValidating += new WizardPageValidatingEventHandler(this.directoriesWizardPage_PageValidating);
        this.directoriesWizardPage.PageCommit += new EventHandler(this.directoriesWizardPage_PageCommit);
        this.directoriesWizardPage.Validating += new CancelEventHandler(this.directoriesWizardPage_Validating);
        // 
        // grpProject
        // 
        this.grpProject.Controls.Add(this.lcProject);
        this.grpProject.Location = new System.Drawing.Point(17, 114);
        this.grpProject.Name = StringLookup.afn(-1054167433);
        this.grpProject.Size = new System.Drawing.Size(724, 76);
        this.grpProject.TabIndex = 9;
        this.grpProject.Text = StringLookup.afn(-1054167549);
        // 
        // lcProject
        // 
        this.lcProject.Controls.Add(this.txtProject);
        this.lcProject.Dock = DockStyle.Fill;
        this.lcProject.Location = new System.Drawing.Point(2, 20);
        this.lcProject.Name = StringLookup.afn(-1054168382);
        this.lcProject.OptionsView.UseDefaultDragAndDropRendering = false;
        this.lcProject.Root = this.lcgProject;
        this.lcProject.Size = new System.Drawing.Size(720, 54);
        this.lcProject.TabIndex = 0;
        this.lcProject.Text = StringLookup.afn(-1054168382);
        // 
        // txtProject
        // 
        this.txtProject.Location = new System.Drawing.Point(100, 12);
        this.txtProject.Name = StringLookup.afn(-1054167516);
        this.txtProject.Properties.Buttons.AddRange(new EditorButton[] {
            new EditorButton()});
        this.txtProject.Size = new System.Drawing.Size(608, 20);
        this.txtProject.StyleController = this.lcProject;
        this.txtProject.TabIndex = 7;
        this.txtProject.ButtonPressed += new ButtonPressedEventHandler(this.txtProject_ButtonPressed);
        this.txtProject.DoubleClick += new EventHandler(this.txtProject_DoubleClick);
        // 
        // lcgProject
        // 
        this.lcgProject.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.True;
        this.lcgProject.GroupBordersVisible = false;
        this.lcgProject.Items.AddRange(new BaseLayoutItem[] {
            this.lciProject,
            this.emptySpaceProject});
        this.lcgProject.Name = StringLookup.afn(-1054167348);
        this.lcgProject.Size = new System.Drawing.Size(720, 54);
        this.lcgProject.TextVisible = false;
        // 
        // lciProject
        // 
        this.lciProject.Control = this.txtProject;
        this.lciProject.Location = new System.Drawing.Point(0, 0);
        this.lciProject.Name = StringLookup.afn(-1054150650);
        this.lciProject.Size = new System.Drawing.Size(700, 24);
        this.lciProject.Text = StringLookup.afn(-1054167338);
        this.lciProject.TextSize = new System.Drawing.Size(85, 13);
        // 
        // emptySpaceProject
        // 
        this.emptySpaceProject.AllowHotTrack = false;
        this.emptySpaceProject.Location = new System.Drawing.Point(0, 24);
        this.emptySpaceProject.Name = StringLookup.afn(-1054155580);
        this.emptySpaceProject.Size = new System.Drawing.Size(700, 10);
        this.emptySpaceProject.TextSize = new System.Drawing.Size(0, 0);
        // 
        // grpDownloadDirectories
        // 
        this.grpDownloadDirectories.Controls.Add(this.lcDownloadDirectories);
        this.grpDownloadDirectories.Location = new System.Drawing.Point(17, 18);
        this.grpDownloadDirectories.Name = StringLookup.afn(-1054167303);
        this.grpDownloadDirectories.Size = new System.Drawing.Size(726, 90);
        this.grpDownloadDirectories.TabIndex = 7;
        this.grpDownloadDirectories.Text = StringLookup.afn(-1054167419);
        // 
        // lcDownloadDirectories
        // 
        this.lcDownloadDirectories.Controls.Add(this.txtXmlDirectory);
        this.lcDownloadDirectories.Controls.Add(this.txtCsvDirectory);
        this.lcDownloadDirectories.Dock = DockStyle.Fill;
        this.lcDownloadDirectories.Location = new System.Drawing.Point(2, 20);
        this.lcDownloadDirectories.Name = StringLookup.afn(-1054168533);
        this.lcDownloadDirectories.Root = this.lcgDownloadDirectories;
        this.lcDownloadDirectories.Size = new System.Drawing.Size(722, 68);
        this.lcDownloadDirectories.TabIndex = 0;
        this.lcDownloadDirectories.Text = StringLookup.afn(-1054157720);
        // 
        // txtXmlDirectory
        // 
        this.txtXmlDirectory.Location = new System.Drawing.Point(238, 36);
        this.txtXmlDirectory.Name = StringLookup.afn(-1054167401);
        this.txtXmlDirectory.Properties.Buttons.AddRange(new EditorButton[] {
            new EditorButton()});
        this.txtXmlDirectory.Size = new System.Drawing.Size(472, 20);
        this.txtXmlDirectory.StyleController = this.lcDownloadDirectories;
        this.txtXmlDirectory.TabIndex = 5;
        this.txtXmlDirectory.ButtonPressed += new ButtonPressedEventHandler(this.txtXmlDirectory_ButtonPressed);
        this.txtXmlDirectory.DoubleClick += new EventHandler(this.txtXmlDirectory_DoubleClick);
        // 
        // txtCsvDirectory
        // 
        this.txtCsvDirectory.Location = new System.Drawing.Point(238, 12);
        this.txtCsvDirectory.Name = StringLookup.afn(-1054167364);
        this.txtCsvDirectory.Properties.Buttons.AddRange(new EditorButton[] {
            new EditorButton()});
        this.txtCsvDirectory.Size = new System.Drawing.Size(472, 20);
        this.txtCsvDirectory.StyleController = this.lcDownloadDirectories;
        this.txtCsvDirectory.TabIndex = 4;
        this.txtCsvDirectory.ButtonPressed += new ButtonPressedEventHandler(this.txtCsvDirectory_ButtonPressed);
        this.txtCsvDirectory.DoubleClick += new EventHandler(this.txtCsvDirectory_DoubleClick);
        // 
        // lcgDownloadDirectories
        // 
        this.lcgDownloadDirectories.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.True;
        this.lcgDownloadDirectories.GroupBordersVisible = false;
        this.lcgDownloadDirectories.Items.AddRange(new BaseLayoutItem[] {
            this.lciCsvDirectory,
            this.lciXmlDirectory});
        this.lcgDownloadDirectories.Name = StringLookup.afn(-1054166715);
        this.lcgDownloadDirectories.Size = new System.Drawing.Size(722, 68);
        this.lcgDownloadDirectories.TextVisible = false;
        // 
        // lciCsvDirectory
        // 
        this.lciCsvDirectory.AppearanceItemCaption.Font = new System.Drawing.Font(StringLookup.afn(-1054150233), 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
        this.lciCsvDirectory.AppearanceItemCaption.ForeColor = System.Drawing.Color.Red;
        this.lciCsvDirectory.AppearanceItemCaption.Options.UseFont = true;
        this.lciCsvDirectory.AppearanceItemCaption.Options.UseForeColor = true;
        this.lciCsvDirectory.Control = this.txtCsvDirectory;
        this.lciCsvDirectory.Location = new System.Drawing.Point(0, 0);
        this.lciCsvDirectory.Name = StringLookup.afn(-1054150214);
        this.lciCsvDirectory.Size = new System.Drawing.Size(702, 24);
        this.lciCsvDirectory.Text = StringLookup.afn(-1054166673);
        this.lciCsvDirectory.TextSize = new System.Drawing.Size(223, 13);
        // 
        // lciXmlDirectory
        // 
        this.lciXmlDirectory.AppearanceItemCaption.Font = new System.Drawing.Font(StringLookup.afn(-1054150233), 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
        this.lciXmlDirectory.AppearanceItemCaption.ForeColor = System.Drawing.Color.Red;
        this.lciXmlDirectory.AppearanceItemCaption.Options.UseFont = true;
        this.lciXmlDirectory.AppearanceItemCaption.Options.UseForeColor = true;
        this.lciXmlDirectory.Control = this.txtXmlDirectory;
        this.lciXmlDirectory.Location = new System.Drawing.Point(0, 24);
        this.lciXmlDirectory.Name = StringLookup.afn(-1054150546);
        this.lciXmlDirectory.Size = new System.Drawing.Size(702, 24);
        this.lciXmlDirectory.Text = StringLookup.afn(-1054166777);
        this.lciXmlDirectory.TextSize = new System.Drawing.Size(223, 13);
        // 
        // completionWizardPage
        // 
        this.completionWizardPage.Name = StringLookup.afn(-1054179122);
        this.completionWizardPage.Size = new System.Drawing.Size(573, 386);
        // 
        // ConfigurationWizardForm
        // 
        this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
        this.AutoScaleMode = AutoScaleMode.Font;
        this.ClientSize = new System.Drawing.Size(790, 599);
        this.Name = StringLookup.afn(-1054179118);
        this.Text = StringLookup.afn(-1054179075);
        this.Load += new EventHandler(this.ConfigurationWizardForm_Load);
        ((ISupportInitialize)(this.RibbonControl)).EndInit();
        ((ISupportInitialize)(this.ClientPanel)).EndInit();
        this.ClientPanel.ResumeLayout(false);
        ((ISupportInitialize)(this.GeneralSmallImageCollection)).EndInit();
        ((ISupportInitialize)(this.RepositoryItemProgressBar1)).EndInit();
        ((ISupportInitialize)(this.wizardControl)).EndInit();
        this.wizardControl.ResumeLayout(false);
        this.directoriesWizardPage.ResumeLayout(false);
        ((ISupportInitialize)(this.grpProject)).EndInit();
        this.grpProject.ResumeLayout(false);
        ((ISupportInitialize)(this.lcProject)).EndInit();
        this.lcProject.ResumeLayout(false);
        ((ISupportInitialize)(this.txtProject.Properties)).EndInit();
        ((ISupportInitialize)(this.lcgProject)).EndInit();
        ((ISupportInitialize)(this.lciProject)).EndInit();
        ((ISupportInitialize)(this.emptySpaceProject)).EndInit();
        ((ISupportInitialize)(this.grpDownloadDirectories)).EndInit();
        this.grpDownloadDirectories.ResumeLayout(false);
        ((ISupportInitialize)(this.lcDownloadDirectories)).EndInit();
        this.lcDownloadDirectories.ResumeLayout(false);
        ((ISupportInitialize)(this.txtXmlDirectory.Properties)).EndInit();
        ((ISupportInitialize)(this.txtCsvDirectory.Properties)).EndInit();
        ((ISupportInitialize)(this.lcgDownloadDirectories)).EndInit();
        ((ISupportInitialize)(this.lciCsvDirectory)).EndInit();
        ((ISupportInitialize)(this.lciXmlDirectory)).EndInit();
        this.ResumeLayout(false);
        this.PerformLayout();
    }
    #endregion
}
