// Stand-in for the DevExpress WinForms controls (third-party, not available from any registry here).
// Shared pieces: DevExpress.Utils (appearance, formats, images, tool tips), DevExpress.LookAndFeel, DevExpress.Data.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace DevExpress.Utils
{
    public enum DefaultBoolean { True, False, Default }
    public enum FormatType { None, Numeric, DateTime, Custom }
    public enum HorzAlignment { Default, Near, Center, Far }
    public enum GroupElementLocation { Default, AfterText }

    /// <summary>How a value is shown: a .NET format string, given bare ("n2") or as a pattern ("{0:n2}").</summary>
    public class FormatInfo
    {
        public FormatType FormatType { get; set; }
        public string FormatString { get; set; } = "";
        /// <summary>
        /// FormatType is not consulted here, so a FormatString applies even when FormatType is
        /// None, whereas DevExpress uses the string only when FormatType is Numeric, DateTime or
        /// Custom.
        /// </summary>
        internal string Format(object value)
        {
            if (value == null || value is DBNull) return "";
            var f = FormatString ?? "";
            if (f.Length == 0) return Convert.ToString(value);
            if (f.Contains("{0")) return string.Format(f, value);
            return value is IFormattable fo ? fo.ToString(f, null) : value.ToString();
        }
    }

    public partial class AppearanceOptions
    {
        public bool UseFont { get; set; }
        public bool UseForeColor { get; set; }
        public bool UseBackColor { get; set; }
        public bool UseBorderColor { get; set; }
        public bool UseTextOptions { get; set; }
    }
    public class TextOptions { public HorzAlignment HAlignment { get; set; } }

    /// <summary>Colours and font of an element; the controls copy the values set onto their WinForms parts.</summary>
    public partial class AppearanceObject
    {
        public Font Font { get; set; }
        public Color ForeColor { get; set; }
        public Color BackColor { get; set; }
        public Color BackColor2 { get; set; }
        public Color BorderColor { get; set; }
        public AppearanceOptions Options { get; } = new AppearanceOptions();
        public TextOptions TextOptions { get; } = new TextOptions();
        /// <summary>
        /// The Use flags in Options are ignored, so any set value is applied whatever its flag
        /// says, and BackColor2, BorderColor and TextOptions are never applied; DevExpress applies
        /// a value only when its Use flag is on.
        /// </summary>
        internal void ApplyTo(DataGridViewCellStyle s)
        {
            if (Font != null) s.Font = Font;
            if (!ForeColor.IsEmpty) s.ForeColor = ForeColor;
            if (!BackColor.IsEmpty) s.BackColor = BackColor;
        }
        internal void ApplyTo(Control c)
        {
            if (Font != null) c.Font = Font;
            if (!ForeColor.IsEmpty) c.ForeColor = ForeColor;
            if (!BackColor.IsEmpty) c.BackColor = BackColor;
        }
    }

    /// <summary>The serialized image list of a form's resources; kept only as the collection's source.</summary>
    [Serializable]
    public class ImageCollectionStreamer { }

    /// <summary>Image list. A key set on an index past the end adds a blank placeholder, as the form images are not shipped.</summary>
    public class ImageCollection : Component, ISupportInitialize
    {
        readonly ImageList list = new ImageList { ImageSize = new Size(16, 16), ColorDepth = ColorDepth.Depth32Bit };
        public ImageCollection() { Images = new ImageCollectionImages(this); }
        public ImageCollection(IContainer container) : this() { container?.Add(this); }
        public Size ImageSize { get => list.ImageSize; set => list.ImageSize = value; }
        public ImageCollectionStreamer ImageStream { get; set; }
        public ImageCollectionImages Images { get; }
        internal ImageList List => list;
        /// <summary>
        /// resourceType is ignored and ImageStream is never read, so any image not passed in
        /// directly stays a blank placeholder in this stub, unlike DevExpress, which loads the
        /// images from the stream.
        /// </summary>
        public void InsertImage(Image image, string name, Type resourceType, int index)
        {
            while (list.Images.Count < index) list.Images.Add(Blank());
            if (index < list.Images.Count) list.Images[index] = image ?? Blank();
            else list.Images.Add(image ?? Blank());
            list.Images.SetKeyName(index, name);
        }
        internal Image Blank() => new Bitmap(list.ImageSize.Width, list.ImageSize.Height);
        internal Image Get(int index) => index >= 0 && index < list.Images.Count ? list.Images[index] : null;
        public void BeginInit() { }
        public void EndInit() { }
    }
    public class ImageCollectionImages
    {
        readonly ImageCollection owner;
        internal ImageCollectionImages(ImageCollection o) { owner = o; }
        public Image this[int index] => owner.Get(index);
        public void SetKeyName(int index, string name)
        {
            var l = owner.List.Images;
            while (l.Count <= index) l.Add(owner.Blank());
            l.SetKeyName(index, name);
        }
    }

    public class BaseToolTipItem { public string Text { get; set; } public int LeftIndent { get; set; } }
    public class ToolTipItem : BaseToolTipItem { }
    public class ToolTipTitleItem : BaseToolTipItem { }
    public class ToolTipSeparatorItem : BaseToolTipItem { }
    /// <summary>Rich tip of an item; shown as its plain text joined line by line.</summary>
    public class SuperToolTip
    {
        public List<BaseToolTipItem> Items { get; } = new List<BaseToolTipItem>();
        public override string ToString() => string.Join(Environment.NewLine, Items.ConvertAll(i => i.Text ?? ""));
    }

    public class ToolTipControlInfo
    {
        public ToolTipControlInfo(object obj, string text) { Object = obj; Text = text; }
        public object Object { get; }
        public string Text { get; }
    }
    public class ToolTipControllerGetActiveObjectInfoEventArgs : EventArgs
    {
        public ToolTipControllerGetActiveObjectInfoEventArgs(Point position) { ControlMousePosition = position; }
        public Point ControlMousePosition { get; }
        public ToolTipControlInfo Info { get; set; }
    }
    public delegate void ToolTipControllerGetActiveObjectInfoEventHandler(object sender, ToolTipControllerGetActiveObjectInfoEventArgs e);

    /// <summary>Asks its handler which object is under the pointer of a control that uses it and shows that object's tip.</summary>
    public class ToolTipController : Component
    {
        readonly ToolTip tip = new ToolTip();
        object current;
        public ToolTipController() { }
        public ToolTipController(IContainer container) : this() { container?.Add(this); }
        public event ToolTipControllerGetActiveObjectInfoEventHandler GetActiveObjectInfo;
        internal void Query(Control c, Point p)
        {
            var a = new ToolTipControllerGetActiveObjectInfoEventArgs(p);
            GetActiveObjectInfo?.Invoke(this, a);
            if (a.Info == null) { if (current != null) tip.Hide(c); current = null; return; }
            if (Equals(a.Info.Object, current)) return;
            current = a.Info.Object;
            tip.Show(a.Info.Text ?? "", c, p.X + 12, p.Y + 16, 5000);
        }
    }

    /// <summary>Mouse arguments whose Handled flag a handler may set to stop the control's own handling.</summary>
    public class DXMouseEventArgs : MouseEventArgs
    {
        public DXMouseEventArgs(MouseButtons b, int clicks, int x, int y, int delta) : base(b, clicks, x, y, delta) { }
        public bool Handled { get; set; }
        public static DXMouseEventArgs GetMouseArgs(MouseEventArgs e) =>
            e as DXMouseEventArgs ?? new DXMouseEventArgs(e.Button, e.Clicks, e.X, e.Y, e.Delta);
    }
}

namespace DevExpress.Utils.Menu { internal static class NamespaceAnchor { } }

namespace DevExpress.LookAndFeel
{
    public enum LookAndFeelStyle { Flat }
    public class UserLookAndFeel { public LookAndFeelStyle Style { get; set; } }
    public class DefaultLookAndFeel : Component { }
}

namespace DevExpress.Data
{
    public enum ColumnSortOrder { None, Ascending, Descending }
    public enum SummaryItemType { Sum, Count }
    public enum UnboundColumnType { Bound, Integer, Decimal, DateTime, String, Boolean, Object }
    public class SelectionChangedEventArgs : EventArgs
    {
        public SelectionChangedEventArgs(CollectionChangeAction action, int controllerRow) { Action = action; ControllerRow = controllerRow; }
        public CollectionChangeAction Action { get; }
        public int ControllerRow { get; }
    }
}
