// Stand-in for the DevExpress WinForms controls (third-party, not available from any registry here).
// DevExpress.XtraEditors: editors built on the System.Windows.Forms control that does the same job; plain controls and panels.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    public enum ImageAlignToText { None, LeftCenter, TopCenter }
    public enum FindMode { Default, Always }
    public enum SplitCollapsePanel { None, Panel1, Panel2 }

    public class FormIconOptions { public Icon Icon { get; set; } public bool ShowIcon { get; set; } = true; }
    /// <summary>A form whose icon is given through IconOptions.</summary>
    public class XtraForm : Form
    {
        public FormIconOptions IconOptions { get; } = new FormIconOptions();
        protected override void OnLoad(EventArgs e)
        {
            if (IconOptions.Icon != null) Icon = IconOptions.Icon;
            ShowIcon = IconOptions.ShowIcon;
            base.OnLoad(e);
        }
    }

    /// <summary>Options of an image on a button or item.</summary>
    public class ImageOptions
    {
        public Image Image { get; set; }
        public Image LargeImage { get; set; }
        public int ImageIndex { get; set; } = -1;
        public int LargeImageIndex { get; set; } = -1;
        public DefaultBoolean AllowGlyphSkinning { get; set; }
        public ImageAlignToText ImageToTextAlignment { get; set; }
    }

    /// <summary>Common part of the editors: hosts the WinForms control that edits, holds EditValue and raises its events.</summary>
    public abstract class BaseEdit : UserControl, ISupportInitialize
    {
        internal readonly Control Inner;
        internal readonly RepositoryItem Item;
        readonly ToolTip tip = new ToolTip();
        SuperToolTip superTip;
        internal BaseEdit(Control inner, RepositoryItem item)
        {
            Inner = inner; Item = item; item.Owner = this;
            inner.Dock = DockStyle.Fill;
            Controls.Add(inner);
            Size = new Size(100, 20);
            inner.KeyDown += (s, e) => OnKeyDown(e);
            inner.KeyPress += (s, e) => OnKeyPress(e);
            inner.KeyUp += (s, e) => OnKeyUp(e);
            inner.Click += (s, e) => OnClick(e);
            inner.DoubleClick += (s, e) => OnDoubleClick(e);
            inner.GotFocus += (s, e) => OnGotFocus(e);
            inner.LostFocus += (s, e) => OnLostFocus(e);
            inner.TextChanged += (s, e) => OnTextChanged(e);
        }
        /// <summary>Raised when the value changes; also lets a binding on EditValue follow the editor.</summary>
        public event EventHandler EditValueChanged;
        internal void RaiseChanged() => EditValueChanged?.Invoke(this, EventArgs.Empty);
        [Bindable(true)]
        public virtual object EditValue { get => Inner.Text; set => Inner.Text = value == null || value is DBNull ? "" : Item.DisplayFormat.Format(value); }
        [Browsable(true)]
        public override string Text { get => Inner.Text; set => Inner.Text = value; }
        /// <summary>
        /// MenuManager and StyleController are only stored here and have no effect on the editor.
        /// </summary>
        public object MenuManager { get; set; }
        public object StyleController { get; set; }
        public string ToolTip { get => tip.GetToolTip(Inner); set => tip.SetToolTip(Inner, value); }
        public SuperToolTip SuperTip { get => superTip; set { superTip = value; tip.SetToolTip(Inner, value?.ToString()); } }
        public new bool Focus() => Inner.Focus();
        protected override void OnCreateControl() { base.OnCreateControl(); Item.Appearance.ApplyTo(Inner); ApplyProperties(); }
        internal virtual void ApplyProperties() { }
        public void BeginInit() { }
        public void EndInit() => ApplyProperties();
    }

    public class TextEdit : BaseEdit
    {
        public TextEdit() : this(new TextBox(), new RepositoryItemTextEdit()) { }
        internal TextEdit(Control inner, RepositoryItem item) : base(inner, item)
        {
            if (inner is TextBox t) t.TextChanged += (s, e) => RaiseChanged();
        }
        public RepositoryItemTextEdit Properties => (RepositoryItemTextEdit)Item;
        /// <summary>
        /// Mask, NullValuePrompt and EditValueChangedFiringMode are not applied here, so typed text
        /// is not limited by a mask as it is in a DevExpress TextEdit.
        /// </summary>
        internal override void ApplyProperties()
        {
            if (!(Inner is TextBox t)) return;
            var p = Properties;
            t.ReadOnly = p.ReadOnly;
            if (p.MaxLength > 0) t.MaxLength = p.MaxLength;
            t.CharacterCasing = p.CharacterCasing;
            t.UseSystemPasswordChar = p.UseSystemPasswordChar;
        }
    }

    public class MemoEdit : TextEdit
    {
        public MemoEdit() : base(new TextBox { Multiline = true, ScrollBars = ScrollBars.Vertical }, new RepositoryItemMemoEdit()) { }
        public new RepositoryItemMemoEdit Properties => (RepositoryItemMemoEdit)Item;
    }

    /// <summary>Text box with buttons at its right; a press raises ButtonPressed and ButtonClick.</summary>
    public class ButtonEdit : TextEdit
    {
        readonly FlowLayoutPanel strip = new FlowLayoutPanel { Dock = DockStyle.Right, AutoSize = true, WrapContents = false, Margin = Padding.Empty };
        public ButtonEdit() : this(new TextBox(), new RepositoryItemButtonEdit()) { }
        internal ButtonEdit(Control inner, RepositoryItemButtonEdit item) : base(inner, item)
        {
            Controls.Add(strip);
            item.Buttons.Changed += BuildButtons;
        }
        public new RepositoryItemButtonEdit Properties => (RepositoryItemButtonEdit)Item;
        public event ButtonPressedEventHandler ButtonClick;
        public event ButtonPressedEventHandler ButtonPressed;
        void BuildButtons()
        {
            strip.Controls.Clear();
            foreach (EditorButton b in Properties.Buttons)
            {
                var btn = new Button { Text = b.Caption ?? (b.Kind == ButtonPredefines.Combo ? "▼" : "…"), Width = 22, Margin = Padding.Empty, Visible = b.Visible, TabStop = false };
                var eb = b;
                btn.Click += (s, e) => { PressButton(eb); };
                strip.Controls.Add(btn);
            }
        }
        internal virtual void PressButton(EditorButton b)
        {
            var a = new ButtonPressedEventArgs(b);
            // In this stub both events fire together when the button is clicked. In DevExpress,
            // ButtonPressed fires when the mouse is pressed, before ButtonClick.
            ButtonPressed?.Invoke(this, a);
            ButtonClick?.Invoke(this, a);
            Properties.RaiseButtonClick(this, a);
        }
        public void PerformClick(EditorButton button) => PressButton(button);
    }

    /// <summary>Date editor on a DateTimePicker; EditValue is a DateTime or Nothing when unchecked.</summary>
    public class DateEdit : BaseEdit
    {
        readonly DateTimePicker picker;
        public DateEdit() : base(new DateTimePicker { Format = DateTimePickerFormat.Short }, new RepositoryItemDateEdit())
        {
            picker = (DateTimePicker)Inner;
            picker.ValueChanged += (s, e) => RaiseChanged();
        }
        public RepositoryItemDateEdit Properties => (RepositoryItemDateEdit)Item;
        public DateTime DateTime { get => picker.Value; set => picker.Value = Clamp(value); }
        public override object EditValue
        {
            get => picker.Checked ? (object)picker.Value : null;
            set
            {
                // A null or DBNull value is shown by turning on the picker's check box and
                // clearing it. A DevExpress DateEdit shows an empty text box for null and has no
                // check box.
                if (value == null || value is DBNull) { picker.ShowCheckBox = true; picker.Checked = false; }
                else { picker.Value = Clamp(Convert.ToDateTime(value)); picker.Checked = true; }
            }
        }
        DateTime Clamp(DateTime d) => d < picker.MinDate ? picker.MinDate : d > picker.MaxDate ? picker.MaxDate : d;
        internal override void ApplyProperties()
        {
            var f = Properties.DisplayFormat.FormatString;
            if (!string.IsNullOrEmpty(f) && !f.Contains("{")) { picker.Format = DateTimePickerFormat.Custom; picker.CustomFormat = f; }
            if (Properties.MinValue > DateTime.MinValue) picker.MinDate = Properties.MinValue;
            if (Properties.MaxValue > DateTime.MinValue) picker.MaxDate = Properties.MaxValue;
        }
    }

    /// <summary>Time editor on an up-down DateTimePicker; EditValue and Time are DateTime.</summary>
    public class TimeEdit : BaseEdit
    {
        readonly DateTimePicker picker;
        public TimeEdit() : base(new DateTimePicker { Format = DateTimePickerFormat.Time, ShowUpDown = true }, new RepositoryItemTimeEdit())
        {
            picker = (DateTimePicker)Inner;
            picker.ValueChanged += (s, e) => RaiseChanged();
        }
        public RepositoryItemTimeEdit Properties => (RepositoryItemTimeEdit)Item;
        public DateTime Time { get => picker.Value; set => picker.Value = value; }
        public override object EditValue
        {
            get => picker.Value;
            // Null or DBNull leaves the picker's time unchanged, so EditValue never reads back as
            // null, unlike a DevExpress TimeEdit.
            set { if (value is DateTime d) picker.Value = d; else if (value is TimeSpan t) picker.Value = DateTime.Today + t; else if (value != null && !(value is DBNull)) picker.Value = Convert.ToDateTime(value); }
        }
        internal override void ApplyProperties()
        {
            var f = Properties.Mask.EditMask;
            if (!string.IsNullOrEmpty(f)) { picker.Format = DateTimePickerFormat.Custom; picker.CustomFormat = f; }
        }
    }

    /// <summary>Number editor on a NumericUpDown; EditValue and Value are Decimal.</summary>
    public class SpinEdit : BaseEdit
    {
        readonly NumericUpDown num;
        public SpinEdit() : base(new NumericUpDown { Maximum = decimal.MaxValue, Minimum = decimal.MinValue }, new RepositoryItemSpinEdit())
        {
            num = (NumericUpDown)Inner;
            num.ValueChanged += (s, e) => RaiseChanged();
        }
        public RepositoryItemSpinEdit Properties => (RepositoryItemSpinEdit)Item;
        [Bindable(true)]
        public decimal Value { get => num.Value; set => num.Value = Math.Max(num.Minimum, Math.Min(num.Maximum, value)); }
        /// <summary>Lets a binding on Value follow the editor.</summary>
        public event EventHandler ValueChanged { add => num.ValueChanged += value; remove => num.ValueChanged -= value; }
        public override object EditValue { get => num.Value; set => Value = value == null || value is DBNull ? 0 : Convert.ToDecimal(value); }
        internal override void ApplyProperties()
        {
            var p = Properties;
            if (p.MaxValue != 0 || p.MinValue != 0) { num.Maximum = p.MaxValue; num.Minimum = p.MinValue; }
            num.DecimalPlaces = p.IsFloatValue ? 2 : 0;
        }
    }

    /// <summary>Check box; EditValue is its Boolean state.</summary>
    public class CheckEdit : BaseEdit
    {
        readonly CheckBox box;
        public CheckEdit() : base(new CheckBox(), new RepositoryItemCheckEdit())
        {
            box = (CheckBox)Inner;
            box.CheckedChanged += (s, e) => { CheckedChanged?.Invoke(this, e); RaiseChanged(); };
        }
        public RepositoryItemCheckEdit Properties => (RepositoryItemCheckEdit)Item;
        [Bindable(true)]
        public bool Checked { get => box.Checked; set => box.Checked = value; }
        public event EventHandler CheckedChanged;
        public override object EditValue { get => box.Checked; set => box.Checked = value != null && !(value is DBNull) && Convert.ToBoolean(value); }
        public override string Text { get => box.Text; set => box.Text = value; }
        /// <summary>
        /// ReadOnly disables the check box here, which greys it out. A read-only DevExpress
        /// CheckEdit keeps its normal look and only blocks changes.
        /// </summary>
        internal override void ApplyProperties() { if (!string.IsNullOrEmpty(Properties.Caption)) box.Text = Properties.Caption; box.Enabled = !Properties.ReadOnly; }
    }

    /// <summary>Drop-down list of the Items of its Properties; EditValue is the chosen item (or typed text).</summary>
    public class ComboBoxEdit : BaseEdit
    {
        readonly ComboBox combo;
        public ComboBoxEdit() : base(new ComboBox(), new RepositoryItemComboBox())
        {
            combo = (ComboBox)Inner;
            combo.SelectedIndexChanged += (s, e) => { SelectedIndexChanged?.Invoke(this, e); RaiseChanged(); };
            Properties.Items.Changed += () => { combo.Items.Clear(); combo.Items.AddRange(Properties.Items.ToArray()); };
        }
        public RepositoryItemComboBox Properties => (RepositoryItemComboBox)Item;
        /// <summary>Lets a binding on SelectedIndex follow the editor.</summary>
        public event EventHandler SelectedIndexChanged;
        [Bindable(true)]
        public int SelectedIndex { get => combo.SelectedIndex; set => combo.SelectedIndex = value; }
        public object SelectedItem { get => combo.SelectedItem; set => combo.SelectedItem = value; }
        public override object EditValue
        {
            get => combo.SelectedItem ?? (object)combo.Text;
            set { int i = value == null ? -1 : combo.Items.IndexOf(value); if (i >= 0) combo.SelectedIndex = i; else combo.Text = value == null || value is DBNull ? "" : value.ToString(); }
        }
        internal override void ApplyProperties()
        {
            combo.DropDownStyle = Properties.TextEditStyle == TextEditStyles.Standard ? ComboBoxStyle.DropDown : ComboBoxStyle.DropDownList;
            combo.Enabled = !Properties.ReadOnly;
        }
    }

    /// <summary>Drop-down list over a data source: shows DisplayMember, EditValue is the ValueMember of the chosen row.</summary>
    public class LookUpEdit : BaseEdit
    {
        readonly ComboBox combo;
        public LookUpEdit() : base(new ComboBox { DropDownStyle = ComboBoxStyle.DropDownList }, new RepositoryItemLookUpEdit())
        {
            combo = (ComboBox)Inner;
            combo.SelectedIndexChanged += (s, e) => RaiseChanged();
            Properties.Changed += Bind;
        }
        public RepositoryItemLookUpEdit Properties => (RepositoryItemLookUpEdit)Item;
        /// <summary>
        /// Columns, NullText, DropDownRows, PopupSizeable, BestFitMode and the search settings are
        /// ignored. The list is a plain ComboBox showing DisplayMember, not the DevExpress pop-up
        /// grid of lookup columns.
        /// </summary>
        void Bind()
        {
            var p = Properties;
            combo.DataSource = null;
            combo.DisplayMember = p.DisplayMember ?? "";
            combo.ValueMember = p.ValueMember ?? "";
            if (p.DataSource == null) return;
            try { combo.DataSource = p.DataSource; }
            catch (ArgumentException) { combo.ValueMember = ""; combo.DataSource = p.DataSource; }
            combo.SelectedIndex = -1;
        }
        public override object EditValue
        {
            get => combo.SelectedIndex < 0 ? null : string.IsNullOrEmpty(combo.ValueMember) ? combo.SelectedItem : combo.SelectedValue;
            set { if (value == null || value is DBNull) combo.SelectedIndex = -1; else if (string.IsNullOrEmpty(combo.ValueMember)) combo.SelectedItem = value; else combo.SelectedValue = value; }
        }
        public override string Text { get => combo.SelectedIndex < 0 ? "" : combo.Text; set => combo.Text = value; }
        public object GetSelectedDataRow() => combo.SelectedItem;
    }

    public class ProgressBarControl : BaseEdit
    {
        readonly ProgressBar bar;
        public ProgressBarControl() : base(new ProgressBar(), new RepositoryItemProgressBar()) { bar = (ProgressBar)Inner; }
        public RepositoryItemProgressBar Properties => (RepositoryItemProgressBar)Item;
        public override object EditValue
        {
            get => bar.Value;
            set => bar.Value = Math.Max(bar.Minimum, Math.Min(bar.Maximum, value == null || value is DBNull ? 0 : Convert.ToInt32(value)));
        }
    }

    public class LabelControl : Label
    {
        public LabelControl() { AutoSize = true; }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public ImageAlignToText ImageAlignToText { get; set; }
        public object StyleController { get; set; }
        protected override void OnCreateControl() { base.OnCreateControl(); Appearance.ApplyTo(this); }
    }

    public class SimpleButton : Button
    {
        readonly ToolTip tip = new ToolTip();
        SuperToolTip superTip;
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public ImageOptions ImageOptions { get; } = new ImageOptions();
        public object StyleController { get; set; }
        public SuperToolTip SuperTip { get => superTip; set { superTip = value; tip.SetToolTip(this, value?.ToString()); } }
        protected override void OnCreateControl()
        {
            base.OnCreateControl();
            Appearance.ApplyTo(this);
            if (ImageOptions.Image != null) { Image = ImageOptions.Image; ImageAlign = ContentAlignment.MiddleLeft; TextImageRelation = TextImageRelation.ImageBeforeText; }
        }
    }

    public class PanelControl : Panel, ISupportInitialize
    {
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        /// <summary>
        /// This BorderStyle is stored and ignored. It also hides Panel.BorderStyle, so setting it
        /// leaves the panel's own border unchanged.
        /// </summary>
        public new BorderStyles BorderStyle { get; set; }
        protected override void OnCreateControl() { base.OnCreateControl(); Appearance.ApplyTo(this); }
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class GroupControl : GroupBox, ISupportInitialize
    {
        /// <summary>
        /// AppearanceCaption is stored but never applied to the group box caption.
        /// </summary>
        public AppearanceObject AppearanceCaption { get; } = new AppearanceObject();
        public void BeginInit() { }
        public void EndInit() { }
    }

    /// <summary>Two panels with a splitter; Horizontal places them side by side.</summary>
    public class SplitContainerControl : SplitContainer
    {
        bool collapsed;
        SplitCollapsePanel collapsePanel;
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public bool Horizontal { get => Orientation == Orientation.Vertical; set => Orientation = value ? Orientation.Vertical : Orientation.Horizontal; }
        public int SplitterPosition
        {
            get => SplitterDistance;
            set { try { SplitterDistance = value; } catch (Exception ex) when (ex is ArgumentException || ex is InvalidOperationException) { } }
        }
        public SplitCollapsePanel CollapsePanel { get => collapsePanel; set { collapsePanel = value; Collapse(); } }
        public bool Collapsed { get => collapsed; set { collapsed = value; Collapse(); } }
        void Collapse()
        {
            Panel1Collapsed = collapsed && collapsePanel == SplitCollapsePanel.Panel1;
            Panel2Collapsed = collapsed && collapsePanel == SplitCollapsePanel.Panel2;
        }
    }
}

namespace DevExpress.XtraEditors.Mask
{
    public enum MaskType { None, Numeric, RegEx, DateTime }
    public class MaskProperties
    {
        public MaskType MaskType { get; set; }
        public string EditMask { get; set; } = "";
        public bool ShowPlaceHolders { get; set; } = true;
    }
}

namespace DevExpress.XtraEditors.Controls
{
    public enum ButtonPredefines { Glyph = -1, Ellipsis = 1, Combo = 0 }
    public enum BorderStyles { Default, Flat }
    public enum TextEditStyles { Standard, DisableTextEditor }
    public enum CheckStyles { Standard, UserDefined = 1, Style14 = 15, Style15 = 16, Style16 = 17 }
    public enum StyleIndeterminate { Default, Unchecked, Inactive }
    public enum EditValueChangedFiringMode { Default, Buffered }
    public enum BestFitMode { None, BestFitResizePopup }
    public enum SearchMode { OnlyInPopup, AutoComplete }

    public class EditorButton
    {
        public EditorButton() : this(ButtonPredefines.Ellipsis) { }
        public EditorButton(ButtonPredefines kind) { Kind = kind; }
        public ButtonPredefines Kind { get; set; }
        public string Caption { get; set; }
        public bool Visible { get; set; } = true;
    }
    public class EditorButtonCollection : CollectionBase
    {
        internal event Action Changed;
        public EditorButton this[int index] => (EditorButton)List[index];
        public void AddRange(EditorButton[] buttons) { foreach (var b in buttons) List.Add(b); Changed?.Invoke(); }
    }

    public class ButtonPressedEventArgs : EventArgs
    {
        public ButtonPressedEventArgs(EditorButton button) { Button = button; }
        public EditorButton Button { get; }
    }
    public delegate void ButtonPressedEventHandler(object sender, ButtonPressedEventArgs e);

    public class ComboBoxItemCollection : CollectionBase
    {
        internal event Action Changed;
        public object this[int index] => List[index];
        public int Add(object item) { int i = List.Add(item); Changed?.Invoke(); return i; }
        public void AddRange(object[] items) { foreach (var o in items) List.Add(o); Changed?.Invoke(); }
        protected override void OnClearComplete() => Changed?.Invoke();
        internal object[] ToArray() { var a = new object[Count]; List.CopyTo(a, 0); return a; }
    }

    public class LookUpColumnInfo
    {
        public LookUpColumnInfo() { }
        public LookUpColumnInfo(string fieldName, string caption) { FieldName = fieldName; Caption = caption; }
        public string FieldName { get; set; }
        public string Caption { get; set; }
    }
    public class LookUpColumnInfoCollection : CollectionBase
    {
        public void AddRange(LookUpColumnInfo[] columns) { foreach (var c in columns) List.Add(c); }
    }

    /// <summary>Value being committed by an in-grid editor; Valid = False keeps the editor open with ErrorText.</summary>
    public class BaseContainerValidateEditorEventArgs : EventArgs
    {
        public BaseContainerValidateEditorEventArgs(object value) { Value = value; }
        public object Value { get; set; }
        public bool Valid { get; set; } = true;
        public string ErrorText { get; set; }
    }
}

namespace DevExpress.XtraEditors.Repository
{
    using DevExpress.XtraEditors.Mask;

    /// <summary>Settings of an editor; shared by a stand-alone editor (its Properties) and a grid column (ColumnEdit).</summary>
    public class RepositoryItem : Component, ISupportInitialize
    {
        internal BaseEdit Owner;
        internal event Action Changed;
        internal void OnChanged() => Changed?.Invoke();
        public string Name { get; set; }
        public bool AutoHeight { get; set; } = true;
        bool readOnly;
        public bool ReadOnly { get => readOnly; set { readOnly = value; Owner?.ApplyProperties(); } }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public AppearanceObject AppearanceFocused { get; } = new AppearanceObject();
        public FormatInfo DisplayFormat { get; } = new FormatInfo();
        public FormatInfo EditFormat { get; } = new FormatInfo();
        public object Tag { get; set; }
        public void BeginInit() { }
        public void EndInit() { Owner?.ApplyProperties(); OnChanged(); }
    }

    public class RepositoryItemTextEdit : RepositoryItem
    {
        public MaskProperties Mask { get; } = new MaskProperties();
        public int MaxLength { get; set; }
        public CharacterCasing CharacterCasing { get; set; }
        public bool UseSystemPasswordChar { get; set; }
        public string NullValuePrompt { get; set; }
        public bool NullValuePromptShowForEmptyValue { get; set; }
        public EditValueChangedFiringMode EditValueChangedFiringMode { get; set; }
    }
    public class RepositoryItemMemoEdit : RepositoryItemTextEdit { }

    public class RepositoryItemButtonEdit : RepositoryItemTextEdit
    {
        public EditorButtonCollection Buttons { get; } = new EditorButtonCollection();
        public TextEditStyles TextEditStyle { get; set; }
        public event ButtonPressedEventHandler ButtonClick;
        internal void RaiseButtonClick(object sender, ButtonPressedEventArgs e) => ButtonClick?.Invoke(sender, e);
    }

    public class RepositoryItemDateEdit : RepositoryItemButtonEdit
    {
        public DateTime MinValue { get; set; }
        public DateTime MaxValue { get; set; }
        public RepositoryItemTimeEdit CalendarTimeProperties { get; } = new RepositoryItemTimeEdit();
        public RepositoryItemTimeEdit VistaTimeProperties { get; } = new RepositoryItemTimeEdit();
    }
    public class RepositoryItemTimeEdit : RepositoryItemButtonEdit { }

    public class RepositoryItemSpinEdit : RepositoryItemButtonEdit
    {
        public bool IsFloatValue { get; set; } = true;
        public decimal MinValue { get; set; }
        public decimal MaxValue { get; set; }
    }

    public class RepositoryItemComboBox : RepositoryItemButtonEdit
    {
        public ComboBoxItemCollection Items { get; } = new ComboBoxItemCollection();
    }
    public class RepositoryItemCheckedComboBoxEdit : RepositoryItemButtonEdit { }
    public class RepositoryItemImageComboBox : RepositoryItemComboBox { }

    public class RepositoryItemLookUpEdit : RepositoryItemButtonEdit
    {
        object dataSource;
        string display, value;
        public object DataSource { get => dataSource; set { dataSource = value; OnChanged(); } }
        public string DisplayMember { get => display; set { display = value; OnChanged(); } }
        public string ValueMember { get => this.value; set { this.value = value; OnChanged(); } }
        public LookUpColumnInfoCollection Columns { get; } = new LookUpColumnInfoCollection();
        public string NullText { get; set; }
        public int DropDownRows { get; set; }
        public bool PopupSizeable { get; set; }
        public BestFitMode BestFitMode { get; set; }
        public SearchMode SearchMode { get; set; }
        public int AutoSearchColumnIndex { get; set; }
    }

    public class CheckEditImageOptions { public Image ImageChecked { get; set; } public Image ImageUnchecked { get; set; } public Image ImageGrayed { get; set; } }
    public class RepositoryItemCheckEdit : RepositoryItem
    {
        public string Caption { get; set; }
        public CheckStyles CheckStyle { get; set; }
        public StyleIndeterminate NullStyle { get; set; }
        public object DisplayValueChecked { get; set; }
        public object DisplayValueUnchecked { get; set; }
        public object DisplayValueGrayed { get; set; }
        public Image PictureChecked { get; set; }
        public CheckEditImageOptions ImageOptions { get; } = new CheckEditImageOptions();
        public DevExpress.LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new DevExpress.LookAndFeel.UserLookAndFeel();
    }

    public class RepositoryItemPictureEdit : RepositoryItem { public string NullText { get; set; } }
    public class RepositoryItemProgressBar : RepositoryItem { public bool ShowTitle { get; set; } }

    public class RepositoryItemCollection : CollectionBase
    {
        public RepositoryItem this[int index] => (RepositoryItem)List[index];
        public int Add(RepositoryItem item) => List.Add(item);
        /// <summary>Creates and adds an item for an editor name (check editors; any other name gives a text editor).</summary>
        public RepositoryItem Add(string editorName)
        {
            // Only names ending in CheckEdit give a check item; every other name gives a text
            // item. DevExpress instead creates the repository item registered for that editor
            // name.
            RepositoryItem r = (editorName ?? "").EndsWith("CheckEdit") ? new RepositoryItemCheckEdit() : (RepositoryItem)new RepositoryItemTextEdit();
            List.Add(r);
            return r;
        }
        public void AddRange(RepositoryItem[] items) { foreach (var i in items) List.Add(i); }
    }
}
