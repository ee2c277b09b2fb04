// Stand-in for Infragistics.Win (Infragistics Windows Forms): Appearance, FontData and the enums the designers set.
using System;
using System.Drawing;
using System.Windows.Forms;

namespace Infragistics.Win
{
    public enum UIElementButtonStyle { Default, ButtonSoftFlat, VisualStudio2005Button, WindowsVistaButton }

    public enum DefaultableBoolean { Default, True, False }

    public enum EditCheckStyle { Default, Button }

    public class FontData
    {
        public string Name { get; set; }
        public float SizeInPoints { get; set; }
    }

    /// <summary>
    /// Only the font name and size, image and text alignment are kept here; the library's
    /// Appearance also has colours, borders and many other settings.
    /// </summary>
    public class Appearance
    {
        public FontData FontData { get; } = new FontData();
        public object Image { get; set; }
        public string TextHAlignAsString { get; set; }
        public string TextVAlignAsString { get; set; }

        // Gives a button its font, image (a key into its ImageList) and text alignment.
        internal void ApplyTo(ButtonBase button)
        {
            if (FontData.Name != null)
                button.Font = new Font(FontData.Name, FontData.SizeInPoints > 0 ? FontData.SizeInPoints : button.Font.SizeInPoints);
            if (Image is string key)
            {
                button.ImageKey = key;
                button.ImageAlign = ContentAlignment.MiddleLeft;
            }
            int h = Array.IndexOf(new[] { "Left", "Center", "Right" }, TextHAlignAsString);
            int v = Array.IndexOf(new[] { "Top", "Middle", "Bottom" }, TextVAlignAsString);
            button.TextAlign = (ContentAlignment)(1 << ((h < 0 ? 1 : h) + 4 * (v < 0 ? 1 : v)));
        }
    }
}
