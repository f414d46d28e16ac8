// Stand-in for Infragistics.Win.UltraWinDock: the dock manager keeps the tree of dock areas and
// panes that the form builds and lays the panes' controls out on the host with docked panels: each
// pinned pane sits in a DockableWindow (caption with a pin button) inside a WindowDockingArea on its
// side; unpinned panes become buttons in the UnpinnedTabArea of their side and fly out in the
// AutoHideControl. The layout is saved and loaded as a small XML file of its own.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using System.Xml.Linq;
using Infragistics.Shared;

namespace Infragistics.Win.UltraWinDock
{
    public enum ChildPaneStyle { Default = 0, HorizontalSplit = 1, VerticalSplit = 2 }
    public enum DockAreaLayoutStyle { Default = 0, SplitWithBorders = 1 }
    public enum DockedLocation { Floating = 0, DockedLeft = 1, DockedRight = 2, DockedTop = 3, DockedBottom = 4 }
    public enum DockedSide { Left = 0, Right = 1, Top = 2, Bottom = 3 }
    public enum WindowStyle { Default = 0, Office2003 = 1, VisualStudio2008 = 2 }

    public class PaneEventArgs : EventArgs
    {
        public PaneEventArgs(DockablePaneBase pane) { Pane = pane; }
        public DockablePaneBase Pane { get; }
    }

    public class CancelablePaneEventArgs : CancelEventArgs
    {
        public CancelablePaneEventArgs(DockablePaneBase pane) { Pane = pane; }
        public DockablePaneBase Pane { get; }
    }

    public class PaneSettings
    {
        /// <summary>
        /// Both settings are only stored. Nothing in this stub reads them, whereas Infragistics
        /// uses them to allow or forbid closing and floating a pane.
        /// </summary>
        public DefaultableBoolean AllowClose { get; set; }
        public DefaultableBoolean AllowFloating { get; set; }
    }

    public abstract class DockablePaneBase : KeyedSubObjectBase
    {
        internal DockablePaneBase Parent;
        internal UltraDockManager Manager;
        public string Text { get; set; }

        /// <summary>Moves the pane into a new dock area on that side of the host.</summary>
        public void Dock(DockedSide side)
        {
            var m = Manager ?? throw new InvalidOperationException("The pane is not in a dock manager.");
            (Parent as DockAreaPane)?.Panes.Remove(this);
            (Parent as DockableGroupPane)?.Panes.Remove(this);
            var area = new DockAreaPane((DockedLocation)((int)side + 1), Guid.NewGuid()) { Size = (this as DockableControlPane)?.Size ?? Size.Empty };
            area.Panes.AddRange(new[] { this });
            m.DockAreas.AddRange(new[] { area });
        }

        internal IEnumerable<DockableControlPane> ControlPanes() =>
            this is DockableControlPane c ? new[] { c } : ((this as DockAreaPane)?.Panes ?? (this as DockableGroupPane)?.Panes).Cast<DockablePaneBase>().SelectMany(p => p.ControlPanes());
    }

    public class DockablePanesCollection : IEnumerable
    {
        readonly DockablePaneBase owner;
        readonly List<DockablePaneBase> panes = new List<DockablePaneBase>();
        internal DockablePanesCollection(DockablePaneBase owner) { this.owner = owner; }

        public void AddRange(DockablePaneBase[] range)
        {
            foreach (var p in range) { p.Parent = owner; p.Manager = owner.Manager; panes.Add(p); }
            owner.Manager?.Arrange();
        }

        internal void Remove(DockablePaneBase pane) => panes.Remove(pane);
        public IEnumerator GetEnumerator() => panes.ToArray().GetEnumerator();
    }

    public class DockAreaPane : DockablePaneBase
    {
        internal readonly DockedLocation Location;
        internal WindowDockingArea Area;

        public DockAreaPane(DockedLocation location, Guid id)
        {
            Location = location;
            Key = id.ToString();
            Panes = new DockablePanesCollection(this);
        }

        public ChildPaneStyle ChildPaneStyle { get; set; }
        public Guid DockedBefore { get; set; }
        public Point FloatingLocation { get; set; }
        public DockablePanesCollection Panes { get; }
        public Size Size { get; set; }
    }

    public class DockableGroupPane : DockablePaneBase
    {
        public DockableGroupPane() { Panes = new DockablePanesCollection(this); }
        public DockablePanesCollection Panes { get; }
    }

    public class DockableControlPane : DockablePaneBase
    {
        internal DockableWindow Window;
        public DockableControlPane(Guid id, Guid floatingParentId, int floatingIndex, Guid dockedParentId, int dockedIndex) { Key = id.ToString(); }

        public Control Control { get; set; }
        public DockAreaPane DockAreaPane { get { var p = Parent; while (p != null && !(p is DockAreaPane)) p = p.Parent; return (DockAreaPane)p; } }
        public Size FlyoutSize { get; set; }
        public Rectangle OriginalControlBounds { get; set; }
        public bool Pinned { get; set; } = true;
        public Size Size { get; set; }
    }

    public class DockAreasCollection : IEnumerable
    {
        readonly UltraDockManager manager;
        internal readonly List<DockAreaPane> Areas = new List<DockAreaPane>();
        internal DockAreasCollection(UltraDockManager manager) { this.manager = manager; }

        public void AddRange(DockAreaPane[] range)
        {
            foreach (var a in range)
            {
                a.Manager = manager;
                foreach (var p in a.ControlPanes()) p.Manager = manager;
                Areas.Add(a);
            }
            manager.Arrange();
        }

        public IEnumerator GetEnumerator() => Areas.ToArray().GetEnumerator();
    }

    /// <summary>Holds one pane's control under a caption that shows the pane's text and a pin button.</summary>
    public class DockableWindow : Panel
    {
        const int CaptionHeight = 20;
        UltraDockManager owner;
        public DockableWindow() { DoubleBuffered = true; }
        public UltraDockManager Owner { get => owner; set { owner = value; value?.Windows.Add(this); } }
        DockableControlPane Pane => owner?.Panes().FirstOrDefault(p => p.Window == this || (p.Control != null && p.Control.Parent == this));
        Rectangle PinBox => new Rectangle(Width - CaptionHeight, 0, CaptionHeight, CaptionHeight);

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var pane = Pane;
            if (pane == null) return;
            e.Graphics.FillRectangle(SystemBrushes.ActiveCaption, 0, 0, Width, CaptionHeight);
            TextRenderer.DrawText(e.Graphics, pane.Text, Font, new Rectangle(4, 0, Width - CaptionHeight - 4, CaptionHeight), SystemColors.ActiveCaptionText, TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis);
            if (owner.ShowPinButton)
                TextRenderer.DrawText(e.Graphics, pane.Pinned ? "\u25BC" : "\u25B6", Font, PinBox, SystemColors.ActiveCaptionText, TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter);
        }

        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            var pane = Pane;
            if (pane != null && owner.ShowPinButton && PinBox.Contains(e.Location)) owner.TogglePinned(pane);
        }
    }

    /// <summary>The panel of one docked area on an edge of the host.</summary>
    public class WindowDockingArea : Panel
    {
        UltraDockManager owner;
        public UltraDockManager Owner { get => owner; set { owner = value; value?.DockingAreas.Add(this); } }
    }

    /// <summary>One button for each unpinned pane of its side; a click flies the pane out.</summary>
    public class UnpinnedTabArea : FlowLayoutPanel
    {
        UltraDockManager owner;
        public UnpinnedTabArea() { WrapContents = false; }
        public UltraDockManager Owner { get => owner; set { owner = value; value?.TabAreas.Add(this); } }
    }

    /// <summary>Where an unpinned pane is shown when its button is clicked.</summary>
    public class AutoHideControl : Panel
    {
        UltraDockManager owner;
        public UltraDockManager Owner { get => owner; set { owner = value; if (value != null) value.AutoHide = this; } }
    }

    public class UltraDockManager : Component, ISupportInitialize
    {
        internal readonly List<DockableWindow> Windows = new List<DockableWindow>();
        internal readonly List<WindowDockingArea> DockingAreas = new List<WindowDockingArea>();
        internal readonly List<UnpinnedTabArea> TabAreas = new List<UnpinnedTabArea>();
        internal AutoHideControl AutoHide;
        bool initializing;
        DockableControlPane flyout;

        public UltraDockManager() { DockAreas = new DockAreasCollection(this); }
        public UltraDockManager(IContainer container) : this() { container?.Add(this); }

        public PaneSettings DefaultPaneSettings { get; } = new PaneSettings();
        public DockAreasCollection DockAreas { get; }
        public Control HostControl { get; set; }
        /// <summary>
        /// LayoutStyle, SplitterBarAppearance and WindowStyle are only stored. This stub draws the
        /// same plain captions and splits for any value, unlike Infragistics, where these settings
        /// change the look.
        /// </summary>
        public DockAreaLayoutStyle LayoutStyle { get; set; }
        /// <summary>
        /// Nothing reads this setting, so captions never get a close button, whereas Infragistics
        /// shows one while it is true.
        /// </summary>
        public bool ShowCloseButton { get; set; } = true;
        public bool ShowPinButton { get; set; } = true;
        public AppearanceBase SplitterBarAppearance { get; set; }
        public WindowStyle WindowStyle { get; set; }

        public event EventHandler<PaneEventArgs> AfterToggleDockState;
        // Panes are not dragged in this stand-in, so no dock change starts; the form's handler stays wired.
#pragma warning disable CS0067
        public event EventHandler<CancelablePaneEventArgs> BeforeDockChangeStart;
#pragma warning restore CS0067
        public event EventHandler<CancelablePaneEventArgs> BeforeToggleDockState;

        public void BeginInit() => initializing = true;
        public void EndInit() { initializing = false; Arrange(); }

        internal IEnumerable<DockableControlPane> Panes() => DockAreas.Areas.SelectMany(a => a.ControlPanes());

        /// <summary>Docks the controls in one new area on that side and returns it.</summary>
        public DockAreaPane DockControls(Control[] controls, DockedLocation location, ChildPaneStyle style)
        {
            var area = new DockAreaPane(location, Guid.NewGuid()) { ChildPaneStyle = style };
            area.Panes.AddRange(controls.Select(c => (DockablePaneBase)new DockableControlPane(Guid.NewGuid(), Guid.Empty, -1, Guid.Empty, -1) { Control = c, Text = c.Name, Size = c.Size }).ToArray());
            DockAreas.AddRange(new[] { area });
            return area;
        }

        internal void TogglePinned(DockableControlPane pane)
        {
            var e = new CancelablePaneEventArgs(pane);
            BeforeToggleDockState?.Invoke(this, e);
            if (e.Cancel) return;
            pane.Pinned = !pane.Pinned;
            Arrange();
            AfterToggleDockState?.Invoke(this, new PaneEventArgs(pane));
        }

        public void SaveAsXML(string fileName) =>
            new XElement("DockLayout", DockAreas.Areas.Select(a => new XElement("Area",
                new XAttribute("Location", a.Location), new XAttribute("Style", a.ChildPaneStyle),
                new XAttribute("Width", a.Size.Width), new XAttribute("Height", a.Size.Height),
                a.ControlPanes().Where(p => p.Control != null).Select(p => new XElement("Pane",
                    new XAttribute("Control", p.Control.Name), new XAttribute("Text", p.Text ?? ""), new XAttribute("Pinned", p.Pinned),
                    new XAttribute("Width", p.FlyoutSize.Width), new XAttribute("Height", p.FlyoutSize.Height))))))
            .Save(fileName);

        public void LoadFromXML(string fileName) => Load(XElement.Load(fileName));
        public void LoadFromXML(Stream stream) => Load(XElement.Load(stream));
        /// <summary>
        /// This stub parses the stream as XML. Infragistics' LoadFromBinary instead reads the
        /// binary layout written by SaveAsBinary.
        /// </summary>
        public void LoadFromBinary(Stream stream) => Load(XElement.Load(stream));

        /// <summary>Rebuilds the areas from a saved layout; panes are matched by their control's name.</summary>
        void Load(XElement layout)
        {
            var known = Panes().Where(p => p.Control != null).GroupBy(p => p.Control.Name).ToDictionary(g => g.Key, g => g.First());
            var areas = new List<DockAreaPane>();
            foreach (var x in layout.Elements("Area"))
            {
                var area = new DockAreaPane((DockedLocation)Enum.Parse(typeof(DockedLocation), (string)x.Attribute("Location")), Guid.NewGuid())
                {
                    ChildPaneStyle = (ChildPaneStyle)Enum.Parse(typeof(ChildPaneStyle), (string)x.Attribute("Style")),
                    Size = new Size((int)x.Attribute("Width"), (int)x.Attribute("Height")),
                };
                var panes = new List<DockablePaneBase>();
                foreach (var px in x.Elements("Pane"))
                {
                    string name = (string)px.Attribute("Control");
                    var control = known.TryGetValue(name, out var old) ? old.Control : HostControl?.Controls.Find(name, true).FirstOrDefault();
                    if (control == null) continue;
                    var pane = old ?? new DockableControlPane(Guid.NewGuid(), Guid.Empty, -1, Guid.Empty, -1) { Control = control };
                    pane.Text = (string)px.Attribute("Text");
                    pane.Pinned = (bool)px.Attribute("Pinned");
                    pane.FlyoutSize = new Size((int)px.Attribute("Width"), (int)px.Attribute("Height"));
                    panes.Add(pane);
                }
                area.Panes.AddRange(panes.ToArray());
                areas.Add(area);
            }
            DockAreas.Areas.Clear();
            DockAreas.AddRange(areas.ToArray());
        }

        static DockStyle DockOf(DockedLocation l) =>
            l == DockedLocation.DockedLeft ? DockStyle.Left : l == DockedLocation.DockedRight ? DockStyle.Right : l == DockedLocation.DockedTop ? DockStyle.Top : DockStyle.Bottom;

        /// <summary>Puts every pane's window where the tree says: in its side's area, or behind a tab.</summary>
        internal void Arrange()
        {
            var host = HostControl;
            if (initializing || host == null) return;
            host.SuspendLayout();
            var usedAreas = new HashSet<WindowDockingArea>();
            var usedWindows = new HashSet<DockableWindow>();
            // Floating areas are skipped here, so their panes get no window and are not shown.
            // Infragistics shows them in a floating window.
            foreach (var area in DockAreas.Areas.Where(a => a.Location != DockedLocation.Floating))
            {
                var panes = area.ControlPanes().Where(p => p.Control != null).ToList();
                foreach (var p in panes)
                {
                    p.Window = p.Control.Parent as DockableWindow ?? new DockableWindow { Owner = this };
                    if (p.Control.Parent != p.Window)
                    {
                        p.Window.Controls.Add(p.Control);
                        p.Control.SetBounds(0, 20, p.Window.Width, Math.Max(0, p.Window.Height - 20));
                        p.Control.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
                    }
                    usedWindows.Add(p.Window);
                }
                var pinned = panes.Where(p => p.Pinned).ToList();
                if (pinned.Count == 0) continue;
                var wda = area.Area ?? pinned.Select(p => p.Window.Parent as WindowDockingArea).FirstOrDefault(w => w != null && !usedAreas.Contains(w));
                if (wda == null)
                {
                    wda = new WindowDockingArea { Owner = this };
                    host.Controls.Add(wda);
                    wda.BringToFront();
                    foreach (Control c in host.Controls.Cast<Control>().Where(c => c.Dock == DockStyle.Fill).ToList()) c.BringToFront();
                }
                usedAreas.Add(wda);
                area.Area = wda;
                wda.Dock = DockOf(area.Location);
                bool vertical = wda.Dock == DockStyle.Left || wda.Dock == DockStyle.Right;
                if (vertical && area.Size.Width > 0) wda.Width = area.Size.Width;
                if (!vertical && area.Size.Height > 0) wda.Height = area.Size.Height;
                wda.Visible = true;
                // Several panes share the area: side by side for a horizontal split, else stacked.
                bool sideBySide = area.ChildPaneStyle == ChildPaneStyle.HorizontalSplit;
                for (int i = pinned.Count - 1; i >= 0; i--)
                {
                    var w = pinned[i].Window;
                    wda.Controls.Add(w);
                    w.Dock = i == pinned.Count - 1 ? DockStyle.Fill : sideBySide ? DockStyle.Left : DockStyle.Top;
                    if (sideBySide) w.Width = wda.Width / pinned.Count; else w.Height = wda.Height / pinned.Count;
                    w.Visible = true;
                    w.SendToBack();
                }
            }
            foreach (var w in DockingAreas.Where(a => !usedAreas.Contains(a))) w.Visible = false;
            foreach (var w in Windows.Where(w => !usedWindows.Contains(w))) w.Visible = false;
            LayoutTabs();
            host.ResumeLayout();
        }

        void LayoutTabs()
        {
            if (AutoHide == null)
            {
                AutoHide = new AutoHideControl();
                HostControl.Controls.Add(AutoHide);
            }
            AutoHide.Visible = false;
            flyout = null;
            foreach (var tabs in TabAreas)
            {
                foreach (var old in tabs.Controls.Cast<Control>().ToList()) old.Dispose();
                bool vertical = tabs.Dock == DockStyle.Left || tabs.Dock == DockStyle.Right;
                tabs.FlowDirection = vertical ? FlowDirection.TopDown : FlowDirection.LeftToRight;
                var unpinned = DockAreas.Areas.Where(a => a.Location != DockedLocation.Floating && DockOf(a.Location) == tabs.Dock)
                    .SelectMany(a => a.ControlPanes()).Where(p => !p.Pinned && p.Window != null).ToList();
                foreach (var p in unpinned)
                {
                    AutoHide.Controls.Add(p.Window);
                    p.Window.Dock = DockStyle.Fill;
                    p.Window.Visible = false;
                    var b = new Button { Text = p.Text, AutoSize = true, FlatStyle = FlatStyle.Flat, Margin = Padding.Empty };
                    b.Click += (s, e) => Flyout(p, tabs);
                    tabs.Controls.Add(b);
                }
                if (vertical) tabs.Width = unpinned.Count > 0 ? 100 : 0; else tabs.Height = unpinned.Count > 0 ? 24 : 0;
            }
        }

        /// <summary>Shows an unpinned pane beside its tab area; a second click hides it.</summary>
        void Flyout(DockableControlPane pane, UnpinnedTabArea tabs)
        {
            bool show = flyout != pane;
            foreach (Control c in AutoHide.Controls) c.Visible = c == pane.Window && show;
            flyout = show ? pane : null;
            AutoHide.Visible = show;
            if (!show) return;
            int w = pane.FlyoutSize.Width > 0 ? pane.FlyoutSize.Width : 200, h = pane.FlyoutSize.Height > 0 ? pane.FlyoutSize.Height : 150;
            AutoHide.Dock = DockStyle.None;
            AutoHide.Bounds = tabs.Dock == DockStyle.Bottom ? new Rectangle(tabs.Left, tabs.Top - h, tabs.Width, h)
                : tabs.Dock == DockStyle.Top ? new Rectangle(tabs.Left, tabs.Bottom, tabs.Width, h)
                : tabs.Dock == DockStyle.Left ? new Rectangle(tabs.Right, tabs.Top, w, tabs.Height)
                : new Rectangle(tabs.Left - w, tabs.Top, w, tabs.Height);
            AutoHide.BringToFront();
        }
    }
}
