// Stand-in for the DevExpress WinForms controls (third-party): the tooltip text of a layout item, which the
// settings screens set in their designers.
namespace DevExpress.XtraLayout
{
    public partial class LayoutItemToolTipOptions { public string ToolTip { get; set; } }
}
