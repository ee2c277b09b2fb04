// Stand-in for Infragistics.Win.Misc.UltraButton (Infragistics Windows Forms): a Button with the library's Appearance.
using System.Drawing;
using System.Windows.Forms;

namespace Infragistics.Win.Misc
{
    public class UltraButton : Button
    {
        private Appearance appearance;

        public Appearance Appearance
        {
            get { return appearance; }
            set { appearance = value; value.ApplyTo(this); }
        }

        public UIElementButtonStyle ButtonStyle { get; set; }
        public Size ImageSize { get; set; }
    }
}
