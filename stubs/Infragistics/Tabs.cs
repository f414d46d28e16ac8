// Stand-in for Infragistics.Win.UltraWinTabControl (and the orientation enums of UltraWinTabs): a
// panel with a strip of tab buttons that shows the selected tab's page, moves the shared controls
// onto it and raises SelectedTabChanging / SelectedTabChanged. The wizard style shows no strip.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Infragistics.Shared;

namespace Infragistics.Win.UltraWinTabs
{
    public enum TabOrientation { Default = 0, TopLeft = 1, LeftTop = 2 }
    public enum TextOrientation { Default = 0, Horizontal = 1 }
}

namespace Infragistics.Win.UltraWinTabControl
{
    using Infragistics.Win.UltraWinTabs;

    public enum UltraTabControlStyle { Default = 0, Wizard = 1 }
    public enum ViewStyle { Default = 0, Office2007 = 1 }

    public class SelectedTabChangedEventArgs : EventArgs { }

    public class SelectedTabChangingEventArgs : CancelEventArgs
    {
        public SelectedTabChangingEventArgs(UltraTab tab) { Tab = tab; }
        public UltraTab Tab { get; }
    }

    public class UltraTab : KeyedSubObjectBase
    {
        internal UltraTabControl Control;
        public UltraTab() { }
        public UltraTab(bool allowTabClosing) { }
        public AppearanceBase Appearance { get; set; }
        public int Index => Control?.Tabs.IndexOf(this) ?? -1;
        public UltraTabPageControl TabPage { get; set; }
        public string Text { get; set; }
    }

    public class UltraTabsCollection : IEnumerable
    {
        readonly UltraTabControl owner;
        readonly List<UltraTab> tabs = new List<UltraTab>();
        internal UltraTabsCollection(UltraTabControl owner) { this.owner = owner; }

        public int Count => tabs.Count;
        public UltraTab this[int index] => tabs[index];
        public UltraTab this[string key] => tabs.FirstOrDefault(t => t.Key == key) ?? throw new KeyNotFoundException("Key not found: " + key);
        internal int IndexOf(UltraTab tab) => tabs.IndexOf(tab);

        public void AddRange(UltraTab[] range)
        {
            foreach (var t in range) { t.Control = owner; tabs.Add(t); }
            owner.Changed();
        }

        public IEnumerator GetEnumerator() => tabs.GetEnumerator();
    }

    public class UltraTabPageControl : Panel { }

    /// <summary>Holds the controls shown on every tab.</summary>
    public class UltraTabSharedControlsPage : Panel { }

    public class UltraTabControl : Panel, ISupportInitialize
    {
        readonly ToolStrip strip = new ToolStrip { Dock = DockStyle.None, GripStyle = ToolStripGripStyle.Hidden, AutoSize = false };
        UltraTabSharedControlsPage sharedPage;
        List<Control> shared;
        UltraTab selected;
        UltraTabControlStyle style;
        TabOrientation orientation;
        bool initializing;

        public UltraTabControl()
        {
            Tabs = new UltraTabsCollection(this);
            Controls.Add(strip);
        }

        public AppearanceBase Appearance { get; set; }
        public Size ImageSize { get => strip.ImageScalingSize; set => strip.ImageScalingSize = value; }
        public int MinTabWidth { get; set; }
        public Size TabSize { get; set; }
        public TextOrientation TextOrientation { get; set; }
        /// <summary>
        /// Stored only: the strip keeps the plain ToolStrip look whatever view style is set, unlike
        /// the real control, which draws its tabs in the chosen style.
        /// </summary>
        public ViewStyle ViewStyle { get; set; }
        public UltraTabsCollection Tabs { get; }
        public UltraTabControlStyle Style { get => style; set { style = value; Changed(); } }
        public TabOrientation TabOrientation { get => orientation; set { orientation = value; Changed(); } }

        public UltraTabSharedControlsPage SharedControlsPage
        {
            get => sharedPage;
            set { sharedPage = value; if (value != null && value.Parent != this) Controls.Add(value); }
        }

        public ControlCollection SharedControls
        {
            get
            {
                if (sharedPage == null)
                    SharedControlsPage = Controls.OfType<UltraTabSharedControlsPage>().FirstOrDefault() ?? new UltraTabSharedControlsPage();
                return sharedPage.Controls;
            }
        }

        public UltraTab SelectedTab
        {
            get => selected;
            set
            {
                if (value == selected) return;
                var e = new SelectedTabChangingEventArgs(value);
                if (!initializing) SelectedTabChanging?.Invoke(this, e);
                if (e.Cancel) return;
                selected = value;
                ShowSelected();
                if (!initializing) SelectedTabChanged?.Invoke(this, new SelectedTabChangedEventArgs());
            }
        }

        public event EventHandler<SelectedTabChangedEventArgs> SelectedTabChanged;
        public event EventHandler<SelectedTabChangingEventArgs> SelectedTabChanging;

        public void BeginInit() => initializing = true;
        public void EndInit() { initializing = false; Changed(); }

        /// <summary>Rebuilds the tab buttons and shows the selected (or first) tab.</summary>
        internal void Changed()
        {
            if (initializing) return;
            strip.Items.Clear();
            // Only LeftTop puts the strip on the left and every other orientation lays it along
            // the top, whereas the real control puts the tabs on the edge the orientation names.
            strip.LayoutStyle = orientation == TabOrientation.LeftTop ? ToolStripLayoutStyle.VerticalStackWithOverflow : ToolStripLayoutStyle.HorizontalStackWithOverflow;
            foreach (UltraTab tab in Tabs)
            {
                var b = new ToolStripButton(tab.Text, tab.Appearance?.GetImage()) { Tag = tab, ImageAlign = ContentAlignment.MiddleLeft, TextAlign = ContentAlignment.MiddleLeft };
                if (MinTabWidth > 0 || TabSize.Height > 0) { b.AutoSize = false; b.Width = Math.Max(MinTabWidth, TabSize.Height); b.Height = strip.ImageScalingSize.Height + 8; }
                b.Click += (s, e) => SelectedTab = tab;
                strip.Items.Add(b);
            }
            strip.Visible = style != UltraTabControlStyle.Wizard;
            if (selected == null && Tabs.Count > 0) { initializing = true; SelectedTab = Tabs[0]; initializing = false; }
            else ShowSelected();
        }

        void ShowSelected()
        {
            if (sharedPage != null)
            {
                // The shared controls are captured once and then moved into the selected page, so
                // SharedControls lists none of them afterwards and a control added to it later
                // stays on the hidden shared page; the real control keeps its shared controls in
                // that page and shows them on every tab.
                shared = shared ?? sharedPage.Controls.Cast<Control>().ToList();
                sharedPage.Visible = false;
            }
            foreach (UltraTab tab in Tabs)
                if (tab.TabPage != null) tab.TabPage.Visible = tab == selected;
            foreach (ToolStripButton b in strip.Items) b.Checked = b.Tag == selected;
            var page = selected?.TabPage;
            if (page != null && shared != null)
                foreach (var c in shared) { page.Controls.Add(c); c.BringToFront(); }
            PerformLayout();
        }

        protected override void OnLayout(LayoutEventArgs e)
        {
            base.OnLayout(e);
            var r = ClientRectangle;
            if (strip.Visible)
            {
                if (orientation == TabOrientation.LeftTop)
                {
                    int w = Math.Max(TabSize.Height, strip.PreferredSize.Width);
                    strip.Bounds = new Rectangle(r.X, r.Y, w, r.Height);
                    r = new Rectangle(r.X + w, r.Y, r.Width - w, r.Height);
                }
                else
                {
                    int h = strip.PreferredSize.Height;
                    strip.Bounds = new Rectangle(r.X, r.Y, r.Width, h);
                    r = new Rectangle(r.X, r.Y + h, r.Width, r.Height - h);
                }
            }
            foreach (UltraTab tab in Tabs) tab.TabPage?.SetBounds(r.X, r.Y, r.Width, r.Height);
        }
    }
}
