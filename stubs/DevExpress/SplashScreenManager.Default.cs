// Stand-in for DevExpress.XtraSplashScreen.SplashScreenManager's static members (Default, CloseForm):
// the manager whose wait form was shown last.
namespace DevExpress.XtraSplashScreen
{
    public partial class SplashScreenManager
    {
        /// <summary>The manager that showed a wait form last; null before any.</summary>
        public static SplashScreenManager Default { get; private set; }

        partial void OnShown() => Default = this;

        /// <summary>Closes the wait form of Default.</summary>
        public static void CloseForm()
        {
            if (Default != null && Default.IsSplashFormVisible) Default.CloseWaitForm();
        }
    }
}
