/*
 * Holds two types: event data for an asynchronous call that hands back a DataTable, and a dialog
 * where the user picks one file, types a description and saves both through a business-layer
 * object. The caller sets the book id, document id, article type and RFC through the setters
 * before showing the dialog; btnSave_Click reads them back through the getters when it builds the
 * saved record. Saving runs in order: validate both fields, show a wait message, check that the
 * file exists, fill the record with name, extension and a formatted size, call Save, then close
 * with DialogResult.OK. A flag, bEnableEvents, blocks a second save while one is running.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

/// <remarks/>
[global::System.Diagnostics.DebuggerStepThrough]
[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")]
public sealed class DataTableCompletedEventArgs : global::System.ComponentModel.AsyncCompletedEventArgs {
    
    /// <summary>
    /// Result slots of the asynchronous call; GetTable reads only index 0.
    /// </summary>
    private object[] results;
    
    /// <summary>
    /// Exception, cancel flag and user state go to the base class, which GetTable relies on to
    /// decide whether to throw.
    /// </summary>
    internal DataTableCompletedEventArgs(object[] results, global::System.Exception exception, bool cancelled, object userState) : 
            base(exception, cancelled, userState) {
        this.results = results;
    }
    
    /// <remarks/>
    public global::System.Data.DataTable GetTable() {
        // Throws if the call failed or was cancelled, so the cast below is reached only for a
        // completed call.
        this.RaiseExceptionIfNecessary();
        // Throws InvalidCastException if slot 0 holds something other than a DataTable.
        return ((global::System.Data.DataTable)(this.results[0]));
    }
}

/// <summary>
/// Dialog that uploads a document file with its description.
/// </summary>
/// <seealso cref="LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm" />
/// <seealso cref="System.Windows.Forms.IWin32Window" />
public sealed partial class ArticleUploadForm : LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm {
    /// <summary>
    /// Stays 0 unless SetBookId is called before saving.
    /// </summary>
    private int BookId;
    private int DocId = 0;
    /// <summary>
    /// Only its equality to Extra is used; btnSave_Click turns it into the boolean TipoArticulo.
    /// </summary>
    private LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.CLS_Enums_Info.ArticleType FileType;
    /// <summary>
    /// Null until SetRfc is called; it is copied to the record as it stands.
    /// </summary>
    private string RFC;

    #region " Windows Forms Designer generated code "

    private global::System.ComponentModel.IContainer components;

    private global::DevExpress.XtraLayout.LayoutControl LayoutControl;

    private global::DevExpress.XtraLayout.LayoutControlGroup LayoutGroup;

    private global::DevExpress.XtraEditors.SimpleButton btnCancelar;

    private global::DevExpress.XtraEditors.SimpleButton btnSave;

    private global::DevExpress.XtraEditors.ButtonEdit TxtFullName;

    private global::DevExpress.XtraEditors.TextEdit TxtDescripcion;

    private global::DevExpress.XtraEditors.PanelControl PanelControl1;

    private global::DevExpress.XtraLayout.LayoutControlItem LCIPanel;

    private global::DevExpress.XtraLayout.LayoutControlItem LCIFullName;

    private global::DevExpress.XtraLayout.LayoutControlItem LCIDescripcion;

    private global::DevExpress.XtraLayout.LayoutControlItem LCISave;

    private global::DevExpress.XtraLayout.LayoutControlItem LCICerrar;

    private global::DevExpress.XtraLayout.EmptySpaceItem ESIEmptySpace1;

    private global::DevExpress.XtraEditors.LabelControl LabelControl0;

    private global::DevExpress.XtraLayout.LayoutControlItem LCILabel;
    
    /// <summary>
    /// Initializes a new instance of the <see cref="ArticleUploadForm"/> class.
    /// </summary>
    public ArticleUploadForm() {
        // Creates the controls and attaches the Load, Click and ButtonPressed handlers, so it must
        // run before any control is touched.
        InitializeComponent();
    }

    /// <summary>
    /// Gets the document.
    /// </summary>
    /// <returns>System.Int32.</returns>
    public int GetDocId() {
        return DocId;
    }

    /// <summary>
    /// Sets the document.
    /// </summary>
    /// <param name="value">The value.</param>
    public void SetDocId(int value) {
        // Defaults to 0 and is copied unchanged into the saved record.
        DocId = value;
    }


    /// <summary>
    /// Gets the book.
    /// </summary>
    /// <returns>System.Int32.</returns>
    public int GetBookId() {
        return BookId;
    }

    /// <summary>
    /// Sets the book.
    /// </summary>
    /// <param name="value">The value.</param>
    public void SetBookId(int value) {
        BookId = value;
    }

    /// <summary>
    /// Gets the article type.
    /// </summary>
    /// <returns>LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.CLS_Enums_Info.ArticleType.</returns>
    public LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.CLS_Enums_Info.ArticleType GetArticleType() {
        return FileType;
    }

    /// <summary>
    /// Sets the article type.
    /// </summary>
    /// <param name="value">The value.</param>
    public void SetArticleType(LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.CLS_Enums_Info.ArticleType value) {
        FileType = value;
    }

    /// <summary>
    /// Gets the rfc.
    /// </summary>
    /// <returns>System.String.</returns>
    public string GetRfc() {
        return RFC;
    }

    /// <summary>
    /// Sets the rfc.
    /// </summary>
    /// <param name="value">The value.</param>
    public void SetRfc(string value) {
        RFC = value;
    }

    /// <summary>
    /// Handles the Load event of the form.
    /// </summary>
    /// <param name="sender">The source of the event.</param>
    /// <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    private void frmDatosArchivo_Load(object sender, global::System.EventArgs e)
    {
        // InitializeComponent sets Name to "frmDatosArchivo", so that text shows in the bar unless
        // Name is changed later.
        FormNameBarStaticItem.Caption = Name;
}

    /// <summary>
    /// Validates the fields.
    /// </summary>
    /// <returns><c>true</c> if [is valid fields], <c>false</c> otherwise.</returns>
    bool isValidFields() {
        // The file is checked first, so only the first failing field's message appears.
        // IsNullOrEmpty lets text made only of spaces pass.
        if (string.IsNullOrEmpty(TxtFullName.Text)) {
            _ = MessageBox.Show(Gs_MessageSaveTextFrmDatosArchivo, BlackListsMsg_TituloErrorTextFrmDatosArchivo);
            return false;
        }

        // A description of only spaces passes here and is trimmed when saved.
        if (string.IsNullOrEmpty(TxtDescripcion.Text)) {
            _ = MessageBox.Show(Gs_MessageSaveDescripcionTextFrmDatosArchivo, BlackListsMsg_TituloErrorTextFrmDatosArchivo);
            return false;
        }

        return true;
    }

    /// <summary>
    /// Gives the size of the file.
    /// </summary>
    /// <param name="fullName">The full name.</param>
    /// <returns>System.String.</returns>
    string GiveFileSize(string fullName) {

        // Returns an empty string for a missing file. The threshold uses integer kilobytes:
        // 1,048,576 bytes gives 1024, which is not above 1024, so the result is "1024" plus the
        // kilobyte suffix. 2,621,440 bytes gives 2560 and becomes 2.5 plus the megabyte suffix.
        var fiDocumento = new System.IO.FileInfo(fullName);
        if (fiDocumento.Exists) {
            if ((fiDocumento.Length / 1024) > 1024) {
                // Decimal division keeps the fraction. Math.Round on decimal rounds midpoints to
                // even. The number is formatted with the current culture's decimal separator.
                return Math.Round(fiDocumento.Length / 1024m / 1024m, 2) + Gs_MegaBytesTextFrmDatosArchivo;
            } else {
                return Math.Round(fiDocumento.Length / 1024m, 2) + Gs_kilobytesTextFrmDatosArchivo;
            }
        } else {
            return string.Empty;
        }


    }

    /// <summary>
    /// Handles the Click event of the btnSave control.
    /// </summary>
    /// <param name="sender">The source of the event.</param>
    /// <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    void btnSave_Click(object sender, global::System.EventArgs e) {
        try {
            // Cleared before the slow work so that clicks pumped by DoEvents during the save are
            // ignored. Every exit path below sets it back to true.
            if (bEnableEvents) {
                bEnableEvents = false;
                Cursor = Cursors.WaitCursor;
                // On a failed check, control falls through to the reset below and the form stays
                // open.
                if (isValidFields()) {
                    Cursor = Cursors.WaitCursor;
                    LabelControl0.Text = Gs_MENSAJEESPERALABELCONTROLTEXTFRMDATOSARCHIVO;
                    LabelControl0.ForeColor = Color.Green;
                    // Lets the label repaint before the synchronous save blocks the UI thread;
                    // this is also why the flag was cleared first.
                    Application.DoEvents();
                    var objData = new LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.Digitalizador.CLS_Digitalizador_BAL();
                    var objDocumento = new LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.Digitalizador.CLS_Digitalizador_Info();
                    string strFullName = TxtFullName.Text;
                    var fiDocumento = new System.IO.FileInfo(strFullName);
                    // The file is checked again here because the path can be typed by hand or the
                    // file removed after it was picked.
                    if (fiDocumento.Exists) {
                        try {
                            objDocumento.BookId = GetBookId();
                            objDocumento.DocId = GetDocId();
                            objDocumento.Descripcion = TxtDescripcion.Text.Trim();
                            objDocumento.FileFullName = strFullName;
                            objDocumento.FileSizeDoc = GiveFileSize(strFullName);
                            objDocumento.RFC = GetRfc();
                            objDocumento.FileName = System.IO.Path.GetFileNameWithoutExtension(strFullName);
                            // True only for the Extra article type; every other value saves as
                            // false.
                            objDocumento.TipoArticulo = GetArticleType() == LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.CLS_Enums_Info.ArticleType.Extra;
                            // The extension includes the leading dot, and is empty if the path has
                            // none.
                            objDocumento.FileType = System.IO.Path.GetExtension(strFullName);
                            // If Save throws, the inner catch shows the message and leaves the
                            // dialog open for another try.
                            objData.Save(objDocumento);
                            LabelControl0.Text = string.Empty;
                            _ = MessageBox.Show(Gs_MensajeExitoSaveTextFrmDatosArchivo, BlackListsMsg_TituloOKTextFrmDatosArchivo, MessageBoxButtons.OK, MessageBoxIcon.Information);
                            // Lets a caller using ShowDialog see OK; Close then ends the dialog.
                            base.DialogResult = DialogResult.OK;
                            Close();
                        }
                        catch (Exception excepcionActual) {
                            _ = MessageBox.Show(excepcionActual.Message);
                            bEnableEvents = true;
                            Cursor = Cursors.Default;
                        }
                    } else {
                        _ = MessageBox.Show(Gs_MESSAJENOEXISTEARCHIVOTEXTFRMDATOSARCHIVO, BlackListsMsg_TituloErrorTextFrmDatosArchivo);
                        bEnableEvents = true;
                        Cursor = Cursors.Default;
                    }

                }

                // Runs after success, failed validation and a missing file alike, so the flag and
                // cursor are always restored.
                bEnableEvents = true;
                Cursor = Cursors.Default;
            }


        }
        catch (Exception ex) {
            // Catches failures outside the inner try, such as a path that FileInfo rejects.
            _ = MessageBox.Show(ex.Message);
            bEnableEvents = true;
            Cursor = Cursors.Default;
        }
    }

    /// <summary>
    /// Handles the ButtonPressed event of the TxtFullName control.
    /// </summary>
    /// <param name="sender">The source of the event.</param>
    /// <param name="e">The <see cref="DevExpress.XtraEditors.Controls.ButtonPressedEventArgs"/> instance containing the event data.</param>
    void TxtFullName_ButtonPressed(object sender, global::DevExpress.XtraEditors.Controls.ButtonPressedEventArgs e) {
        // Allows one file only; if the dialog is cancelled, the current text is kept.
        var objDialogo = new OpenFileDialog {
            Multiselect = false,
            Title = Gs_BUSCANDOARCHIVO,
            Filter = Gs_GS_DOCUMENTOSRELACIONADOSFILTRO
        };
        if (objDialogo.ShowDialog() == DialogResult.OK) {
            TxtFullName.Text = objDialogo.FileName;
        }
    }

    /// <summary>
    /// Handles the Click event of the btnCancelar control.
    /// </summary>
    /// <param name="sender">The source of the event.</param>
    /// <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    void btnCancelar_Click(object sender, global::System.EventArgs e)
    {
        // No DialogResult is set, so a caller using ShowDialog sees Cancel.
        Close();
}

    /// <summary>
    /// Releases unmanaged and - optionally - managed resources.
    /// </summary>
    /// <param name="disposing"><c>true</c> to release both managed and unmanaged resources; <c>false</c> to release only unmanaged resources.</param>
    protected override void Dispose(bool disposing) {
        // Disposes the designer container only on an explicit Dispose, not from a finalizer, then
        // lets the base class release its own resources.
        if (disposing && (components != null)) {
            components.Dispose();
        }
        base.Dispose(disposing);
    }

    /// <summary>
    /// Required method for Designer support - do not modify
    /// the contents of this method with the code editor.
    /// </summary>
    private void InitializeComponent() {
        global::System.ComponentModel.ComponentResourceManager resources = new global::System.ComponentModel.ComponentResourceManager(typeof(ArticleUploadForm));
        this.LayoutControl = new global::DevExpress.XtraLayout.LayoutControl();
        this.LabelControl0 = new global::DevExpress.XtraEditors.LabelControl();
        this.btnCancelar = new global::DevExpress.XtraEditors.SimpleButton();
        this.btnSave = new global::DevExpress.XtraEditors.SimpleButton();
        this.TxtFullName = new global::DevExpress.XtraEditors.ButtonEdit();
        this.TxtDescripcion = new global::DevExpress.XtraEditors.TextEdit();
        this.PanelControl1 = new global::DevExpress.XtraEditors.PanelControl();
        this.LayoutGroup = new global::DevExpress.XtraLayout.LayoutControlGroup();
        this.LCIPanel = new global::DevExpress.XtraLayout.LayoutControlItem();
        this.LCIFullName = new global::DevExpress.XtraLayout.LayoutControlItem();
        this.LCIDescripcion = new global::DevExpress.XtraLayout.LayoutControlItem();
        this.LCISave = new global::DevExpress.XtraLayout.LayoutControlItem();
        this.LCICerrar = new global::DevExpress.XtraLayout.LayoutControlItem();
        this.ESIEmptySpace1 = new global::DevExpress.XtraLayout.EmptySpaceItem();
        this.LCILabel = new global::DevExpress.XtraLayout.LayoutControlItem();
        ((global::System.ComponentModel.ISupportInitialize)(this.RibbonControl)).BeginInit();
        ((global::System.ComponentModel.ISupportInitialize)(this.ClientPanel)).BeginInit();
        this.ClientPanel.SuspendLayout();
        ((global::System.ComponentModel.ISupportInitialize)(this.GeneralSmallImageCollection)).BeginInit();
        ((global::System.ComponentModel.ISupportInitialize)(this.RepositoryItemProgressBar1)).BeginInit();
        ((global::System.ComponentModel.ISupportInitialize)(this.LayoutControl)).BeginInit();
        this.LayoutControl.SuspendLayout();
        ((global::System.ComponentModel.ISupportInitialize)(this.TxtFullName.Properties)).BeginInit();
        ((global::System.ComponentModel.ISupportInitialize)(this.TxtDescripcion.Properties)).BeginInit();
        ((global::System.ComponentModel.ISupportInitialize)(this.PanelControl1)).BeginInit();
        ((global::System.ComponentModel.ISupportInitialize)(this.LayoutGroup)).BeginInit();
        ((global::System.ComponentModel.ISupportInitialize)(this.LCIPanel)).BeginInit();
        ((global::System.ComponentModel.ISupportInitialize)(this.LCIFullName)).BeginInit();
        ((global::System.ComponentModel.ISupportInitialize)(this.LCIDescripcion)).BeginInit();
        ((global::System.ComponentModel.ISupportInitialize)(this.LCISave)).BeginInit();
        ((global::System.ComponentModel.ISupportInitialize)(this.LCICerrar)).BeginInit();
        ((global::System.ComponentModel.ISupportInitialize)(this.ESIEmptySpace1)).BeginInit();
        ((global::System.ComponentModel.ISupportInitialize)(this.LCILabel)).BeginInit();
        this.SuspendLayout();

        // RibbonControl
        // 
        this.RibbonControl.ExpandCollapseItem.Id = 0;
        this.RibbonControl.Size = new global::System.Drawing.Size(465, 27);
        this.RibbonControl.Toolbar.ShowCustomizeItem = false;

        // ClientPanel
        // 
        this.ClientPanel.Controls.Add(this.LayoutControl);
        this.ClientPanel.Location = new global::System.Drawing.Point(0, 27);
        this.ClientPanel.Size = new global::System.Drawing.Size(465, 123);

        // GeneralSmallImageCollection
        // 
        this.GeneralSmallImageCollection.ImageStream = ((global::DevExpress.Utils.ImageCollectionStreamer)(resources.GetObject("GeneralSmallImageCollection.ImageStream")));
        this.GeneralSmallImageCollection.Images.SetKeyName(0, "Microsoft.VisualStudio.DesignTools.Designer10.ico");
        this.GeneralSmallImageCollection.Images.SetKeyName(1, "document_empty.ico");
        this.GeneralSmallImageCollection.Images.SetKeyName(2, "papelera.ico");
        this.GeneralSmallImageCollection.Images.SetKeyName(3, "00_20_MED_EX_Save_Green_Salvar_Aceptar__32x32.png");
        this.GeneralSmallImageCollection.Images.SetKeyName(4, "00_20_MED_EX_Save_Green_Salvar_Aceptar__32x32_1.png");


        // 
        // LayoutControl
        // 
        this.LayoutControl.Controls.Add(this.LabelControl0);
        this.LayoutControl.Controls.Add(this.btnCancelar);
        this.LayoutControl.Controls.Add(this.btnSave);
        this.LayoutControl.Controls.Add(this.TxtFullName);
        this.LayoutControl.Controls.Add(this.TxtDescripcion);
        this.LayoutControl.Controls.Add(this.PanelControl1);
        this.LayoutControl.Dock = global::System.Windows.Forms.DockStyle.Fill;
        this.LayoutControl.Location = new global::System.Drawing.Point(0, 0);
        this.LayoutControl.Name = "LayoutControl";
        this.LayoutControl.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = new global::System.Drawing.Rectangle(360, 354, 650, 400);
        this.LayoutControl.Root = this.LayoutGroup;
        this.LayoutControl.Size = new global::System.Drawing.Size(465, 123);
        this.LayoutControl.TabIndex = 0;
        this.LayoutControl.Text = "LayoutControl";

        // 
        // LabelControl0
        // 
        this.LabelControl0.Appearance.ForeColor = global::System.Drawing.SystemColors.ButtonFace;
        this.LabelControl0.Appearance.Options.UseForeColor = true;
        this.LabelControl0.Location = new global::System.Drawing.Point(81, 94);
        this.LabelControl0.Name = "LabelControl0";
        this.LabelControl0.Size = new global::System.Drawing.Size(205, 13);
        this.LabelControl0.StyleController = this.LayoutControl;
        this.LabelControl0.TabIndex = 6;
        this.LabelControl0.Text = "Procesando documento, espere por favor...";


        // 
        // btnCancelar
        // 
        this.btnCancelar.Location = new global::System.Drawing.Point(382, 94);
        this.btnCancelar.Name = "btnCancelar";
        this.btnCancelar.Size = new global::System.Drawing.Size(76, 22);
        this.btnCancelar.StyleController = this.LayoutControl;
        this.btnCancelar.TabIndex = 3;
        this.btnCancelar.Text = "Cancelar";
        this.btnCancelar.Click += new global::System.EventHandler(this.btnCancelar_Click);


        // 
        // btnSave
        // 
        this.btnSave.Location = new global::System.Drawing.Point(290, 94);
        this.btnSave.Name = "btnSave";
        this.btnSave.Size = new global::System.Drawing.Size(88, 22);
        this.btnSave.StyleController = this.LayoutControl;
        this.btnSave.TabIndex = 2;
        this.btnSave.Text = "Guardar";
        this.btnSave.Click += new global::System.EventHandler(this.btnSave_Click);


        // 
        // TxtFullName
        // 
        this.TxtFullName.Location = new global::System.Drawing.Point(78, 70);
        this.TxtFullName.Name = "TxtFullName";
        this.TxtFullName.Properties.Buttons.AddRange(new global::DevExpress.XtraEditors.Controls.EditorButton[] { new global::DevExpress.XtraEditors.Controls.EditorButton() });
        this.TxtFullName.Size = new global::System.Drawing.Size(380, 20);
        this.TxtFullName.StyleController = this.LayoutControl;
        this.TxtFullName.TabIndex = 1;
        this.TxtFullName.ButtonPressed += new global::DevExpress.XtraEditors.Controls.ButtonPressedEventHandler(this.TxtFullName_ButtonPressed);


        // 
        // TxtDescripcion
        // 
        this.TxtDescripcion.Location = new global::System.Drawing.Point(78, 46);
        this.TxtDescripcion.Name = "TxtDescripcion";
        this.TxtDescripcion.Size = new global::System.Drawing.Size(380, 20);
        this.TxtDescripcion.StyleController = this.LayoutControl;
        this.TxtDescripcion.TabIndex = 0;


        // 
        // PanelControl1
        // 
        this.PanelControl1.Appearance.BackColor = global::System.Drawing.SystemColors.ButtonFace;
        this.PanelControl1.Appearance.Options.UseBackColor = true;
        this.PanelControl1.BorderStyle = global::DevExpress.XtraEditors.Controls.BorderStyles.Flat;
        this.PanelControl1.Location = new global::System.Drawing.Point(7, 7);
        this.PanelControl1.Name = "PanelControl1";
        this.PanelControl1.Size = new global::System.Drawing.Size(451, 35);
        this.PanelControl1.TabIndex = 5;


        // 
        // LayoutGroup
        // 
        this.LayoutGroup.EnableIndentsWithoutBorders = global::DevExpress.Utils.DefaultBoolean.True;
        this.LayoutGroup.GroupBordersVisible = false;
        this.LayoutGroup.Items.AddRange(new global::DevExpress.XtraLayout.BaseLayoutItem[] {
        this.LCIPanel,
        this.LCIFullName,
        this.LCIDescripcion,
        this.LCISave,
        this.LCICerrar,
        this.ESIEmptySpace1,
        this.LCILabel});
        this.LayoutGroup.Name = "LayoutGroup";
        this.LayoutGroup.Padding = new global::DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5);
        this.LayoutGroup.Size = new global::System.Drawing.Size(465, 123);
        this.LayoutGroup.TextVisible = false;


        // 
        // LCIPanel
        // 
        this.LCIPanel.Control = this.PanelControl1;
        this.LCIPanel.Location = new global::System.Drawing.Point(0, 0);
        this.LCIPanel.Name = "LCIPanel";
        this.LCIPanel.Size = new global::System.Drawing.Size(455, 39);
        this.LCIPanel.TextSize = new global::System.Drawing.Size(0, 0);
        this.LCIPanel.TextVisible = false;


        // 
        // LCIFullName
        // 
        this.LCIFullName.AppearanceItemCaption.Font = new global::System.Drawing.Font("Tahoma", 8.25F, global::System.Drawing.FontStyle.Bold, global::System.Drawing.GraphicsUnit.Point, ((byte)(0)));
        this.LCIFullName.AppearanceItemCaption.ForeColor = global::System.Drawing.Color.Red;
        this.LCIFullName.AppearanceItemCaption.Options.UseFont = true;
        this.LCIFullName.AppearanceItemCaption.Options.UseForeColor = true;
        this.LCIFullName.Control = this.TxtDescripcion;
        this.LCIFullName.Location = new global::System.Drawing.Point(0, 39);
        this.LCIFullName.Name = "LCIFullName";
        this.LCIFullName.Size = new global::System.Drawing.Size(455, 24);
        this.LCIFullName.Text = "Descripción *";
        this.LCIFullName.TextSize = new global::System.Drawing.Size(68, 13);

        // 
        // LCIDescripcion
        // 
        this.LCIDescripcion.AppearanceItemCaption.Font = new global::System.Drawing.Font("Tahoma", 8.25F, global::System.Drawing.FontStyle.Bold, global::System.Drawing.GraphicsUnit.Point, ((byte)(0)));
        this.LCIDescripcion.AppearanceItemCaption.ForeColor = global::System.Drawing.Color.Red;
        this.LCIDescripcion.AppearanceItemCaption.Options.UseFont = true;
        this.LCIDescripcion.AppearanceItemCaption.Options.UseForeColor = true;
        this.LCIDescripcion.Control = this.TxtFullName;
        this.LCIDescripcion.Location = new global::System.Drawing.Point(0, 63);
        this.LCIDescripcion.Name = "LCIDescripcion";
        this.LCIDescripcion.Size = new global::System.Drawing.Size(455, 24);
        this.LCIDescripcion.Text = "Archivo  *";
        this.LCIDescripcion.TextSize = new global::System.Drawing.Size(68, 13);

        // 
        // LCISave
        // 
        this.LCISave.Control = this.btnSave;
        this.LCISave.Location = new global::System.Drawing.Point(283, 87);
        this.LCISave.MaxSize = new global::System.Drawing.Size(92, 26);
        this.LCISave.MinSize = new global::System.Drawing.Size(92, 26);
        this.LCISave.Name = "LCISave";
        this.LCISave.Size = new global::System.Drawing.Size(92, 26);
        this.LCISave.SizeConstraintsType = global::DevExpress.XtraLayout.SizeConstraintsType.Custom;
        this.LCISave.TextSize = new global::System.Drawing.Size(0, 0);
        this.LCISave.TextVisible = false;


        // 
        // LCICerrar
        // 
        this.LCICerrar.Control = this.btnCancelar;
        this.LCICerrar.Location = new global::System.Drawing.Point(375, 87);
        this.LCICerrar.MaxSize = new global::System.Drawing.Size(80, 26);
        this.LCICerrar.MinSize = new global::System.Drawing.Size(80, 26);
        this.LCICerrar.Name = "LCICerrar";
        this.LCICerrar.Size = new global::System.Drawing.Size(80, 26);
        this.LCICerrar.SizeConstraintsType = global::DevExpress.XtraLayout.SizeConstraintsType.Custom;
        this.LCICerrar.TextSize = new global::System.Drawing.Size(0, 0);
        this.LCICerrar.TextVisible = false;


        // 
        // ESIEmptySpace1
        // 
        this.ESIEmptySpace1.AllowHotTrack = false;
        this.ESIEmptySpace1.Location = new global::System.Drawing.Point(0, 87);
        this.ESIEmptySpace1.Name = "ESIEmptySpace1";
        this.ESIEmptySpace1.Size = new global::System.Drawing.Size(74, 26);
        this.ESIEmptySpace1.TextSize = new global::System.Drawing.Size(0, 0);


        // 
        // LCILabel
        // 
        this.LCILabel.Control = this.LabelControl0;
        this.LCILabel.Location = new global::System.Drawing.Point(74, 87);
        this.LCILabel.Name = "LCILabel";
        this.LCILabel.Size = new global::System.Drawing.Size(209, 26);
        this.LCILabel.TextSize = new global::System.Drawing.Size(0, 0);
        this.LCILabel.TextVisible = false;
        // 
        // ArticleUploadForm
        // 
        this.AutoScaleDimensions = new global::System.Drawing.SizeF(6F, 13F);
        this.AutoScaleMode = global::System.Windows.Forms.AutoScaleMode.Font;
        this.ClientSize = new global::System.Drawing.Size(465, 181);
        this.FormBorderStyle = global::System.Windows.Forms.FormBorderStyle.FixedDialog;
        this.MaximizeBox = false;
        this.MinimizeBox = false;
        this.Name = "frmDatosArchivo";
        this.Text = "Actualización de datos del archivo";
        this.Load += new global::System.EventHandler(this.frmDatosArchivo_Load);
        ((global::System.ComponentModel.ISupportInitialize)(this.RibbonControl)).EndInit();
        ((global::System.ComponentModel.ISupportInitialize)(this.ClientPanel)).EndInit();
        this.ClientPanel.ResumeLayout(false);
        ((global::System.ComponentModel.ISupportInitialize)(this.GeneralSmallImageCollection)).EndInit();
        ((global::System.ComponentModel.ISupportInitialize)(this.RepositoryItemProgressBar1)).EndInit();
        ((global::System.ComponentModel.ISupportInitialize)(this.LayoutControl)).EndInit();
        this.LayoutControl.ResumeLayout(false);
        ((global::System.ComponentModel.ISupportInitialize)(this.TxtFullName.Properties)).EndInit();
        ((global::System.ComponentModel.ISupportInitialize)(this.TxtDescripcion.Properties)).EndInit();
        ((global::System.ComponentModel.ISupportInitialize)(this.PanelControl1)).EndInit();
        ((global::System.ComponentModel.ISupportInitialize)(this.LayoutGroup)).EndInit();
        ((global::System.ComponentModel.ISupportInitialize)(this.LCIPanel)).EndInit();
        ((global::System.ComponentModel.ISupportInitialize)(this.LCIFullName)).EndInit();
        ((global::System.ComponentModel.ISupportInitialize)(this.LCIDescripcion)).EndInit();
        ((global::System.ComponentModel.ISupportInitialize)(this.LCISave)).EndInit();
        ((global::System.ComponentModel.ISupportInitialize)(this.LCICerrar)).EndInit();
        ((global::System.ComponentModel.ISupportInitialize)(this.ESIEmptySpace1)).EndInit();
        ((global::System.ComponentModel.ISupportInitialize)(this.LCILabel)).EndInit();
        this.ResumeLayout(false);
        this.PerformLayout();
    }
    #endregion


}
