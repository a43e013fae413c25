// Stand-in for the DevExpress WinForms controls (third-party, not available from any registry here).
// DevExpress.XtraBars: bar items become ToolStrip items; the ribbon shows one tab per page and one tool strip per group.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraBars
{
    public enum BarItemVisibility { Always, Never, OnlyInCustomizing }
    public enum BarItemLinkAlignment { Default, Left, Right, Far = 2 }
    public enum BarDockStyle { None, Left, Top, Right, Bottom }
    public enum BarCanDockStyle { All, Top = 4, Bottom = 16 }
    public enum BarLinkUserDefines { None, PaintStyle }
    public enum BarStaticItemSize { None, Content, Spring }

    public class ItemClickEventArgs : EventArgs
    {
        public ItemClickEventArgs(BarItem item) { Item = item; }
        public BarItem Item { get; }
    }
    public delegate void ItemClickEventHandler(object sender, ItemClickEventArgs e);

    public class BarItemAppearance : AppearanceObject { }

    /// <summary>A command. Each place that shows it holds a ToolStripItem kept in step with the caption, image and state.</summary>
    public abstract class BarItem : Component
    {
        readonly List<ToolStripItem> shown = new List<ToolStripItem>();
        string caption = "";
        bool enabled = true;
        BarItemVisibility visibility;
        SuperToolTip superTip;
        private protected BarItem() { }
        private protected BarItem(BarManager manager, string caption) { this.caption = caption ?? ""; manager?.Items.Add(this); }
        public string Name { get; set; }
        public int Id { get; set; }
        public string Caption { get => caption; set { caption = value ?? ""; Sync(); } }
        public string Description { get; set; }
        public string Hint { get; set; }
        public bool Enabled { get => enabled; set { enabled = value; Sync(); } }
        public BarItemVisibility Visibility { get => visibility; set { visibility = value; Sync(); } }
        public BarItemLinkAlignment Alignment { get; set; }
        public RibbonItemStyles RibbonStyle { get; set; }
        public ImageOptions ImageOptions { get; } = new ImageOptions();
        public Image Glyph { get => ImageOptions.Image; set { ImageOptions.Image = value; Sync(); } }
        public int LargeImageIndex { get => ImageOptions.LargeImageIndex; set { ImageOptions.LargeImageIndex = value; Sync(); } }
        public BarItemAppearance Appearance { get; } = new BarItemAppearance();
        public SuperToolTip SuperTip { get => superTip; set { superTip = value; Sync(); } }
        public event ItemClickEventHandler ItemClick;

        public void PerformClick() => OnClick();
        /// <summary>
        /// ItemClick is raised only on the item itself; this stub has no BarManager.ItemClick
        /// event, which DevExpress also raises for every item click.
        /// </summary>
        internal void OnClick() { if (enabled) ItemClick?.Invoke(this, new ItemClickEventArgs(this)); }

        internal ToolStripItem Show(ImageCollection images, bool large)
        {
            var t = Make();
            t.Tag = Tuple.Create(images, large);
            t.Name = Name;
            shown.Add(t);
            t.Disposed += (s, e) => shown.Remove(t);
            Sync(t, images, large);
            return t;
        }
        private protected virtual ToolStripItem Make()
        {
            var b = new ToolStripButton();
            b.Click += (s, e) => OnClick();
            return b;
        }
        private protected void Sync() { foreach (var t in shown.ToList()) { var k = (Tuple<ImageCollection, bool>)t.Tag; Sync(t, k.Item1, k.Item2); } }
        private protected virtual void Sync(ToolStripItem t, ImageCollection images, bool large)
        {
            t.Text = caption;
            t.Enabled = enabled;
            t.Visible = visibility == BarItemVisibility.Always;
            t.ToolTipText = superTip?.ToString() ?? Hint ?? "";
            var img = large ? ImageOptions.LargeImage ?? images?.Images[ImageOptions.LargeImageIndex] : null;
            t.Image = img ?? ImageOptions.Image ?? images?.Images[ImageOptions.ImageIndex];
            t.TextImageRelation = large ? TextImageRelation.ImageAboveText : TextImageRelation.ImageBeforeText;
            t.ImageScaling = large ? ToolStripItemImageScaling.None : ToolStripItemImageScaling.SizeToFit;
            t.Alignment = Alignment == BarItemLinkAlignment.Right ? ToolStripItemAlignment.Right : ToolStripItemAlignment.Left;
            Appearance.ApplyTo(t);
        }
    }

    internal static class AppearanceExt
    {
        public static void ApplyTo(this AppearanceObject a, ToolStripItem t)
        {
            if (a.Font != null) t.Font = a.Font;
            if (!a.ForeColor.IsEmpty) t.ForeColor = a.ForeColor;
        }
    }

    public class BarButtonItem : BarItem
    {
        public BarButtonItem() { }
        public BarButtonItem(BarManager manager, string caption) : base(manager, caption) { }
    }
    public class BarLargeButtonItem : BarButtonItem { }

    /// <summary>A caption shown as text.</summary>
    public class BarStaticItem : BarItem
    {
        public BarStaticItemSize AutoSize { get; set; }
        public int Width { get; set; }
        public Size Size { get; set; }
        public StringAlignment TextAlignment { get; set; }
        /// <summary>
        /// Only AutoSize Spring is honoured in this stub; Width, Size and TextAlignment are stored
        /// but never applied, whereas DevExpress sizes a static item whose AutoSize is None to its
        /// Width.
        /// </summary>
        private protected override ToolStripItem Make() => new ToolStripStatusLabel { Spring = AutoSize == BarStaticItemSize.Spring };
    }

    /// <summary>A menu of other items.</summary>
    public class BarSubItem : BarItem
    {
        public LinksInfo LinksPersistInfo { get; } = new LinksInfo();
        public BarItemLink AddItem(BarItem item) { LinksPersistInfo.Add(new LinkPersistInfo(item)); Sync(); return new BarItemLink(item); }
        private protected override ToolStripItem Make() => new ToolStripDropDownButton();
        private protected override void Sync(ToolStripItem t, ImageCollection images, bool large)
        {
            base.Sync(t, images, large);
            var d = (ToolStripDropDownButton)t;
            foreach (ToolStripItem old in d.DropDownItems.Cast<ToolStripItem>().ToList()) old.Dispose();
            foreach (LinkPersistInfo l in LinksPersistInfo) if (l.Item != null) d.DropDownItems.Add(l.Item.Show(null, false));
        }
    }

    /// <summary>One place where an item is shown; hiding a link hides the item there only.</summary>
    public class BarItemLink
    {
        internal Action Changed;
        bool visible = true;
        internal BarItemLink(BarItem item) { Item = item; }
        public BarItem Item { get; }
        public bool Visible { get => visible; set { visible = value; Changed?.Invoke(); } }
    }

    public class LinkPersistInfo
    {
        public LinkPersistInfo() { }
        public LinkPersistInfo(BarItem item) { Item = item; }
        /// <summary>
        /// userDefine and keyTip are dropped here, so a paint style or key tip given through this
        /// constructor has no effect, unlike DevExpress, which keeps both on the link.
        /// </summary>
        public LinkPersistInfo(BarLinkUserDefines userDefine, BarItem item, string keyTip) { Item = item; }
        public BarItem Item { get; set; }
    }
    public class LinksInfo : CollectionBase
    {
        internal void Add(LinkPersistInfo l) => List.Add(l);
        public void AddRange(LinkPersistInfo[] links) { foreach (var l in links) List.Add(l); }
    }

    /// <summary>The items of a group, menu or bar.</summary>
    public class BarItemLinkCollection : CollectionBase
    {
        internal event Action Changed;
        public BarItemLink this[int index] => (BarItemLink)List[index];
        public BarItemLink Add(BarItem item) { var l = new BarItemLink(item) { Changed = () => Changed?.Invoke() }; List.Add(l); Changed?.Invoke(); return l; }
        /// <summary>
        /// beginGroup is ignored in this stub, so no separator is drawn before the link, unlike
        /// DevExpress, which starts a new group there.
        /// </summary>
        public BarItemLink Add(BarItem item, bool beginGroup) => Add(item);
        internal IEnumerable<BarItem> Items => List.Cast<BarItemLink>().Where(l => l.Visible).Select(l => l.Item);
    }

    public class BarItems : CollectionBase
    {
        public BarItem this[int index] => (BarItem)List[index];
        public int Add(BarItem item) => List.Add(item);
        public void AddRange(BarItem[] items) { foreach (var i in items) List.Add(i); }
    }

    /// <summary>
    /// These options are stored but not applied by this stub; in DevExpress, UseWholeRow stretches
    /// a bar across its whole dock row.
    /// </summary>
    public class BarOptions { public bool AllowQuickCustomization { get; set; } public bool DrawDragBorder { get; set; } public bool UseWholeRow { get; set; } }

    /// <summary>A tool bar or status bar; shown as a ToolStrip in the dock control of its side.</summary>
    public class Bar
    {
        public string BarName { get; set; }
        public string Text { get; set; }
        /// <summary>
        /// DockCol and DockRow are not read by this stub, so bars stack in the order of Bars,
        /// unlike DevExpress, which places them by row and column.
        /// </summary>
        public int DockCol { get; set; }
        public int DockRow { get; set; }
        public BarDockStyle DockStyle { get; set; }
        public BarCanDockStyle CanDockStyle { get; set; }
        public LinksInfo LinksPersistInfo { get; } = new LinksInfo();
        public BarOptions OptionsBar { get; } = new BarOptions();
    }
    public class Bars : CollectionBase
    {
        public void AddRange(Bar[] bars) { foreach (var b in bars) List.Add(b); }
    }

    public class BarDockControl : Control
    {
        public BarManager Manager { get; set; }
    }
    public class BarDockControls : CollectionBase
    {
        public int Add(BarDockControl c) => List.Add(c);
    }

    /// <summary>Owns the items and bars of a form; on EndInit places each bar in the dock control of its side.</summary>
    public class BarManager : Component, ISupportInitialize
    {
        public BarManager() { }
        public BarManager(IContainer container) { container?.Add(this); }
        public Control Form { get; set; }
        public Bars Bars { get; } = new Bars();
        public BarDockControls DockControls { get; } = new BarDockControls();
        public BarItems Items { get; } = new BarItems();
        public ImageCollection LargeImages { get; set; }
        public int MaxItemId { get; set; }
        public Bar StatusBar { get; set; }
        public void BeginInit() { }
        public void EndInit()
        {
            foreach (Bar bar in Bars)
            {
                // Left and Right docking fall back to the top in this stub, while DevExpress docks
                // such bars on the left or right edge of the form.
                var dock = bar.DockStyle == BarDockStyle.Bottom ? DockStyle.Bottom : DockStyle.Top;
                var host = DockControls.Cast<BarDockControl>().FirstOrDefault(d => d.Dock == dock);
                var strip = bar == StatusBar ? new StatusStrip { Dock = DockStyle.Fill } : new ToolStrip { Dock = DockStyle.Fill, GripStyle = ToolStripGripStyle.Hidden };
                foreach (LinkPersistInfo l in bar.LinksPersistInfo) if (l.Item != null) strip.Items.Add(l.Item.Show(null, false));
                if (host != null) { host.Controls.Add(strip); host.Height = Math.Max(host.Height, strip.PreferredSize.Height); }
                else Form?.Controls.Add(strip);
            }
        }
    }

    /// <summary>A context menu of item links.</summary>
    public class PopupMenu : Component, ISupportInitialize
    {
        readonly ContextMenuStrip menu = new ContextMenuStrip();
        public PopupMenu() { }
        public PopupMenu(IContainer container) { container?.Add(this); }
        public string Name { get; set; }
        public RibbonControl Ribbon { get; set; }
        public BarItemLinkCollection ItemLinks { get; } = new BarItemLinkCollection();
        public void ShowPopup(Point screenPoint)
        {
            foreach (ToolStripItem t in menu.Items.Cast<ToolStripItem>().ToList()) t.Dispose();
            foreach (var i in ItemLinks.Items) menu.Items.Add(i.Show(null, false));
            menu.Show(screenPoint);
        }
        public void BeginInit() { }
        public void EndInit() { }
    }
}

namespace DevExpress.XtraBars.Ribbon
{
    /// <summary>
    /// Only Large is tested by this stub; DevExpress also defines SmallWithText and
    /// SmallWithoutText, which together with Large make up All.
    /// </summary>
    [Flags] public enum RibbonItemStyles { Default = 0, Large = 1, All = 7 }

    public class RibbonPageGroup : Component
    {
        internal RibbonPage Page;
        string text = "";
        bool visible = true;
        public RibbonPageGroup() { ItemLinks.Changed += () => Page?.Ribbon?.Build(); }
        public string Name { get; set; }
        public string Text { get => text; set { text = value; Page?.Ribbon?.Build(); } }
        public bool Visible { get => visible; set { visible = value; Page?.Ribbon?.Build(); } }
        public BarItemLinkCollection ItemLinks { get; } = new BarItemLinkCollection();
    }
    public class RibbonPageGroupCollection : CollectionBase
    {
        readonly RibbonPage page;
        internal RibbonPageGroupCollection(RibbonPage p) { page = p; }
        public RibbonPageGroup this[int index] => (RibbonPageGroup)List[index];
        public int Add(RibbonPageGroup g) => List.Add(g);
        public void AddRange(RibbonPageGroup[] groups) { foreach (var g in groups) List.Add(g); }
        protected override void OnInsertComplete(int index, object value) { ((RibbonPageGroup)value).Page = page; page.Ribbon?.Build(); }
        protected override void OnRemoveComplete(int index, object value) => page.Ribbon?.Build();
    }

    public class RibbonPage : Component
    {
        internal RibbonControl Ribbon;
        string text = "";
        public RibbonPage() { Groups = new RibbonPageGroupCollection(this); }
        public string Name { get; set; }
        public string Text { get => text; set { text = value; Ribbon?.Build(); } }
        public RibbonPageGroupCollection Groups { get; }
    }
    public class RibbonPageCollection : CollectionBase
    {
        readonly RibbonControl ribbon;
        internal RibbonPageCollection(RibbonControl r) { ribbon = r; }
        public RibbonPage this[int index] => (RibbonPage)List[index];
        public int Add(RibbonPage p) => List.Add(p);
        public void AddRange(RibbonPage[] pages) { foreach (var p in pages) List.Add(p); }
        protected override void OnInsertComplete(int index, object value) { ((RibbonPage)value).Ribbon = ribbon; ribbon.Build(); }
        protected override void OnRemoveComplete(int index, object value) => ribbon.Build();
    }

    public class RibbonQuickAccessToolbar { public bool ShowCustomizeItem { get; set; } = true; }
    public class RibbonBarManager : BarManager { }
    /// <summary>
    /// With no override of Make, this item shows as a plain button bearing its caption, unlike
    /// DevExpress, which shows a search editor; EditWidth is never used here.
    /// </summary>
    public class BarSearchEditItem : BarItem { public int EditWidth { get; set; } }

    /// <summary>The ribbon: a tab per page, a captioned tool strip per group, large buttons for the item links;
    /// the application button opens ApplicationButtonDropDownControl when that is a PopupMenu.</summary>
    public class RibbonControl : UserControl, ISupportInitialize
    {
        readonly TabControl tabs = new TabControl { Dock = DockStyle.Fill };
        readonly Button appButton = new Button { Dock = DockStyle.Left, Width = 40, Text = "≡", Visible = false };
        int init;
        public RibbonControl()
        {
            Pages = new RibbonPageCollection(this);
            Manager = new RibbonBarManager();
            Dock = DockStyle.Top; Height = 130;
            Controls.Add(tabs); Controls.Add(appButton);
            appButton.Click += (s, e) => (ApplicationButtonDropDownControl as PopupMenu)?.ShowPopup(appButton.PointToScreen(new Point(0, appButton.Height)));
        }
        public RibbonPageCollection Pages { get; }
        public BarItems Items => Manager.Items;
        public RibbonBarManager Manager { get; }
        public ImageCollection LargeImages { get; set; }
        public int MaxItemId { get; set; }
        /// <summary>
        /// ExpandCollapseItem, SearchEditItem and Toolbar are never put on screen in this stub, so
        /// the ribbon has no quick access toolbar or collapse button, unlike DevExpress.
        /// </summary>
        public BarButtonItem ExpandCollapseItem { get; } = new BarButtonItem();
        public BarSearchEditItem SearchEditItem { get; } = new BarSearchEditItem();
        public RibbonQuickAccessToolbar Toolbar { get; } = new RibbonQuickAccessToolbar();
        public RepositoryItemCollection RepositoryItems { get; } = new RepositoryItemCollection();
        public object ApplicationButtonDropDownControl { get; set; }
        public ImageOptions ApplicationButtonImageOptions { get; } = new ImageOptions();
        public string ApplicationCaption { get; set; }
        public DefaultBoolean ShowApplicationButton { get; set; }

        internal void Build()
        {
            if (init > 0) return;
            var selected = tabs.SelectedIndex;
            foreach (TabPage old in tabs.TabPages.Cast<TabPage>().ToList()) old.Dispose();
            foreach (RibbonPage p in Pages)
            {
                var tab = new TabPage(p.Text);
                var flow = new FlowLayoutPanel { Dock = DockStyle.Fill, WrapContents = false, AutoScroll = true, Padding = Padding.Empty };
                foreach (RibbonPageGroup g in p.Groups)
                {
                    if (!g.Visible) continue;
                    var box = new GroupBox { Text = g.Text, Height = 92, Padding = new Padding(2) };
                    var strip = new ToolStrip { Dock = DockStyle.Fill, GripStyle = ToolStripGripStyle.Hidden, ImageScalingSize = new Size(32, 32), BackColor = Color.Transparent, CanOverflow = false };
                    foreach (var i in g.ItemLinks.Items) if (i != null) strip.Items.Add(i.Show(LargeImages, (i.RibbonStyle & RibbonItemStyles.Large) != 0 || i.RibbonStyle == RibbonItemStyles.Default));
                    box.Controls.Add(strip);
                    box.Width = Math.Max(TextRenderer.MeasureText(g.Text ?? "", box.Font).Width + 16, strip.PreferredSize.Width + 8);
                    flow.Controls.Add(box);
                }
                tab.Controls.Add(flow);
                tabs.TabPages.Add(tab);
            }
            if (selected >= 0 && selected < tabs.TabCount) tabs.SelectedIndex = selected;
            appButton.Visible = ApplicationButtonDropDownControl is PopupMenu && ShowApplicationButton != DefaultBoolean.False;
            if (ApplicationButtonImageOptions.Image != null) appButton.Image = ApplicationButtonImageOptions.Image;
        }
        public void BeginInit() => init++;
        public void EndInit() { if (--init == 0) Build(); }
    }
}

namespace DevExpress.XtraBars.Alerter
{
    public class AlertInfo
    {
        public AlertInfo(string caption, string text) { Caption = caption; Text = text; }
        public string Caption { get; set; }
        public string Text { get; set; }
        public object Tag { get; set; }
    }

    /// <summary>Shows an alert as a small window at the bottom right of the screen, closed after AutoFormDelay ms.</summary>
    public class AlertControl : Component
    {
        public AlertControl() { }
        public AlertControl(IContainer container) { container?.Add(this); }
        public int AutoFormDelay { get; set; } = 7000;
        public bool ShowPinButton { get; set; } = true;
        public void Show(Form owner, AlertInfo info)
        {
            var f = new Form { Text = info.Caption, FormBorderStyle = FormBorderStyle.FixedToolWindow, Size = new Size(320, 120), StartPosition = FormStartPosition.Manual, ShowInTaskbar = false, TopMost = true };
            f.Controls.Add(new Label { Text = info.Text, Dock = DockStyle.Fill, Padding = new Padding(8) });
            var wa = Screen.PrimaryScreen.WorkingArea;
            f.Location = new Point(wa.Right - f.Width - 8, wa.Bottom - f.Height - 8);
            var pin = new CheckBox { Text = "📌", Dock = DockStyle.Bottom, Visible = ShowPinButton };
            f.Controls.Add(pin);
            var timer = new Timer { Interval = Math.Max(1, AutoFormDelay) };
            timer.Tick += (s, e) => { timer.Dispose(); if (!pin.Checked) f.Close(); };
            f.FormClosed += (s, e) => timer.Dispose();
            f.Show(owner);
            timer.Start();
        }
    }
}

