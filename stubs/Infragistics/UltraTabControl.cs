// Stand-in for Infragistics.Win.UltraWinTabControl (Infragistics Windows Forms): UltraTabControl and UltraTabStripControl
// with their tabs, tab pages and shared controls page. A header strip shows the visible tabs' texts; clicking an enabled
// tab selects it, shows its page over the shared controls page and hides the other pages.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinTabControl
{
    /// <summary>
    /// This stub's arguments carry no data, while the library's SelectedTabChangedEventArgs gives
    /// the newly selected tab and the tab selected before it.
    /// </summary>
    public class SelectedTabChangedEventArgs : EventArgs { }

    public class UltraTab
    {
        private string text;
        private bool visible = true;
        private bool enabled = true;

        public UltraTab() { }
        public UltraTab(bool designMode) { }

        internal UltraTabControlBase Owner { get; set; }

        public string Key { get; set; }
        public object Tag { get; set; }
        public UltraTabPageControl TabPage { get; set; }

        public string Text
        {
            get { return text; }
            set { text = value; Owner?.Invalidate(); }
        }

        public bool Visible
        {
            get { return visible; }
            set { visible = value; Owner?.TabChanged(this); }
        }

        public bool Enabled
        {
            get { return enabled; }
            set { enabled = value; Owner?.TabChanged(this); }
        }

        public bool Selected
        {
            get { return Owner != null && Owner.SelectedTab == this; }
            set { if (value) Owner.SelectedTab = this; }
        }
    }

    // Tabs by index and by Key.
    public class UltraTabsCollection : KeyedCollection<string, UltraTab>
    {
        private readonly UltraTabControlBase owner;

        internal UltraTabsCollection(UltraTabControlBase owner) { this.owner = owner; }

        protected override string GetKeyForItem(UltraTab tab) { return tab.Key; }

        protected override void InsertItem(int index, UltraTab tab)
        {
            tab.Owner = owner;
            base.InsertItem(index, tab);
            owner.Invalidate();
        }

        public void AddRange(UltraTab[] tabs)
        {
            foreach (UltraTab tab in tabs) Add(tab);
        }
    }

    public class UltraTabPageControl : Panel { }

    public class UltraTabSharedControlsPage : Panel { }

    public abstract class UltraTabControlBase : Control, ISupportInitialize
    {
        private UltraTab selectedTab;

        protected UltraTabControlBase()
        {
            Tabs = new UltraTabsCollection(this);
            SetStyle(ControlStyles.ResizeRedraw | ControlStyles.OptimizedDoubleBuffer, true);
        }

        public UltraTabsCollection Tabs { get; }
        public UltraTabSharedControlsPage SharedControlsPage { get; set; }

        public event EventHandler<SelectedTabChangedEventArgs> SelectedTabChanged;

        public UltraTab SelectedTab
        {
            get { return selectedTab; }
            set
            {
                if (value == selectedTab) return;
                Select(value);
                SelectedTabChanged?.Invoke(this, new SelectedTabChangedEventArgs());
            }
        }

        private void Select(UltraTab tab)
        {
            selectedTab = tab;
            foreach (UltraTab t in Tabs)
                if (t.TabPage != null) t.TabPage.Visible = t == tab;
            tab?.TabPage?.BringToFront();
            Invalidate();
        }

        // A hidden selected tab gives the selection to the first visible, enabled tab.
        internal void TabChanged(UltraTab tab)
        {
            if (tab == selectedTab && !tab.Visible)
            {
                UltraTab first = null;
                foreach (UltraTab t in Tabs)
                    if (t.Visible && t.Enabled && first == null) first = t;
                SelectedTab = first;
            }
            Invalidate();
        }

        public void BeginInit() { }

        // As the library does, the first tab starts selected, without an event.
        public void EndInit()
        {
            if (selectedTab == null && Tabs.Count > 0) Select(Tabs[0]);
        }

        private int HeaderHeight => Font.Height + 10;

        // The visible tabs' headers side by side, narrowed together where they would not fit.
        private IEnumerable<KeyValuePair<UltraTab, Rectangle>> Headers()
        {
            var tabs = Tabs.Where(t => t.Visible).ToList();
            var widths = tabs.Select(t => TextRenderer.MeasureText(t.Text ?? "", Font).Width + 16).ToList();
            float scale = Math.Min(1f, (float)ClientSize.Width / Math.Max(1, widths.Sum()));
            int x = 0;
            for (int i = 0; i < tabs.Count; i++)
            {
                int width = (int)(widths[i] * scale);
                yield return new KeyValuePair<UltraTab, Rectangle>(tabs[i], new Rectangle(x, 0, width, HeaderHeight - 1));
                x += width;
            }
        }

        // The pages fill the area below the header strip.
        public override Rectangle DisplayRectangle
        {
            get { return new Rectangle(0, HeaderHeight, ClientSize.Width, Math.Max(0, ClientSize.Height - HeaderHeight)); }
        }

        protected override void OnControlAdded(ControlEventArgs e)
        {
            e.Control.Dock = DockStyle.Fill;
            base.OnControlAdded(e);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            foreach (var h in Headers())
            {
                e.Graphics.FillRectangle(h.Key == selectedTab ? SystemBrushes.Window : SystemBrushes.Control, h.Value);
                e.Graphics.DrawRectangle(SystemPens.ControlDark, h.Value);
                TextRenderer.DrawText(e.Graphics, h.Key.Text, Font, h.Value, h.Key.Enabled ? ForeColor : SystemColors.GrayText,
                    TextFormatFlags.SingleLine | TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis);
            }
            base.OnPaint(e);
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            foreach (var h in Headers())
                if (h.Value.Contains(e.Location) && h.Key.Enabled) SelectedTab = h.Key;
            base.OnMouseDown(e);
        }
    }

    public class UltraTabControl : UltraTabControlBase
    {
        /// <summary>
        /// Both settings are only stored here and change nothing that is drawn; in the library they
        /// style the tab header area and switch on flat drawing.
        /// </summary>
        public Appearance TabHeaderAreaAppearance { get; set; }
        public DefaultableBoolean UseFlatMode { get; set; }
    }

    public class UltraTabStripControl : UltraTabControlBase
    {
        /// <summary>
        /// This stub keeps a plain list that it never shows or parents, whereas the library's tab
        /// strip displays its shared controls under every tab.
        /// </summary>
        public List<Control> SharedControls { get; } = new List<Control>();
    }
}
