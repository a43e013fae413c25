// Stand-in for the DevExpress WinForms controls (third-party, not available from any registry here).
// Layout control, tabs, wizard, tree list, splash screen manager and progress panel on System.Windows.Forms.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraLayout.Utils;

namespace DevExpress.XtraLayout.Utils
{
    public enum LayoutVisibility { Always, Never, OnlyInCustomization }
    public struct Padding
    {
        public Padding(int all) : this(all, all, all, all) { }
        public Padding(int left, int right, int top, int bottom) { Left = left; Right = right; Top = top; Bottom = bottom; }
        public int Left { get; set; }
        public int Right { get; set; }
        public int Top { get; set; }
        public int Bottom { get; set; }
    }
}

namespace DevExpress.XtraLayout
{
    public enum SizeConstraintsType { Default, Custom }
    public enum TextAlignModeItem { UseParentOptions, AutoSize, CustomSize }

    public partial class LayoutItemToolTipOptions { public string ToolTipTitle { get; set; } public string IconToolTipTitle { get; set; } }

    /// <summary>An element of a layout: its place and size are given relative to its group.</summary>
    public class BaseLayoutItem : Component
    {
        public string Name { get; set; }
        public string Text { get; set; } = "";
        public string CustomizationFormText { get; set; }
        public Point Location { get; set; }
        public Size Size { get; set; }
        public Size TextSize { get; set; }
        public bool TextVisible { get; set; } = true;
        public Size MaxSize { get; set; }
        public Size MinSize { get; set; }
        public SizeConstraintsType SizeConstraintsType { get; set; }
        public bool AllowHotTrack { get; set; }
        public Utils.Padding Padding { get; set; }
        public Utils.Padding Spacing { get; set; }
        public LayoutVisibility Visibility { get; set; }
        public TextAlignModeItem TextAlignMode { get; set; }
        public int TextToControlDistance { get; set; }
        public AppearanceObject AppearanceItemCaption { get; } = new AppearanceObject();
        public LayoutItemToolTipOptions OptionsToolTip { get; } = new LayoutItemToolTipOptions();
        internal bool Shown => Visibility == LayoutVisibility.Always;
    }

    /// <summary>Holds one control and shows its caption at the control's left.</summary>
    public class LayoutControlItem : BaseLayoutItem, ISupportInitialize
    {
        public Control Control { get; set; }
        public ContentAlignment ControlAlignment { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }
    public class EmptySpaceItem : BaseLayoutItem, ISupportInitialize { public void BeginInit() { } public void EndInit() { } }
    public class SimpleLabelItem : BaseLayoutItem, ISupportInitialize { public void BeginInit() { } public void EndInit() { } }
    public class SimpleSeparator : BaseLayoutItem, ISupportInitialize { public void BeginInit() { } public void EndInit() { } }
    public class SplitterItem : BaseLayoutItem, ISupportInitialize { public void BeginInit() { } public void EndInit() { } }

    public class LayoutItemCollection : CollectionBase
    {
        public BaseLayoutItem this[int index] => (BaseLayoutItem)List[index];
        public void AddRange(BaseLayoutItem[] items) { foreach (var i in items) List.Add(i); }
        internal IEnumerable<BaseLayoutItem> Items => List.Cast<BaseLayoutItem>();
    }

    public class LayoutControlGroup : BaseLayoutItem, ISupportInitialize
    {
        public LayoutItemCollection Items { get; } = new LayoutItemCollection();
        public AppearanceObject AppearanceGroup { get; } = new AppearanceObject();
        public DefaultBoolean EnableIndentsWithoutBorders { get; set; }
        public bool GroupBordersVisible { get; set; } = true;
        internal IEnumerable<BaseLayoutItem> All => Items.Items.SelectMany(i => i is LayoutControlGroup g ? new[] { i }.Concat(g.All) : new[] { i });
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class OptionsCustomizationForm { public Rectangle? DesignTimeCustomizationFormPositionAndSize { get; set; } }
    public class LayoutOptionsView { public bool UseDefaultDragAndDropRendering { get; set; } }

    /// <summary>Places the controls of its items. The designer has put each control where its item lies at the
    /// design size; when the control is resized, positions scale with it, and tall controls (grids, memos)
    /// take the extra height while single-line editors keep theirs.</summary>
    public class LayoutControl : Panel, ISupportInitialize
    {
        Size design;
        readonly Dictionary<Control, Rectangle> bounds = new Dictionary<Control, Rectangle>();
        public LayoutControlGroup Root { get; set; } = new LayoutControlGroup();
        public LayoutItemCollection HiddenItems { get; } = new LayoutItemCollection();
        public OptionsCustomizationForm OptionsCustomizationForm { get; } = new OptionsCustomizationForm();
        public LayoutOptionsView OptionsView { get; } = new LayoutOptionsView();
        public void BeginInit() { }
        public void EndInit() { Remember(); }

        IEnumerable<LayoutControlItem> ControlItems => (Root?.All ?? Enumerable.Empty<BaseLayoutItem>()).OfType<LayoutControlItem>().Where(i => i.Control != null);

        void Remember()
        {
            design = Root != null && !Root.Size.IsEmpty ? Root.Size : Size;
            bounds.Clear();
            foreach (var i in ControlItems) i.Control.Dock = DockStyle.None;
            // A layout saved while scrolled has controls above the top; move them back under their items.
            var tops = (Root?.Items.Items ?? Enumerable.Empty<BaseLayoutItem>()).OfType<LayoutControlItem>()
                .Where(i => i.Control != null && i.Control.Parent == this).Select(i => i.Control.Top - i.Location.Y).ToList();
            int shift = tops.Count > 0 && tops.Min() < 0 ? 12 - tops.Min() : 0;
            foreach (Control c in Controls) bounds[c] = new Rectangle(c.Left, c.Top + shift, c.Width, c.Height);
            foreach (var i in HiddenItems.Items.OfType<LayoutControlItem>()) if (i.Control != null) i.Control.Visible = false;
            foreach (var i in ControlItems) if (!i.Shown) i.Control.Visible = false;
        }

        protected override void OnLayout(LayoutEventArgs e)
        {
            base.OnLayout(e);
            if (design.IsEmpty || bounds.Count == 0) return;
            var tall = bounds.Where(b => b.Value.Height >= 60).Select(b => b.Value).ToList();
            int top = tall.Count > 0 ? tall.Min(r => r.Top) : 0, bottom = tall.Count > 0 ? tall.Max(r => r.Bottom) : 0;
            int extra = ClientSize.Height - design.Height;
            int MapY(int y) => tall.Count == 0 || extra == 0 || y <= top ? y : y >= bottom ? y + extra : top + (int)((long)(y - top) * Math.Max(1, bottom - top + extra) / Math.Max(1, bottom - top));
            double sx = design.Width > 0 ? (double)ClientSize.Width / design.Width : 1;
            foreach (var p in bounds)
            {
                var c = p.Key; var r = p.Value;
                if (c.IsDisposed || c.Parent != this) continue;
                bool fixedW = c is Label || c is Button || c is DevExpress.XtraEditors.CheckEdit;
                int x = (int)(r.Left * sx), w = fixedW ? r.Width : Math.Max(10, (int)(r.Width * sx));
                bool isTall = r.Height >= 60;
                int y = isTall ? MapY(r.Top) : MapY(r.Top + r.Height / 2) - r.Height / 2;
                int h = isTall ? Math.Max(20, MapY(r.Bottom) - y) : r.Height;
                c.SetBounds(x, y, w, h);
            }
            Invalidate();
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            foreach (var i in ControlItems)
            {
                var c = i.Control;
                if (!i.TextVisible || i.TextSize.IsEmpty || string.IsNullOrEmpty(i.Text) || !c.Visible || c.Parent != this) continue;
                var font = i.AppearanceItemCaption.Font ?? Font;
                int w = Math.Max(i.TextSize.Width, TextRenderer.MeasureText(i.Text, font).Width);
                var r = new Rectangle(Math.Max(0, c.Left - w - 5), c.Top, w, c.Height);
                TextRenderer.DrawText(e.Graphics, i.Text, font, r, i.AppearanceItemCaption.ForeColor.IsEmpty ? ForeColor : i.AppearanceItemCaption.ForeColor, TextFormatFlags.VerticalCenter | TextFormatFlags.Left);
            }
        }
    }
}

namespace DevExpress.XtraTab
{
    public class PageAppearance { public AppearanceObject PageClient { get; } = new AppearanceObject(); }
    public class XtraTabPage : TabPage
    {
        public PageAppearance Appearance { get; } = new PageAppearance();
        protected override void OnCreateControl() { base.OnCreateControl(); if (!Appearance.PageClient.BackColor.IsEmpty) BackColor = Appearance.PageClient.BackColor; }
    }
    public class XtraTabControl : TabControl, ISupportInitialize
    {
        /// <summary>
        /// This Appearance is stored but never applied to the tab control.
        /// </summary>
        public new AppearanceObject Appearance { get; } = new AppearanceObject();
        public XtraTabPage SelectedTabPage { get => SelectedTab as XtraTabPage; set => SelectedTab = value; }
        public void BeginInit() { }
        public void EndInit() { }
    }
}

namespace DevExpress.XtraWizard
{
    public enum Direction { Backward, Forward }

    public class WizardPageValidatingEventArgs : EventArgs
    {
        public WizardPageValidatingEventArgs(Direction direction) { Direction = direction; }
        public Direction Direction { get; }
        public bool Valid { get; set; } = true;
        public string ErrorText { get; set; }
    }
    public delegate void WizardPageValidatingEventHandler(object sender, WizardPageValidatingEventArgs e);

    public class BaseWizardPage : Panel
    {
        internal virtual string Header => Text;
        internal virtual bool Validate(Direction d) => true;
        internal virtual void Commit() { }
    }
    /// <summary>An interior page: PageValidating decides whether the wizard may leave it; PageCommit follows a valid Next.</summary>
    public class WizardPage : BaseWizardPage
    {
        public string DescriptionText { get; set; }
        public event WizardPageValidatingEventHandler PageValidating;
        public event EventHandler PageCommit;
        internal override string Header => Text + (string.IsNullOrEmpty(DescriptionText) ? "" : Environment.NewLine + DescriptionText);
        internal override bool Validate(Direction d)
        {
            var e = new WizardPageValidatingEventArgs(d);
            PageValidating?.Invoke(this, e);
            if (!e.Valid && !string.IsNullOrEmpty(e.ErrorText)) MessageBox.Show(FindForm(), e.ErrorText, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning);
            return e.Valid;
        }
        internal override void Commit() => PageCommit?.Invoke(this, EventArgs.Empty);
    }
    public class WelcomeWizardPage : BaseWizardPage
    {
        public string IntroductionText { get; set; }
        internal override string Header => Text + Environment.NewLine + IntroductionText;
    }
    public class CompletionWizardPage : BaseWizardPage { }

    public class WizardPageCollection : CollectionBase
    {
        internal BaseWizardPage this[int index] => (BaseWizardPage)List[index];
        public void AddRange(BaseWizardPage[] pages) { foreach (var p in pages) List.Add(p); }
    }

    /// <summary>Shows one page at a time with Back, Next, Finish and Cancel; Finish and Cancel close the form.</summary>
    public class WizardControl : Control, ISupportInitialize
    {
        readonly Label header = new Label { Dock = DockStyle.Top, Height = 48, Font = new Font(SystemFonts.DefaultFont.FontFamily, 10, FontStyle.Bold), Padding = new System.Windows.Forms.Padding(8, 4, 8, 4) };
        readonly FlowLayoutPanel buttons = new FlowLayoutPanel { Dock = DockStyle.Bottom, Height = 36, FlowDirection = FlowDirection.RightToLeft };
        /// <summary>
        /// The button captions are fixed text here, and no property changes them.
        /// </summary>
        readonly Button back = new Button { Text = "< Atrás" }, next = new Button { Text = "Siguiente >" }, cancel = new Button { Text = "Cancelar" };
        int index;
        public WizardControl()
        {
            buttons.Controls.AddRange(new Control[] { cancel, next, back });
            base.Controls.Add(header); base.Controls.Add(buttons);
            back.Click += (s, e) => Step(-1);
            next.Click += (s, e) => Step(+1);
            cancel.Click += (s, e) => FindForm()?.Close();
        }
        public WizardPageCollection Pages { get; } = new WizardPageCollection();
        BaseWizardPage SelectedPage => index < Pages.Count ? Pages[index] : null;

        void Step(int step)
        {
            var page = SelectedPage;
            if (page != null && !page.Validate(step > 0 ? Direction.Forward : Direction.Backward)) return;
            if (step > 0) page?.Commit();
            if (step > 0 && index == Pages.Count - 1) { FindForm()?.Close(); return; }
            index = Math.Max(0, Math.Min(Pages.Count - 1, index + step));
            ShowPage();
        }
        void ShowPage()
        {
            for (int i = 0; i < Pages.Count; i++) { Pages[i].Dock = DockStyle.Fill; Pages[i].Visible = i == index; }
            header.SendToBack(); buttons.SendToBack();
            SelectedPage?.BringToFront();
            header.Text = SelectedPage?.Header ?? "";
            back.Enabled = index > 0;
            next.Text = index == Pages.Count - 1 ? "Finalizar" : "Siguiente >";
        }
        public void BeginInit() { }
        public void EndInit() { index = 0; ShowPage(); }
    }
}

namespace DevExpress.XtraTreeList.Columns
{
    public class TreeListOptionsColumn { public bool AllowEdit { get; set; } = true; }
    public class TreeListColumn : Component
    {
        public string Name { get; set; }
        public string Caption { get; set; }
        public string FieldName { get; set; }
        public bool Visible { get; set; }
        public int VisibleIndex { get; set; } = -1;
        public TreeListOptionsColumn OptionsColumn { get; } = new TreeListOptionsColumn();
    }
    public class TreeListColumnCollection : CollectionBase
    {
        public void AddRange(TreeListColumn[] columns) { foreach (var c in columns) List.Add(c); }
        internal IEnumerable<TreeListColumn> Items => List.Cast<TreeListColumn>();
    }
}

namespace DevExpress.XtraTreeList.Nodes
{
    /// <summary>A node over one row of the tree list's data source.</summary>
    public class TreeListNode
    {
        internal readonly DataRow Row;
        internal readonly TreeNode View;
        internal TreeListNode(DataRow row, TreeNode view) { Row = row; View = view; view.Tag = this; }
        public TreeListNodes Nodes { get; } = new TreeListNodes();
        public object GetValue(object column)
        {
            var f = column is Columns.TreeListColumn c ? c.FieldName : column as string;
            return f != null && Row.Table.Columns.Contains(f) ? Row[f] : null;
        }
        public string GetDisplayText(object column) => Convert.ToString(GetValue(column));
    }
    public class TreeListNodes : IEnumerable<TreeListNode>
    {
        internal readonly List<TreeListNode> List = new List<TreeListNode>();
        public int Count => List.Count;
        public TreeListNode this[int index] => List[index];
        public IEnumerator<TreeListNode> GetEnumerator() => List.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => List.GetEnumerator();
    }
}

namespace DevExpress.XtraTreeList
{
    using DevExpress.XtraTreeList.Columns;
    using DevExpress.XtraTreeList.Nodes;

    /// <summary>Shows a DataTable as a tree: rows whose ParentFieldName value equals another row's KeyFieldName
    /// value hang below it; each node shows the visible columns' values.</summary>
    public class TreeList : UserControl, ISupportInitialize
    {
        readonly TreeView tree = new TreeView { Dock = DockStyle.Fill, HideSelection = false };
        object dataSource;
        public TreeList() { Controls.Add(tree); tree.Click += (s, e) => OnClick(e); tree.DoubleClick += (s, e) => OnDoubleClick(e); }
        public TreeListColumnCollection Columns { get; } = new TreeListColumnCollection();
        /// <summary>
        /// The key and parent field names are fixed here as ID and ParentID, whereas the DevExpress
        /// TreeList has them as the settable KeyFieldName and ParentFieldName properties, whose
        /// defaults are these same names.
        /// </summary>
        const string KeyFieldName = "ID", ParentFieldName = "ParentID";
        internal TreeListNodes Nodes { get; } = new TreeListNodes();
        public TreeListNode FocusedNode => tree.SelectedNode?.Tag as TreeListNode;
        public object DataSource { get => dataSource; set { dataSource = value; Build(); } }
        public void ExpandAll() => tree.ExpandAll();

        void Build()
        {
            tree.BeginUpdate();
            tree.Nodes.Clear(); Nodes.List.Clear();
            var table = dataSource as DataTable ?? (dataSource as DataView)?.Table ?? (dataSource as DataSet)?.Tables.Cast<DataTable>().FirstOrDefault();
            if (table != null)
            {
                var cols = Columns.Items.Where(c => c.Visible && table.Columns.Contains(c.FieldName ?? "")).OrderBy(c => c.VisibleIndex).ToList();
                bool tree_ = table.Columns.Contains(KeyFieldName) && table.Columns.Contains(ParentFieldName);
                var made = new Dictionary<object, TreeListNode>();
                var all = new List<TreeListNode>();
                foreach (DataRow r in table.Rows)
                {
                    if (r.RowState == DataRowState.Deleted) continue;
                    // The visible columns' values are joined into one text line per node on a
                    // TreeView, separated by " | ". The DevExpress TreeList shows them in separate
                    // grid columns instead.
                    var text = cols.Count > 0 ? string.Join(" | ", cols.Select(c => Convert.ToString(r[c.FieldName]))) : Convert.ToString(r[0]);
                    var n = new TreeListNode(r, new TreeNode(text));
                    all.Add(n);
                    if (tree_ && !(r[KeyFieldName] is DBNull)) made[r[KeyFieldName]] = n;
                }
                foreach (var n in all)
                {
                    var parentKey = tree_ ? n.Row[ParentFieldName] : DBNull.Value;
                    if (!(parentKey is DBNull) && made.TryGetValue(parentKey, out var p) && p != n) { p.Nodes.List.Add(n); p.View.Nodes.Add(n.View); }
                    else { Nodes.List.Add(n); tree.Nodes.Add(n.View); }
                }
            }
            tree.EndUpdate();
            if (tree.Nodes.Count > 0) tree.SelectedNode = tree.Nodes[0];
        }
        public void BeginInit() { }
        public void EndInit() { }
    }
}

namespace DevExpress.XtraWaitForm
{
    /// <summary>A caption and a description over a marquee bar.</summary>
    public class ProgressPanel : Panel
    {
        readonly Label caption = new Label { Dock = DockStyle.Top, Height = 24 }, description = new Label { Dock = DockStyle.Top, Height = 20 };
        public ProgressPanel()
        {
            Controls.Add(new ProgressBar { Dock = DockStyle.Top, Style = ProgressBarStyle.Marquee, Height = 12 });
            Controls.Add(description); Controls.Add(caption);
            Size = new Size(246, 66);
        }
        public string Caption { get => caption.Text; set => caption.Text = value; }
        public string Description { get => description.Text; set => description.Text = value; }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public AppearanceObject AppearanceCaption { get; } = new AppearanceObject();
        public AppearanceObject AppearanceDescription { get; } = new AppearanceObject();
        protected override void OnCreateControl()
        {
            base.OnCreateControl();
            if (!Appearance.BackColor.IsEmpty) BackColor = Appearance.BackColor;
            AppearanceCaption.ApplyTo(caption); AppearanceDescription.ApplyTo(description);
        }
    }
}

namespace DevExpress.XtraSplashScreen
{
    /// <summary>Shows a wait form of the given type over its parent form. The caption and description go to the
    /// form's SetCaption / SetDescription methods when it has them, else to its title.</summary>
    public partial class SplashScreenManager : Component
    {
        readonly Form parent;
        readonly Type formType;
        Form wait;
        /// <summary>
        /// useFadeIn and useFadeOut are ignored. The wait form is shown on the calling thread,
        /// whereas the DevExpress SplashScreenManager runs its wait form on a separate thread.
        /// </summary>
        public SplashScreenManager(Form parentForm, Type splashFormType, bool useFadeIn, bool useFadeOut) { parent = parentForm; formType = splashFormType; }
        /// <summary>
        /// ClosingDelay is stored but never read, so CloseWaitForm closes the form at once.
        /// </summary>
        public int ClosingDelay { get; set; }
        public bool IsSplashFormVisible => wait != null && !wait.IsDisposed && wait.Visible;

        public void ShowWaitForm()
        {
            if (IsSplashFormVisible) return;
            try { wait = formType != null ? Activator.CreateInstance(formType) as Form : null; }
            catch (Exception) { wait = null; }
            if (wait == null)
            {
                wait = new Form { Size = new Size(260, 80), Text = "" };
                wait.Controls.Add(new XtraWaitForm.ProgressPanel { Dock = DockStyle.Fill, Caption = "Espere por favor", Description = "Cargando..." });
            }
            wait.FormBorderStyle = FormBorderStyle.FixedToolWindow;
            wait.ShowInTaskbar = false;
            wait.StartPosition = parent != null && parent.Visible ? FormStartPosition.CenterParent : FormStartPosition.CenterScreen;
            if (parent != null && parent.Visible) { wait.StartPosition = FormStartPosition.Manual; wait.Location = new Point(parent.Left + (parent.Width - wait.Width) / 2, parent.Top + (parent.Height - wait.Height) / 2); }
            if (parent != null && parent.Visible && !parent.InvokeRequired) wait.Show(parent); else wait.Show();
            wait.Refresh();
            OnShown();
        }
        partial void OnShown();
        public void CloseWaitForm() => OnForm(f => { f.Close(); f.Dispose(); wait = null; });
        public void SetWaitFormCaption(string caption) => Send("SetCaption", caption);
        public void SetWaitFormDescription(string description) => Send("SetDescription", description);

        void Send(string method, string text) => OnForm(f =>
        {
            var m = f.GetType().GetMethod(method, new[] { typeof(string) });
            if (m != null) m.Invoke(f, new object[] { text });
            else
            {
                var panel = f.Controls.OfType<XtraWaitForm.ProgressPanel>().FirstOrDefault();
                if (panel == null) f.Text = text;
                else if (method == "SetCaption") panel.Caption = text; else panel.Description = text;
            }
            f.Refresh();
        });
        void OnForm(Action<Form> a)
        {
            var f = wait;
            if (f == null || f.IsDisposed) return;
            if (f.InvokeRequired) f.Invoke(a, f); else a(f);
        }
    }
}
