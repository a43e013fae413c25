/*
 * Edits and saves a general configuration made of two download folders, CSV and XML, and a project
 * id, through a ribbon form. On Load, a project list is built from ProjectsCatalog and turned into
 * a DataTable. The stored configuration from CLS_ConfiguracionLNBAL.GetGeneralConfigInfo then
 * fills the three ButtonEdit editors. The folder editors take their text from a
 * FolderBrowserDialog, and the project editor takes it from a row chosen out of m_ProjectsTable
 * through Funciones.ayudaF4x_. The ribbon button copies the editors back into m_Config and passes
 * it to CLS_ConfiguracionLNBAL.Save, guarded by the inherited bEnableEvents flag.
 */
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraTreeList;
using LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer;
using LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.GeneralConfig;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.GeneralConfig;
using LORVAVEX.MINETRA.WinForms;
using LORVAVEX.PROCNASA;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Windows.Forms;

/// <summary>
/// Sealed form on the eBookGeneralRibbonForm base. RibbonControl, ClientPanel,
/// FormNameBarStaticItem, GeneralSmallImageCollection, SetProgramMessage and bEnableEvents are used
/// here but not declared in this class, so they come from that base.
/// </summary>
public sealed class BlackListsSettingsForm : eBookGeneralRibbonForm
{
    /// <summary>
    /// Project list returned by ProjectsCatalog in Load; it stays null until Load has run.
    /// </summary>
    private List<CLS_ProjectInfo> m_Projects = null;
    /// <summary>
    /// Table form of m_Projects, used as the source when the project catalog opens; it is null
    /// before Load, so the catalog relies on Load having completed.
    /// </summary>
    private DataTable m_ProjectsTable = null;
    private IContainer components;
    private DevExpress.XtraBars.BarButtonItem metroButtonAceptar;
    private DevExpress.XtraBars.Ribbon.RibbonPage ribbonPage1;
    private DevExpress.XtraBars.Ribbon.RibbonPageGroup ribbonPageGroup1;
    private DevExpress.XtraLayout.LayoutControl layoutControl1;
    private DevExpress.XtraLayout.LayoutControlGroup layoutControlGroup1;
    private DevExpress.XtraEditors.GroupControl groupControlGeneral;
    private DevExpress.XtraLayout.LayoutControl layoutControlGeneral;
    private DevExpress.XtraEditors.GroupControl groupControlPaths;
    private DevExpress.XtraLayout.LayoutControl layoutControlPaths;
    /// <summary>
    /// Text of this editor is saved as DirDescargaXML, and the CSV editor below is saved as
    /// DirDescargaCSV.
    /// </summary>
    private DevExpress.XtraEditors.ButtonEdit mButtonEditPathXML;
    private DevExpress.XtraEditors.ButtonEdit mButtonEditPathCSV;
    private DevExpress.XtraLayout.LayoutControlGroup layoutControlGroupPaths;
    private DevExpress.XtraLayout.LayoutControlItem layoutControlItemPathCSV;
    private DevExpress.XtraLayout.LayoutControlItem layoutControlItemPathXML;
    private DevExpress.XtraLayout.LayoutControlGroup layoutControlGroupGeneral;
    private DevExpress.XtraLayout.LayoutControlItem layoutControlItemPaths;
    private DevExpress.XtraLayout.LayoutControlItem layoutControlItemGeneral;
    /// <summary>
    /// A single dialog instance serves both path editors and both of their gestures.
    /// </summary>
    private FolderBrowserDialog folderBrowserDialog1;
    private DevExpress.XtraLayout.EmptySpaceItem emptySpaceItemGeneral;
    /// <summary>
    /// Holds the project id as text; LoadInitialValues and the catalog both write its Text, while
    /// the save handler reads EditValue.
    /// </summary>
    private DevExpress.XtraEditors.ButtonEdit mButtonEditProject;
    private DevExpress.XtraEditors.GroupControl groupControlProject;
    private DevExpress.XtraLayout.LayoutControl layoutControlProject;
    private DevExpress.XtraLayout.LayoutControlGroup layoutControlGroupProject;
    private DevExpress.XtraLayout.LayoutControlItem layoutControlItemProject;
    private DevExpress.XtraLayout.EmptySpaceItem emptySpaceItemProject;
    private DevExpress.XtraLayout.LayoutControlItem layoutControlItemProjectGroup;
    /// <summary>
    /// Configuration being edited. LoadInitialValues replaces this instance with whatever
    /// GetGeneralConfigInfo returns, which may be null, so the save handler re-creates it when
    /// needed.
    /// </summary>
    private CLS_ConfiguracionLNInfo m_Config = new CLS_ConfiguracionLNInfo();
    private CLS_LicenseServiceProxy mLicenseServiceProxy = new CLS_LicenseServiceProxy();
    private CLS_LicenseInfo mLicense = new CLS_LicenseInfo();

    /// <summary>
    /// Only builds the controls and wires the events; no configuration or catalog data is read
    /// until the Load event.
    /// </summary>
    public BlackListsSettingsForm()
    {
        InitComponentLocal();
    }

    #region Eventos

    /// <summary>
    /// Runs on the form's Load event, which is attached near the end of InitComponentLocal.
    /// </summary>
    private void BlackListsSettingsForm_Load(object sender, EventArgs e)
    {
        try
        {
            // The status bar item shows the form's Name, which InitComponentLocal assigns from
            // StringLookup.afn.
            FormNameBarStaticItem.Caption = Name;

            LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.Funciones.Funciones lFuncion = new LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.Funciones.Funciones();
            // The list is fetched first and the table is built from it, so ProjectsToDataTable
            // receives whatever ProjectsCatalog returned.
            m_Projects = lFuncion.ProjectsCatalog();
            m_ProjectsTable = lFuncion.ProjectsToDataTable(m_Projects);

            // Stored values are applied after the catalog table exists; the project editor shows
            // the stored id as plain text without checking it against the catalog.
            LoadInitialValues();
        }
        catch (Exception)
        {
            // Any failure is rethrown unchanged, so it leaves this handler without the message box
            // that the save and folder paths show.
            throw;
        }
    }

    /// <summary>
    /// Save handler attached to the ribbon button's ItemClick.
    /// </summary>
    private void metroButtonAceptar_Click(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
    {
        // bEnableEvents acts as a reentrancy guard: a click that arrives while a save is running
        // does nothing, because the flag stays cleared for the whole save and is restored in
        // finally.
        if (bEnableEvents)
        {
            bEnableEvents = false;

            try
            {
                CLS_ConfiguracionLNBAL lCommand = new CLS_ConfiguracionLNBAL();

                // m_Config is null here when GetGeneralConfigInfo returned null during
                // LoadInitialValues; a fresh entity is then saved with only the fields set below.
                if (m_Config == null)
                    m_Config = new CLS_ConfiguracionLNInfo();

                // This status text is cleared again in finally, whether Save succeeds or throws.
                SetProgramMessage("Guardando configuración ...");

                //Save value in entity 
                m_Config.DirDescargaCSV = mButtonEditPathCSV.Text;
                m_Config.DirDescargaXML = mButtonEditPathXML.Text;
                // Empty project text saves 0; otherwise EditValue is converted, so a value of "12"
                // saves 12. A value that Convert.ToInt32 cannot parse throws before Save, the
                // catch shows it, and nothing is stored.
                m_Config.IdProject = string.IsNullOrEmpty(mButtonEditProject.Text) ? 0 : Convert.ToInt32(mButtonEditProject.EditValue);
                // Proyecto is always written as an empty string; only the numeric id comes from
                // the editor.
                m_Config.Proyecto = string.Empty;

                //Save Data
                lCommand.Save(m_Config);
                // This box appears only after Save has returned without throwing.
                MessageBox.Show("La configuracion de guardado satisfactoriamente", string.Empty, MessageBoxButtons.OK, MessageBoxIcon.Information);
            }
            catch (Exception ex)
            {
                // Exceptions from the conversion or from Save are shown with message and stack
                // trace; m_Config keeps the field values already copied into it.
                MessageBox.Show(ex.Message + Environment.NewLine + ex.StackTrace, "Show: Formulario Configuración", MessageBoxButtons.OK, MessageBoxIcon.Information);
            }
            finally
            {
                // Restoring the flag in finally keeps the button working after a failed save.
                bEnableEvents = true;
                SetProgramMessage(string.Empty);
            }
        }
    }

    /// <summary>
    /// ButtonClick and DoubleClick both lead to the same catalog, so either gesture can set the
    /// project text.
    /// </summary>
    private void mButtonEditProject_ButtonClick(object sender, ButtonPressedEventArgs e)
    {
        ShowGridViewCatalog();
    }

    private void mButtonEditProject_DoubleClick(object sender, EventArgs e)
    {
        ShowGridViewCatalog();
    }

    /// <summary>
    /// Attached to the CSV editor's ButtonPressed event, not ButtonClick. A cancelled or failed
    /// dialog returns an empty string, and the current path text is then kept.
    /// </summary>
    private void mButtonEditPathCSV_ButtonClick(object sender, ButtonPressedEventArgs e)
    {
        string strDefaultDirectory = ShowFolderDialog();

        if (!string.IsNullOrEmpty(strDefaultDirectory))
            mButtonEditPathCSV.Text = strDefaultDirectory;
    }

    /// <summary>
    /// XML counterpart of the CSV handler, likewise attached to ButtonPressed; an empty dialog
    /// result leaves the current text unchanged.
    /// </summary>
    private void mButtonEditPathXML_ButtonClick(object sender, ButtonPressedEventArgs e)
    {
        string strDefaultDirectory = ShowFolderDialog();

        if (!string.IsNullOrEmpty(strDefaultDirectory))
            mButtonEditPathXML.Text = strDefaultDirectory;
    }

    /// <summary>
    /// Not wired: mButtonEditProject_ButtonClick already opens the catalog for the same press,
    /// which raises both ButtonPressed and ButtonClick.
    /// </summary>
    private void mButtonEditProject_ButtonPressed(object sender, ButtonPressedEventArgs e)
    {
        ShowGridViewCatalog();
    }

    /// <summary>
    /// A double-click in the CSV editor opens the same folder dialog as its button; an empty result
    /// keeps the existing text.
    /// </summary>
    private void mButtonEditPathCSV_DoubleClick(object sender, EventArgs e)
    {
        string strDefaultDirectory = ShowFolderDialog();

        if (!string.IsNullOrEmpty(strDefaultDirectory))
            mButtonEditPathCSV.Text = strDefaultDirectory;
    }

    /// <summary>
    /// A double-click in the XML editor opens the same folder dialog as its button; an empty result
    /// keeps the existing text.
    /// </summary>
    private void mButtonEditPathXML_DoubleClick(object sender, EventArgs e)
    {
        string strDefaultDirectory = ShowFolderDialog();

        if (!string.IsNullOrEmpty(strDefaultDirectory))
            mButtonEditPathXML.Text = strDefaultDirectory;
    }

    #endregion Eventos

    #region Metodos

    /// <summary>
    /// Reads the stored configuration and copies it into the editors. When GetGeneralConfigInfo
    /// returns null, the editors keep their initial text and m_Config stays null until the save
    /// handler re-creates it.
    /// </summary>
    private void LoadInitialValues()
    {
        CLS_ConfiguracionLNBAL lCommand = new CLS_ConfiguracionLNBAL();
        m_Config = lCommand.GetGeneralConfigInfo();

        if (m_Config != null)
        {
            mButtonEditPathCSV.Text = m_Config.DirDescargaCSV;
            mButtonEditPathXML.Text = m_Config.DirDescargaXML;
            // The id is shown through ToString, so a stored 0 appears as "0" rather than an empty
            // editor, and the save handler then treats that non-empty text as a number.
            mButtonEditProject.Text = m_Config.IdProject.ToString();
        }
    }

    /// <summary>
    /// This method lets the user pick a folder and returns its path;
    /// if the user cancels the operation it returns an empty string.
    /// </summary>
    private string ShowFolderDialog()
    {
        try
        {
            // Only an OK result returns SelectedPath; every other dialog result returns an empty
            // string.
            if (folderBrowserDialog1.ShowDialog() == DialogResult.OK)
                return folderBrowserDialog1.SelectedPath;
            else
                return string.Empty;
        }
        catch (Exception ex)
        {
            // An exception while showing the dialog is reported here and falls through to the
            // empty return, so callers treat it like a cancel.
            MessageBox.Show(ex.Message + Environment.NewLine + ex.StackTrace, "Show: Formulario Configuración", MessageBoxButtons.OK, MessageBoxIcon.Information);
        }

        return string.Empty;
    }

    private void ShowGridViewCatalog()
    {
        // Passes m_ProjectsTable and the column names IdProject and Name to Funciones.ayudaF4x_,
        // and uses the returned row, if any, as the chosen project.
        DataRow dr = Funciones.ayudaF4x_(m_ProjectsTable, string.Empty,
            "IdProject",
            "IdProject",
            "IdProject",
            "Name",
            "Catálogo",
            string.Empty, string.Empty, string.Empty, string.Empty);

        // A null row leaves the current project text untouched; otherwise the row's IdProject
        // becomes the editor text, which the save handler later converts to an int.
        if (dr != null)
            mButtonEditProject.Text = dr["IdProject"].ToString();
    }

    /// <summary>
    /// Disposes the components container only when disposing managed resources and when it is set,
    /// then hands the rest to the base form.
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
    /// Creates every control, sets its layout and wires the events. All BeginInit and SuspendLayout
    /// calls come before the property setup, and the matching EndInit and ResumeLayout calls come
    /// after it, so the layout is computed once at the end.
    /// </summary>
    private void InitComponentLocal()
    {
        // Supplies the image stream and the button images that are looked up by key below.
        System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(BlackListsSettingsForm));
        ribbonPage1 = new DevExpress.XtraBars.Ribbon.RibbonPage();
        ribbonPageGroup1 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
        metroButtonAceptar = new DevExpress.XtraBars.BarButtonItem();
        layoutControl1 = new DevExpress.XtraLayout.LayoutControl();
        groupControlGeneral = new DevExpress.XtraEditors.GroupControl();
        layoutControlGeneral = new DevExpress.XtraLayout.LayoutControl();
        groupControlProject = new DevExpress.XtraEditors.GroupControl();
        layoutControlProject = new DevExpress.XtraLayout.LayoutControl();
        mButtonEditProject = new DevExpress.XtraEditors.ButtonEdit();
        layoutControlGroupProject = new DevExpress.XtraLayout.LayoutControlGroup();
        layoutControlItemProject = new DevExpress.XtraLayout.LayoutControlItem();
        emptySpaceItemProject = new DevExpress.XtraLayout.EmptySpaceItem();
        groupControlPaths = new DevExpress.XtraEditors.GroupControl();
        layoutControlPaths = new DevExpress.XtraLayout.LayoutControl();
        mButtonEditPathXML = new DevExpress.XtraEditors.ButtonEdit();
        mButtonEditPathCSV = new DevExpress.XtraEditors.ButtonEdit();
        layoutControlGroupPaths = new DevExpress.XtraLayout.LayoutControlGroup();
        layoutControlItemPathCSV = new DevExpress.XtraLayout.LayoutControlItem();
        layoutControlItemPathXML = new DevExpress.XtraLayout.LayoutControlItem();
        layoutControlGroupGeneral = new DevExpress.XtraLayout.LayoutControlGroup();
        layoutControlItemPaths = new DevExpress.XtraLayout.LayoutControlItem();
        emptySpaceItemGeneral = new DevExpress.XtraLayout.EmptySpaceItem();
        layoutControlItemProjectGroup = new DevExpress.XtraLayout.LayoutControlItem();
        layoutControlGroup1 = new DevExpress.XtraLayout.LayoutControlGroup();
        layoutControlItemGeneral = new DevExpress.XtraLayout.LayoutControlItem();
        folderBrowserDialog1 = new FolderBrowserDialog();
        ((ISupportInitialize)RibbonControl).BeginInit();
        ((ISupportInitialize)ClientPanel).BeginInit();
        ClientPanel.SuspendLayout();
        ((ISupportInitialize)GeneralSmallImageCollection).BeginInit();
        ((ISupportInitialize)RepositoryItemProgressBar1).BeginInit();
        ((ISupportInitialize)layoutControl1).BeginInit();
        layoutControl1.SuspendLayout();
        ((ISupportInitialize)groupControlGeneral).BeginInit();
        groupControlGeneral.SuspendLayout();
        ((ISupportInitialize)layoutControlGeneral).BeginInit();
        layoutControlGeneral.SuspendLayout();
        ((ISupportInitialize)groupControlProject).BeginInit();
        groupControlProject.SuspendLayout();
        ((ISupportInitialize)layoutControlProject).BeginInit();
        layoutControlProject.SuspendLayout();
        ((ISupportInitialize)mButtonEditProject.Properties).BeginInit();
        ((ISupportInitialize)layoutControlGroupProject).BeginInit();
        ((ISupportInitialize)layoutControlItemProject).BeginInit();
        ((ISupportInitialize)emptySpaceItemProject).BeginInit();
        ((ISupportInitialize)groupControlPaths).BeginInit();
        groupControlPaths.SuspendLayout();
        ((ISupportInitialize)layoutControlPaths).BeginInit();
        layoutControlPaths.SuspendLayout();
        ((ISupportInitialize)mButtonEditPathXML.Properties).BeginInit();
        ((ISupportInitialize)mButtonEditPathCSV.Properties).BeginInit();
        ((ISupportInitialize)layoutControlGroupPaths).BeginInit();
        ((ISupportInitialize)layoutControlItemPathCSV).BeginInit();
        ((ISupportInitialize)layoutControlItemPathXML).BeginInit();
        ((ISupportInitialize)layoutControlGroupGeneral).BeginInit();
        ((ISupportInitialize)layoutControlItemPaths).BeginInit();
        ((ISupportInitialize)emptySpaceItemGeneral).BeginInit();
        ((ISupportInitialize)layoutControlItemProjectGroup).BeginInit();
        ((ISupportInitialize)layoutControlGroup1).BeginInit();
        ((ISupportInitialize)layoutControlItemGeneral).BeginInit();
        // The form's own layout is suspended last here and resumed near the end, after every child
        // has finished initialization.
        SuspendLayout();
        // 
        // RibbonControl
        // 
        RibbonControl.ExpandCollapseItem.Id = 0;
        // metroButtonAceptar is the only item added to the ribbon.
        RibbonControl.Items.AddRange(new DevExpress.XtraBars.BarItem[] { metroButtonAceptar });
        // MaxItemId is 10, while the only added button uses id 9 and the expand/collapse item uses
        // id 0; any item added later needs an id that is unique among these.
        RibbonControl.MaxItemId = 10;
        RibbonControl.Pages.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPage[] { ribbonPage1 });
        RibbonControl.Size = new System.Drawing.Size(790, 130);
        RibbonControl.Toolbar.ShowCustomizeItem = false;
        // 
        // ClientPanel
        // 
        ClientPanel.Controls.Add(layoutControl1);
        // The client panel starts at y 130, directly under the 130-high ribbon, and its 790x438
        // size equals that of layoutControl1, which fills it.
        ClientPanel.Location = new System.Drawing.Point(0, 130);
        ClientPanel.Size = new System.Drawing.Size(790, 438);
        // 
        // GeneralSmallImageCollection
        // 
        GeneralSmallImageCollection.ImageStream = (DevExpress.Utils.ImageCollectionStreamer)resources.GetObject(StringLookup.afn(-1054151827));
        // The image keys for indexes 0 to 4 come from StringLookup.afn, as do the control names
        // and captions below.
        GeneralSmallImageCollection.Images.SetKeyName(0, StringLookup.afn(-1054151933));
        GeneralSmallImageCollection.Images.SetKeyName(1, StringLookup.afn(-1054151895));
        GeneralSmallImageCollection.Images.SetKeyName(2, StringLookup.afn(-1054151877));
        GeneralSmallImageCollection.Images.SetKeyName(3, StringLookup.afn(-1054151738));
        GeneralSmallImageCollection.Images.SetKeyName(4, StringLookup.afn(-1054151721));
        // 
        // ribbonPage1
        // 
        ribbonPage1.Groups.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPageGroup[] { ribbonPageGroup1 });
        ribbonPage1.Name = StringLookup.afn(-1054149892);
        ribbonPage1.Text = StringLookup.afn(-1054151553);
        // 
        // ribbonPageGroup1
        // 
        ribbonPageGroup1.ItemLinks.Add(metroButtonAceptar);
        ribbonPageGroup1.Name = StringLookup.afn(-1054150002);
        ribbonPageGroup1.Text = StringLookup.afn(-1054151634);
        // 
        // metroButtonAceptar
        // 
        metroButtonAceptar.Caption = StringLookup.afn(-1054167099);
        metroButtonAceptar.Id = 9;
        metroButtonAceptar.ImageOptions.Image = (System.Drawing.Image)resources.GetObject(StringLookup.afn(-1054167077));
        metroButtonAceptar.ImageOptions.LargeImage = (System.Drawing.Image)resources.GetObject(StringLookup.afn(-1054167159));
        metroButtonAceptar.Name = StringLookup.afn(-1054167110);
        metroButtonAceptar.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large;
        // The only place the save handler is attached.
        metroButtonAceptar.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(metroButtonAceptar_Click);
        // 
        // layoutControl1
        // 
        layoutControl1.Controls.Add(groupControlGeneral);
        // Because layoutControl1 fills ClientPanel, the panel's 790x438 area sets its size.
        layoutControl1.Dock = DockStyle.Fill;
        layoutControl1.Location = new System.Drawing.Point(0, 0);
        layoutControl1.Name = StringLookup.afn(-1054151018);
        layoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = new System.Drawing.Rectangle(1047, 289, 650, 400);
        // The root group holds a single item wrapping groupControlGeneral; the other panels follow
        // the same nesting of a LayoutControl inside a GroupControl.
        layoutControl1.Root = layoutControlGroup1;
        layoutControl1.Size = new System.Drawing.Size(790, 438);
        layoutControl1.TabIndex = 0;
        layoutControl1.Text = StringLookup.afn(-1054151018);
        // 
        // groupControlGeneral
        // 
        groupControlGeneral.Controls.Add(layoutControlGeneral);
        // Worked position: the 790x438 root group with 5 px padding gives an item of 780x428 at
        // 0,0. The control sits 2 px further in on each side, giving location 7,7 and size
        // 776x424.
        groupControlGeneral.Location = new System.Drawing.Point(7, 7);
        groupControlGeneral.Name = StringLookup.afn(-1054167457);
        groupControlGeneral.Size = new System.Drawing.Size(776, 424);
        groupControlGeneral.TabIndex = 4;
        groupControlGeneral.Text = StringLookup.afn(-1054167445);
        // 
        // layoutControlGeneral
        // 
        layoutControlGeneral.Controls.Add(groupControlProject);
        layoutControlGeneral.Controls.Add(groupControlPaths);
        layoutControlGeneral.Dock = DockStyle.Fill;
        // Offset 2,20 inside the group control leaves room for the group's caption strip; the
        // project and paths panels use the same offset.
        layoutControlGeneral.Location = new System.Drawing.Point(2, 20);
        layoutControlGeneral.Name = StringLookup.afn(-1054157720);
        layoutControlGeneral.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = new System.Drawing.Rectangle(614, 275, 650, 400);
        layoutControlGeneral.Root = layoutControlGroupGeneral;
        layoutControlGeneral.Size = new System.Drawing.Size(772, 402);
        layoutControlGeneral.TabIndex = 0;
        layoutControlGeneral.Text = StringLookup.afn(-1054157720);
        // 
        // groupControlProject
        // 
        groupControlProject.Controls.Add(layoutControlProject);
        // y 101 equals the 5 px padding, plus the 94 px paths item height, plus the 2 px inner
        // offset; the size 758x76 is the 762x80 item minus 2 px per side.
        groupControlProject.Location = new System.Drawing.Point(7, 101);
        groupControlProject.Name = StringLookup.afn(-1054167433);
        groupControlProject.Size = new System.Drawing.Size(758, 76);
        groupControlProject.TabIndex = 8;
        groupControlProject.Text = StringLookup.afn(-1054167549);
        // 
        // layoutControlProject
        // 
        layoutControlProject.Controls.Add(mButtonEditProject);
        layoutControlProject.Dock = DockStyle.Fill;
        layoutControlProject.Location = new System.Drawing.Point(2, 20);
        layoutControlProject.Name = StringLookup.afn(-1054168382);
        layoutControlProject.OptionsView.UseDefaultDragAndDropRendering = false;
        layoutControlProject.Root = layoutControlGroupProject;
        layoutControlProject.Size = new System.Drawing.Size(754, 54);
        layoutControlProject.TabIndex = 0;
        layoutControlProject.Text = StringLookup.afn(-1054168382);
        // 
        // mButtonEditProject
        // 
        mButtonEditProject.Location = new System.Drawing.Point(100, 12);
        mButtonEditProject.MenuManager = RibbonControl;
        mButtonEditProject.Name = StringLookup.afn(-1054167516);
        // One default EditorButton per editor; pressing it raises the button events wired below.
        mButtonEditProject.Properties.Buttons.AddRange(new EditorButton[] { new EditorButton() });
        mButtonEditProject.Size = new System.Drawing.Size(642, 20);
        mButtonEditProject.StyleController = layoutControlProject;
        mButtonEditProject.TabIndex = 7;
        // ButtonClick and DoubleClick open the project catalog. A press also raises ButtonPressed,
        // which is left unwired so one press opens the catalog once.
        mButtonEditProject.ButtonClick += new ButtonPressedEventHandler(mButtonEditProject_ButtonClick);
        // A double-click in the text area opens the catalog as well.
        mButtonEditProject.DoubleClick += new EventHandler(mButtonEditProject_DoubleClick);
        // 
        // layoutControlGroupProject
        // 
        layoutControlGroupProject.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.True;
        // A borderless, captionless group that only stacks the project editor above a 10 px
        // spacer.
        layoutControlGroupProject.GroupBordersVisible = false;
        layoutControlGroupProject.Items.AddRange(new DevExpress.XtraLayout.BaseLayoutItem[] { layoutControlItemProject, emptySpaceItemProject });
        layoutControlGroupProject.Name = StringLookup.afn(-1054167348);
        layoutControlGroupProject.Size = new System.Drawing.Size(754, 54);
        layoutControlGroupProject.TextVisible = false;
        // 
        // layoutControlItemProject
        // 
        layoutControlItemProject.Control = mButtonEditProject;
        layoutControlItemProject.Location = new System.Drawing.Point(0, 0);
        layoutControlItemProject.Name = StringLookup.afn(-1054150650);
        layoutControlItemProject.Size = new System.Drawing.Size(734, 24);
        layoutControlItemProject.Text = StringLookup.afn(-1054167338);
        // A caption width of 85 fixes where the project editor starts, at x 100.
        layoutControlItemProject.TextSize = new System.Drawing.Size(85, 13);
        // 
        // emptySpaceItemProject
        // 
        emptySpaceItemProject.AllowHotTrack = false;
        emptySpaceItemProject.Location = new System.Drawing.Point(0, 24);
        emptySpaceItemProject.Name = StringLookup.afn(-1054155580);
        emptySpaceItemProject.Size = new System.Drawing.Size(734, 10);
        emptySpaceItemProject.TextSize = new System.Drawing.Size(0, 0);
        // 
        // groupControlPaths
        // 
        groupControlPaths.Controls.Add(layoutControlPaths);
        groupControlPaths.Location = new System.Drawing.Point(7, 7);
        groupControlPaths.Name = StringLookup.afn(-1054167303);
        groupControlPaths.Size = new System.Drawing.Size(758, 90);
        groupControlPaths.TabIndex = 6;
        groupControlPaths.Text = StringLookup.afn(-1054167419);
        // 
        // layoutControlPaths
        // 
        layoutControlPaths.Controls.Add(mButtonEditPathXML);
        layoutControlPaths.Controls.Add(mButtonEditPathCSV);
        layoutControlPaths.Dock = DockStyle.Fill;
        layoutControlPaths.Location = new System.Drawing.Point(2, 20);
        layoutControlPaths.Name = StringLookup.afn(-1054168533);
        layoutControlPaths.Root = layoutControlGroupPaths;
        layoutControlPaths.Size = new System.Drawing.Size(754, 68);
        layoutControlPaths.TabIndex = 0;
        layoutControlPaths.Text = StringLookup.afn(-1054157720);
        // 
        // mButtonEditPathXML
        // 
        mButtonEditPathXML.Location = new System.Drawing.Point(238, 36);
        mButtonEditPathXML.MenuManager = RibbonControl;
        mButtonEditPathXML.Name = StringLookup.afn(-1054167401);
        mButtonEditPathXML.Properties.Buttons.AddRange(new EditorButton[] { new EditorButton() });
        mButtonEditPathXML.Size = new System.Drawing.Size(504, 20);
        mButtonEditPathXML.StyleController = layoutControlPaths;
        mButtonEditPathXML.TabIndex = 5;
        // ButtonPressed, not ButtonClick, drives the folder dialog for the XML editor; the CSV
        // editor below is wired the same way.
        mButtonEditPathXML.ButtonPressed += new ButtonPressedEventHandler(mButtonEditPathXML_ButtonClick);
        mButtonEditPathXML.DoubleClick += new EventHandler(mButtonEditPathXML_DoubleClick);
        // 
        // mButtonEditPathCSV
        // 
        mButtonEditPathCSV.Location = new System.Drawing.Point(238, 12);
        mButtonEditPathCSV.MenuManager = RibbonControl;
        mButtonEditPathCSV.Name = StringLookup.afn(-1054167364);
        mButtonEditPathCSV.Properties.Buttons.AddRange(new EditorButton[] { new EditorButton() });
        mButtonEditPathCSV.Size = new System.Drawing.Size(504, 20);
        mButtonEditPathCSV.StyleController = layoutControlPaths;
        mButtonEditPathCSV.TabIndex = 4;
        mButtonEditPathCSV.ButtonPressed += new ButtonPressedEventHandler(mButtonEditPathCSV_ButtonClick);
        mButtonEditPathCSV.DoubleClick += new EventHandler(mButtonEditPathCSV_DoubleClick);
        // 
        // layoutControlGroupPaths
        // 
        layoutControlGroupPaths.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.True;
        layoutControlGroupPaths.GroupBordersVisible = false;
        // The CSV item at y 0 and the XML item at y 24 stack the two path rows; both captions are
        // 223 px wide, so both editors start at x 238.
        layoutControlGroupPaths.Items.AddRange(new DevExpress.XtraLayout.BaseLayoutItem[] { layoutControlItemPathCSV, layoutControlItemPathXML });
        layoutControlGroupPaths.Name = StringLookup.afn(-1054166715);
        layoutControlGroupPaths.Size = new System.Drawing.Size(754, 68);
        layoutControlGroupPaths.TextVisible = false;
        // 
        // layoutControlItemPathCSV
        // 
        layoutControlItemPathCSV.AppearanceItemCaption.Font = new System.Drawing.Font(StringLookup.afn(-1054150233), 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
        layoutControlItemPathCSV.AppearanceItemCaption.ForeColor = System.Drawing.Color.Red;
        // The UseFont and UseForeColor flags must be true for the caption font and color above to
        // apply.
        layoutControlItemPathCSV.AppearanceItemCaption.Options.UseFont = true;
        layoutControlItemPathCSV.AppearanceItemCaption.Options.UseForeColor = true;
        layoutControlItemPathCSV.Control = mButtonEditPathCSV;
        layoutControlItemPathCSV.Location = new System.Drawing.Point(0, 0);
        layoutControlItemPathCSV.Name = StringLookup.afn(-1054150214);
        layoutControlItemPathCSV.Size = new System.Drawing.Size(734, 24);
        layoutControlItemPathCSV.Text = StringLookup.afn(-1054166673);
        layoutControlItemPathCSV.TextSize = new System.Drawing.Size(223, 13);
        // 
        // layoutControlItemPathXML
        // 
        layoutControlItemPathXML.AppearanceItemCaption.Font = new System.Drawing.Font(StringLookup.afn(-1054150233), 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
        layoutControlItemPathXML.AppearanceItemCaption.ForeColor = System.Drawing.Color.Red;
        layoutControlItemPathXML.AppearanceItemCaption.Options.UseFont = true;
        layoutControlItemPathXML.AppearanceItemCaption.Options.UseForeColor = true;
        layoutControlItemPathXML.Control = mButtonEditPathXML;
        layoutControlItemPathXML.Location = new System.Drawing.Point(0, 24);
        layoutControlItemPathXML.Name = StringLookup.afn(-1054150546);
        layoutControlItemPathXML.Size = new System.Drawing.Size(734, 24);
        layoutControlItemPathXML.Text = StringLookup.afn(-1054166777);
        layoutControlItemPathXML.TextSize = new System.Drawing.Size(223, 13);
        // 
        // layoutControlGroupGeneral
        // 
        layoutControlGroupGeneral.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.True;
        layoutControlGroupGeneral.GroupBordersVisible = false;
        // Stacking order: paths item at y 0 and 94 high, project item at y 94 and 80 high, spacer
        // at y 174 and 218 high. 94 + 80 + 218 = 392, which is the 402 px group height minus 5 px
        // padding at top and bottom.
        layoutControlGroupGeneral.Items.AddRange(new DevExpress.XtraLayout.BaseLayoutItem[] { layoutControlItemPaths, emptySpaceItemGeneral, layoutControlItemProjectGroup });
        layoutControlGroupGeneral.Name = StringLookup.afn(-1054150261);
        layoutControlGroupGeneral.Padding = new DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5);
        layoutControlGroupGeneral.Size = new System.Drawing.Size(772, 402);
        layoutControlGroupGeneral.TextVisible = false;
        // 
        // layoutControlItemPaths
        // 
        layoutControlItemPaths.Control = groupControlPaths;
        layoutControlItemPaths.Location = new System.Drawing.Point(0, 0);
        // Custom constraints pin the height at 94 through both MinSize and MaxSize; the zero width
        // in MaxSize leaves the width unbounded, and the width cannot drop below 197.
        layoutControlItemPaths.MaxSize = new System.Drawing.Size(0, 94);
        layoutControlItemPaths.MinSize = new System.Drawing.Size(197, 94);
        layoutControlItemPaths.Name = StringLookup.afn(-1054150434);
        layoutControlItemPaths.Size = new System.Drawing.Size(762, 94);
        layoutControlItemPaths.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom;
        layoutControlItemPaths.TextSize = new System.Drawing.Size(0, 0);
        layoutControlItemPaths.TextVisible = false;
        // 
        // emptySpaceItemGeneral
        // 
        emptySpaceItemGeneral.AllowHotTrack = false;
        // The spacer takes the remaining vertical space, which keeps both group boxes at the top
        // of the panel.
        emptySpaceItemGeneral.Location = new System.Drawing.Point(0, 174);
        emptySpaceItemGeneral.Name = StringLookup.afn(-1054150608);
        emptySpaceItemGeneral.Size = new System.Drawing.Size(762, 218);
        emptySpaceItemGeneral.TextSize = new System.Drawing.Size(0, 0);
        // 
        // layoutControlItemProjectGroup
        // 
        layoutControlItemProjectGroup.Control = groupControlProject;
        layoutControlItemProjectGroup.Location = new System.Drawing.Point(0, 94);
        layoutControlItemProjectGroup.Name = StringLookup.afn(-1054150615);
        layoutControlItemProjectGroup.Size = new System.Drawing.Size(762, 80);
        layoutControlItemProjectGroup.TextSize = new System.Drawing.Size(0, 0);
        layoutControlItemProjectGroup.TextVisible = false;
        // 
        // layoutControlGroup1
        // 
        layoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.True;
        // Outer root group in the same borderless style; its 5 px padding is what yields the
        // 780x428 item size.
        layoutControlGroup1.GroupBordersVisible = false;
        layoutControlGroup1.Items.AddRange(new DevExpress.XtraLayout.BaseLayoutItem[] { layoutControlItemGeneral });
        layoutControlGroup1.Name = StringLookup.afn(-1054150261);
        layoutControlGroup1.Padding = new DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5);
        layoutControlGroup1.Size = new System.Drawing.Size(790, 438);
        layoutControlGroup1.TextVisible = false;
        // 
        // layoutControlItemGeneral
        // 
        layoutControlItemGeneral.Control = groupControlGeneral;
        layoutControlItemGeneral.Location = new System.Drawing.Point(0, 0);
        layoutControlItemGeneral.Name = StringLookup.afn(-1054150244);
        layoutControlItemGeneral.Size = new System.Drawing.Size(780, 428);
        layoutControlItemGeneral.TextSize = new System.Drawing.Size(0, 0);
        layoutControlItemGeneral.TextVisible = false;
        // 
        // BlackListsSettingsForm
        // 
        AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
        AutoScaleMode = AutoScaleMode.Font;
        ClientSize = new System.Drawing.Size(790, 599);
        // A FixedDialog border with maximize disabled prevents the user from resizing the form, so
        // the sizes worked out above stay as set.
        FormBorderStyle = FormBorderStyle.FixedDialog;
        MaximizeBox = false;
        Name = StringLookup.afn(-1054166732);
        Text = StringLookup.afn(-1054161681);
        // Load is attached here, so the catalog and stored values are read only once the form
        // loads, after every control above exists.
        Load += new EventHandler(BlackListsSettingsForm_Load);
        ((ISupportInitialize)RibbonControl).EndInit();
        ((ISupportInitialize)ClientPanel).EndInit();
        // Each container resumes with ResumeLayout(false), which defers layout until the final
        // PerformLayout.
        ClientPanel.ResumeLayout(false);
        ((ISupportInitialize)GeneralSmallImageCollection).EndInit();
        ((ISupportInitialize)RepositoryItemProgressBar1).EndInit();
        ((ISupportInitialize)layoutControl1).EndInit();
        layoutControl1.ResumeLayout(false);
        ((ISupportInitialize)groupControlGeneral).EndInit();
        groupControlGeneral.ResumeLayout(false);
        ((ISupportInitialize)layoutControlGeneral).EndInit();
        layoutControlGeneral.ResumeLayout(false);
        ((ISupportInitialize)groupControlProject).EndInit();
        groupControlProject.ResumeLayout(false);
        ((ISupportInitialize)layoutControlProject).EndInit();
        layoutControlProject.ResumeLayout(false);
        ((ISupportInitialize)mButtonEditProject.Properties).EndInit();
        ((ISupportInitialize)layoutControlGroupProject).EndInit();
        ((ISupportInitialize)layoutControlItemProject).EndInit();
        ((ISupportInitialize)emptySpaceItemProject).EndInit();
        ((ISupportInitialize)groupControlPaths).EndInit();
        groupControlPaths.ResumeLayout(false);
        ((ISupportInitialize)layoutControlPaths).EndInit();
        layoutControlPaths.ResumeLayout(false);
        ((ISupportInitialize)mButtonEditPathXML.Properties).EndInit();
        ((ISupportInitialize)mButtonEditPathCSV.Properties).EndInit();
        ((ISupportInitialize)layoutControlGroupPaths).EndInit();
        ((ISupportInitialize)layoutControlItemPathCSV).EndInit();
        ((ISupportInitialize)layoutControlItemPathXML).EndInit();
        ((ISupportInitialize)layoutControlGroupGeneral).EndInit();
        ((ISupportInitialize)layoutControlItemPaths).EndInit();
        ((ISupportInitialize)emptySpaceItemGeneral).EndInit();
        ((ISupportInitialize)layoutControlItemProjectGroup).EndInit();
        ((ISupportInitialize)layoutControlGroup1).EndInit();
        ((ISupportInitialize)layoutControlItemGeneral).EndInit();
        ResumeLayout(false);
        // A single layout pass for the whole form, after all children have ended initialization
        // and resumed.
        PerformLayout();
    }

    #endregion Metodos
}
