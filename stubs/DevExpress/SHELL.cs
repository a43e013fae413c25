// Stand-in for the DevExpress WinForms controls (third-party): the image of an appearance, which a main window
// shows as its background.
using System.Drawing;

namespace DevExpress.Utils
{
    public partial class AppearanceObject { public Image Image { get; set; } }
    public partial class AppearanceOptions { public bool UseImage { get; set; } }
}
