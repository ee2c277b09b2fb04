// Stand-in for Infragistics.Win.UltraWinEditors.UltraCheckEditor (Infragistics Windows Forms): a CheckBox,
// drawn as a toggle button when its Style is Button; Checked and CheckedChanged come from CheckBox.
using System.ComponentModel;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinEditors
{
    public class UltraCheckEditor : CheckBox, ISupportInitialize
    {
        private Appearance appearance;
        private EditCheckStyle style;

        public new Appearance Appearance
        {
            get { return appearance; }
            set { appearance = value; value.ApplyTo(this); }
        }

        public EditCheckStyle Style
        {
            get { return style; }
            set
            {
                style = value;
                base.Appearance = value == EditCheckStyle.Button ? System.Windows.Forms.Appearance.Button : System.Windows.Forms.Appearance.Normal;
            }
        }

        public UIElementButtonStyle ButtonStyle { get; set; }
        public DefaultableBoolean UseOsThemes { get; set; }

        public void BeginInit() { }
        public void EndInit() { }
    }
}
