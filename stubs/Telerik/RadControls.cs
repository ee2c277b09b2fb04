// Stand-in for Telerik.WinControls.UI (Telerik UI for WinForms): RadButton and RadProgressBar.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Telerik.WinControls.UI
{
    public class RadButton : Button, ISupportInitialize
    {
        public bool TextWrap { get; set; }

        public void BeginInit() { }
        public void EndInit() { }
    }

    // A bar filled to Value1 percent, with its Text drawn on it.
    public class RadProgressBar : Control, ISupportInitialize
    {
        private int value1;

        public RadProgressBar()
        {
            SetStyle(ControlStyles.ResizeRedraw | ControlStyles.OptimizedDoubleBuffer, true);
        }

        /// <summary>
        /// Always drawn as a percent, clamped to 0–100; Telerik measures Value1 between the bar's
        /// Minimum and Maximum.
        /// </summary>
        public int Value1
        {
            get { return value1; }
            set { value1 = value; Invalidate(); }
        }

        protected override void OnTextChanged(EventArgs e)
        {
            Invalidate();
            base.OnTextChanged(e);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            e.Graphics.FillRectangle(SystemBrushes.Highlight, 0, 0, Width * Math.Max(0, Math.Min(100, value1)) / 100, Height);
            e.Graphics.DrawRectangle(SystemPens.ControlDark, 0, 0, Width - 1, Height - 1);
            TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, ForeColor);
            base.OnPaint(e);
        }

        public void BeginInit() { }
        public void EndInit() { }
    }
}
