// Stand-in for ComponentOne's C1ThemeController (C1.Win.C1Themes): themes are looks only, so SetTheme leaves
// the control's own WinForms look as it is.
using System.ComponentModel;
using System.Windows.Forms;

namespace C1.Win.C1Themes
{
    public class C1ThemeController : Component, ISupportInitialize
    {
        public void SetTheme(Control control, string themeName) { }
        public void BeginInit() { }
        public void EndInit() { }
    }
}
