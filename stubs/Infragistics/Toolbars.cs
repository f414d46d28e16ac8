// Stand-in for Infragistics.Win.UltraWinToolbars: the toolbars manager keeps the tools, toolbars and
// option sets that the forms build, shows each toolbar as a ToolStrip (a MenuStrip for the main menu
// bar) in the form's top dock area, and raises ToolClick / ToolValueChanged with the tool's Key.
// A tool placed on a toolbar or menu is an instance: caption, image and state live on the root tool
// of the same key in the manager's Tools.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Infragistics.Shared;

namespace Infragistics.Win.UltraWinToolbars
{
    public enum DockedPosition { Left = 0, Right = 1, Top = 2, Bottom = 3 }
    public enum DropDownArrowStyle { Default = 0, None = 1, Standard = 2, Segmented = 3 }
    public enum GrabHandleStyle { Default = 0, None = 1, Hidden = 2, Always = 3 }
    public enum StateButtonMenuDisplayStyle { Default = 0, DisplayToolImage = 1 }
    // 4 and 5 are written as numbers by the designers: 4 for captioned buttons, 5 for an icon-only Help.
    public enum ToolDisplayStyle { Default = 0, TextOnlyInMenus = 1, TextOnlyAlways = 2, ImageOnlyOnToolbars = 3, ImageAndText = 4, ImageOnlyAlways = 5 }
    // 7 is written as a number by the designers of forms drawn in the Office 2007 colours.
    public enum ToolbarStyle { Default = 0, Office2003 = 3, IE70 = 5, WindowsVista = 6, Office2007 = 7, Office2010 = 8 }

    public class ToolEventArgs : EventArgs
    {
        public ToolEventArgs(ToolBase tool) { Tool = tool; }
        public ToolBase Tool { get; }
    }

    public class ToolClickEventArgs : ToolEventArgs
    {
        public ToolClickEventArgs(ToolBase tool) : base(tool) { }
    }

    public class BeforeDisplayCustomizeDialogEventArgs : CancelEventArgs { }

    /// <summary>The element a mouse event names when it is over a button tool.</summary>
    public class ButtonToolUIElement : UIElement { }

    public class AppearancesSmall
    {
        readonly SharedProps owner;
        AppearanceBase appearance;
        internal AppearancesSmall(SharedProps owner) { this.owner = owner; }
        public AppearanceBase Appearance { get => appearance; set { appearance = value; owner.Changed(); } }
    }

    public class AppearancesLarge
    {
        readonly SharedProps owner;
        AppearanceBase appearance;
        internal AppearancesLarge(SharedProps owner) { this.owner = owner; }
        public AppearanceBase Appearance { get => appearance; set { appearance = value; owner.Changed(); } }
    }

    /// <summary>What all instances of a tool share: caption, image, enabled, visible ...</summary>
    public class SharedProps
    {
        readonly ToolBase tool;
        string caption, tip;
        bool enabled = true, visible = true;
        ToolDisplayStyle style;
        Shortcut shortcut;
        int width;
        AppearancesSmall small;
        AppearancesLarge large;
        internal SharedProps(ToolBase tool) { this.tool = tool; }
        internal void Changed() => tool.Manager?.Sync(tool.Key);

        public AppearancesSmall AppearancesSmall => small ?? (small = new AppearancesSmall(this));
        public AppearancesLarge AppearancesLarge => large ?? (large = new AppearancesLarge(this));
        public bool HasAppearancesSmall => small?.Appearance != null;
        public string Caption { get => caption; set { caption = value; Changed(); } }
        public string Category { get; set; }
        public ToolDisplayStyle DisplayStyle { get => style; set { style = value; Changed(); } }
        public bool Enabled { get => enabled; set { enabled = value; Changed(); } }
        public int MaxWidth { get; set; }
        public int MinWidth { get; set; }
        public Shortcut Shortcut { get => shortcut; set { shortcut = value; Changed(); } }
        public string ToolTipText { get => tip ?? ""; set { tip = value; Changed(); } }
        public bool Visible { get => visible; set { visible = value; Changed(); } }
        public int Width { get => width; set { width = value; Changed(); } }

        internal Image Image => (small?.Appearance ?? large?.Appearance)?.GetImage();
    }

    /// <summary>What belongs to one placement of a tool.</summary>
    public class InstanceProps
    {
        public bool IsFirstInGroup { get; set; }
        public int Width { get; set; }
    }

    public abstract class ToolBase : KeyedSubObjectBase
    {
        SharedProps shared;
        InstanceProps instance = new InstanceProps();
        internal object Parent; // the manager (root tools), a toolbar or a popup menu tool

        protected ToolBase(string key) { Key = key; shared = new SharedProps(this); }

        public InstanceProps InstanceProps => instance;
        public DefaultableBoolean CustomizedIsFirstInGroup { get; set; }
        /// <summary>The props this tool object holds (the designers fill the root tools' ones).</summary>
        public SharedProps SharedPropsInternal => shared;
        /// <summary>The props in force: those of the root tool of this key.</summary>
        public SharedProps SharedProps => Root.shared;

        internal UltraToolbarsManager Manager =>
            Parent as UltraToolbarsManager ?? (Parent as UltraToolbar)?.Manager ?? (Parent as ToolBase)?.Manager;
        internal ToolBase Root => Manager?.Tools.Find(Key) ?? this;

        /// <summary>A new placement of this tool (AddTool / InsertTool).</summary>
        internal ToolBase NewInstance()
        {
            var t = (ToolBase)MemberwiseClone();
            t.instance = new InstanceProps();
            t.Parent = null;
            return t;
        }

        internal virtual ToolStripItem CreateItem(bool inMenu) =>
            inMenu ? (ToolStripItem)new ToolStripMenuItem() : new ToolStripButton();
        internal virtual void ApplyState(ToolStripItem item) { }
        internal virtual void Clicked() => Manager?.RaiseToolClick(this);
        internal bool InMenu(ToolStripItem item) => item.Owner is ToolStripDropDown || item.Owner is MenuStrip;
    }

    public class ButtonTool : ToolBase
    {
        public ButtonTool(string key) : base(key) { }
    }

    public class LabelTool : ToolBase
    {
        public LabelTool(string key) : base(key) { }
        internal override ToolStripItem CreateItem(bool inMenu) => new ToolStripLabel();
    }

    public class StateButtonTool : ToolBase
    {
        bool isChecked;
        string optionSet;
        public StateButtonTool(string key, string optionSetKey) : base(key) { optionSet = optionSetKey; }
        StateButtonTool R => Root as StateButtonTool ?? this;

        public StateButtonMenuDisplayStyle MenuDisplayStyle { get; set; }
        public string OptionSetKey { get => R.optionSet; set => R.optionSet = value; }

        /// <summary>A change raises ToolClick; checking a tool of an option set unchecks the others.</summary>
        public bool Checked
        {
            get => R.isChecked;
            set
            {
                var r = R;
                if (r.isChecked == value) return;
                r.isChecked = value;
                var m = Manager;
                if (m == null) return;
                if (value && !string.IsNullOrEmpty(r.optionSet))
                    foreach (var other in m.Tools.OfType<StateButtonTool>())
                        if (other != r && other.optionSet == r.optionSet) other.isChecked = false;
                m.Sync(null);
                m.RaiseToolClick(this);
            }
        }

        internal override void Clicked()
        {
            var set = Manager?.OptionSets.Find(OptionSetKey);
            if (Checked && set != null && !set.AllowAllUp) Manager.RaiseToolClick(this);
            else Checked = !Checked;
        }

        internal override void ApplyState(ToolStripItem item)
        {
            if (item is ToolStripButton b) b.Checked = Checked;
            if (item is ToolStripMenuItem m) m.Checked = Checked;
        }
    }

    public class PopupMenuSettings
    {
        public ToolDisplayStyle ToolDisplayStyle { get; set; }
    }

    public class PopupMenuTool : ToolBase
    {
        ToolsCollection tools;
        public PopupMenuTool(string key) : base(key) { }
        PopupMenuTool R => Root as PopupMenuTool ?? this;

        public ToolsCollection Tools => R.tools ?? (R.tools = new ToolsCollection(R));
        public DropDownArrowStyle DropDownArrowStyle { get; set; }
        public PopupMenuSettings Settings { get; } = new PopupMenuSettings();

        /// <summary>Where the menu's button is, in the client coordinates of the manager's container.</summary>
        public Rectangle Bounds
        {
            get
            {
                var m = Manager;
                var item = m?.Items().FirstOrDefault(i => i.Tag is ToolBase t && t.Key == Key && i.Owner != null && i.Owner.Visible && !(i.Owner is ToolStripDropDown));
                if (item == null || m.DockWithinContainer == null) return Rectangle.Empty;
                return m.DockWithinContainer.RectangleToClient(item.Owner.RectangleToScreen(item.Bounds));
            }
        }

        internal override ToolStripItem CreateItem(bool inMenu)
        {
            ToolStripDropDownItem item = inMenu ? new ToolStripMenuItem()
                : DropDownArrowStyle == DropDownArrowStyle.Segmented ? new ToolStripSplitButton() : (ToolStripDropDownItem)new ToolStripDropDownButton();
            Fill(item.DropDownItems);
            item.DropDownOpening += (s, e) => Fill(item.DropDownItems);
            if (item is ToolStripSplitButton split) split.ButtonClick += (s, e) => Manager?.RaiseToolClick(this);
            return item;
        }

        internal void Fill(ToolStripItemCollection items)
        {
            UltraToolbarsManager.Discard(items);
            var m = Manager;
            if (m != null) foreach (ToolBase t in Tools) m.AddItem(items, t, true);
        }
    }

    public class ComboBoxTool : ToolBase
    {
        ValueList list;
        string text = "";
        int maxLength;
        public ComboBoxTool(string key) : base(key) { }
        ComboBoxTool R => Root as ComboBoxTool ?? this;

        public int MaxLength { get => R.maxLength; set { R.maxLength = value; SharedProps.Changed(); } }

        public ValueList ValueList
        {
            get => R.list ?? (ValueList = new ValueList());
            set { var r = R; r.list = value; value.Changed = () => { r.text = ""; r.Changed(); }; }
        }

        public int SelectedIndex { get => ValueList.SelectedIndex; set => ValueList.SelectedIndex = value; }

        /// <summary>The selected item's text, or what was typed.</summary>
        public string Text
        {
            get => ValueList.SelectedItem?.DisplayText ?? R.text;
            set { int i = ValueList.ValueListItems.IndexOf(v => v.DisplayText == value); Set(i, i < 0 ? value : ""); }
        }

        /// <summary>The selected item's data value, or what was typed (Nothing when empty).</summary>
        public object Value
        {
            get => ValueList.SelectedItem != null ? ValueList.SelectedItem.DataValue : R.text.Length > 0 ? R.text : null;
            set
            {
                string s = value == null || value is DBNull ? "" : Convert.ToString(value);
                int i = ValueList.ValueListItems.IndexOf(v => Equals(v.DataValue, value) || Convert.ToString(v.DataValue) == s);
                Set(i, i < 0 ? s : "");
            }
        }

        void Set(int index, string typed)
        {
            var r = R;
            if (ValueList.SelectedIndex == index && r.text == (typed ?? "")) return;
            ValueList.Select(index);
            r.text = typed ?? "";
            r.Changed();
        }

        void Changed()
        {
            SharedProps.Changed();
            Manager?.RaiseToolValueChanged(this);
        }

        internal override ToolStripItem CreateItem(bool inMenu)
        {
            var cb = new ToolStripComboBox();
            cb.SelectedIndexChanged += (s, e) => { if (!Manager.Syncing) Set(cb.SelectedIndex, ""); };
            cb.TextUpdate += (s, e) => { if (!Manager.Syncing) Text = cb.Text; };
            return cb;
        }

        internal override void ApplyState(ToolStripItem item)
        {
            var cb = (ToolStripComboBox)item;
            cb.Items.Clear();
            foreach (ValueListItem v in ValueList.ValueListItems) cb.Items.Add(v.DisplayText);
            cb.MaxLength = MaxLength;
            cb.SelectedIndex = SelectedIndex;
            if (SelectedIndex < 0) cb.Text = R.text;
        }
    }

    public class TextBoxTool : ToolBase
    {
        string text = "";
        public TextBoxTool(string key) : base(key) { }
        TextBoxTool R => Root as TextBoxTool ?? this;
        public string Text => R.text;

        internal override ToolStripItem CreateItem(bool inMenu)
        {
            var tb = new ToolStripTextBox();
            tb.TextChanged += (s, e) =>
            {
                if (Manager.Syncing) return;
                R.text = tb.Text;
                Manager.RaiseToolValueChanged(this);
            };
            return tb;
        }

        internal override void ApplyState(ToolStripItem item) => ((ToolStripTextBox)item).Text = R.text;
    }

    /// <summary>Shows a control of the form, found by name, on the toolbar.</summary>
    public class ControlContainerTool : ToolBase
    {
        Control control;
        ToolStripItem host; // kept across rebuilds: the form's control stays in it
        public ControlContainerTool(string key) : base(key) { }
        public string ControlName { get; set; }

        internal override ToolStripItem CreateItem(bool inMenu)
        {
            var r = Root as ControlContainerTool ?? this;
            var host = Manager.DockWithinContainer;
            var top = host?.FindForm() ?? host;
            if (r.control == null && top != null && !string.IsNullOrEmpty(r.ControlName))
                r.control = top.Controls.Find(r.ControlName, true).FirstOrDefault();
            return r.control == null ? new ToolStripLabel() : r.host ?? (r.host = new ToolStripControlHost(r.control));
        }
    }

    /// <summary>A button that lets the user pick a colour; a new colour raises ToolValueChanged.</summary>
    public class PopupColorPickerTool : ToolBase
    {
        Color color;
        public PopupColorPickerTool(string key) : base(key) { }
        PopupColorPickerTool R => Root as PopupColorPickerTool ?? this;

        public Color SelectedColor
        {
            get => R.color;
            set
            {
                if (R.color == value) return;
                R.color = value;
                SharedProps.Changed();
                Manager?.RaiseToolValueChanged(this);
            }
        }

        internal override void Clicked()
        {
            // The system colour dialog opens here, where the real tool drops down a colour
            // palette; once the dialog closes, whatever its result, ToolClick is raised as well.
            using (var dlg = new ColorDialog { Color = SelectedColor })
                if (dlg.ShowDialog() == DialogResult.OK) SelectedColor = dlg.Color;
            base.Clicked();
        }
    }

    /// <summary>A drop-down button that shows a control of the form.</summary>
    public class PopupControlContainerTool : ToolBase
    {
        Control control;
        ToolStripDropDown drop; // kept across rebuilds: the form's control stays in it
        public PopupControlContainerTool(string key) : base(key) { }
        public Control Control { get => (Root as PopupControlContainerTool ?? this).control; set => (Root as PopupControlContainerTool ?? this).control = value; }

        internal override ToolStripItem CreateItem(bool inMenu)
        {
            var r = Root as PopupControlContainerTool ?? this;
            var item = inMenu ? (ToolStripDropDownItem)new ToolStripMenuItem() : new ToolStripDropDownButton();
            if (r.control != null)
            {
                if (r.drop == null) { r.drop = new ToolStripDropDown(); r.drop.Items.Add(new ToolStripControlHost(r.control)); }
                item.DropDown = r.drop;
            }
            return item;
        }
    }

    /// <summary>
    /// Of these settings only GrabHandleStyle is ever read, and the strips here cannot be dragged,
    /// floated or hidden by the user, so the Allow flags change nothing, unlike the real settings,
    /// which limit where the user may dock or float a toolbar.
    /// </summary>
    public class ToolbarSettings
    {
        public DefaultableBoolean AllowCustomize { get; set; }
        public DefaultableBoolean AllowDockBottom { get; set; }
        public DefaultableBoolean AllowDockLeft { get; set; }
        public DefaultableBoolean AllowDockRight { get; set; }
        public DefaultableBoolean AllowDockTop { get; set; }
        public DefaultableBoolean AllowFloating { get; set; }
        public DefaultableBoolean AllowHiding { get; set; }
        public DefaultableBoolean FillEntireRow { get; set; }
        public GrabHandleStyle GrabHandleStyle { get; set; }
    }

    public class MenuSettings
    {
        public ToolDisplayStyle ToolDisplayStyle { get; set; }
    }

    public class OptionSet : KeyedSubObjectBase
    {
        public OptionSet(string key) { Key = key; }
        public bool AllowAllUp { get; set; } = true;
    }

    public class OptionSetCollection : IEnumerable
    {
        readonly List<OptionSet> sets = new List<OptionSet>();
        public OptionSet Add(OptionSet set) { sets.Add(set); return set; }
        internal OptionSet Find(string key) => sets.FirstOrDefault(s => s.Key == key);
        public IEnumerator GetEnumerator() => sets.GetEnumerator();
    }

    /// <summary>The tools placed on a toolbar or in a popup menu.</summary>
    public class ToolsCollection : IEnumerable
    {
        readonly object owner;
        readonly List<ToolBase> tools = new List<ToolBase>();
        internal ToolsCollection(object owner) { this.owner = owner; }
        UltraToolbarsManager Manager => (owner as UltraToolbar)?.Manager ?? (owner as ToolBase)?.Manager;

        public int Count => tools.Count;
        public ToolBase this[int index] => tools[index];
        public ToolBase this[string key] => tools.FirstOrDefault(t => t.Key == key) ?? throw new KeyNotFoundException("Key not found: " + key);

        public void AddRange(ToolBase[] range)
        {
            foreach (var t in range) { t.Parent = owner; tools.Add(t); }
            Manager?.Rebuild();
        }

        /// <summary>Places the manager's tool of this key here.</summary>
        public ToolBase AddTool(string key) => InsertTool(tools.Count, key);

        public ToolBase InsertTool(int index, string key)
        {
            var t = Manager.Tools[key].NewInstance();
            t.Parent = owner;
            tools.Insert(index, t);
            Manager.Rebuild();
            return t;
        }

        public void Remove(ToolBase tool)
        {
            tools.Remove(tool);
            Manager?.Rebuild();
        }

        // A copy, so that a loop may remove what it visits.
        public IEnumerator GetEnumerator() => tools.ToArray().GetEnumerator();
    }

    /// <summary>The manager's tools: one root tool for each key.</summary>
    public class RootToolsCollection : IEnumerable<ToolBase>
    {
        readonly UltraToolbarsManager manager;
        readonly List<ToolBase> tools = new List<ToolBase>();
        internal RootToolsCollection(UltraToolbarsManager manager) { this.manager = manager; }

        public ToolBase this[string key] => Find(key) ?? throw new KeyNotFoundException("Key not found: " + key);
        internal ToolBase Find(string key) => tools.FirstOrDefault(t => t.Key == key);

        public void Add(ToolBase tool) => AddRange(new[] { tool });

        public void AddRange(ToolBase[] range)
        {
            foreach (var t in range) { t.Parent = manager; tools.Add(t); }
            manager.Rebuild();
        }

        public void Remove(ToolBase tool)
        {
            tools.Remove(tool);
            manager.Rebuild();
        }

        public IEnumerator<ToolBase> GetEnumerator() => tools.ToList().GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public class UltraToolbar : KeyedSubObjectBase
    {
        public UltraToolbar(string key)
        {
            Key = key;
            NonInheritedTools = new ToolsCollection(this);
        }

        internal UltraToolbarsManager Manager;
        public int DockedColumn { get; set; }
        public int DockedRow { get; set; }
        public Point FloatingLocation { get; set; }
        public Size FloatingSize { get; set; }
        public bool IsMainMenuBar { get; set; }
        public ToolsCollection NonInheritedTools { get; }
        public ToolsCollection Tools => NonInheritedTools;
        public ToolbarSettings Settings { get; } = new ToolbarSettings();
        public string Text { get; set; }
    }

    public class UltraToolbarsCollection : IEnumerable<UltraToolbar>
    {
        readonly UltraToolbarsManager manager;
        readonly List<UltraToolbar> bars = new List<UltraToolbar>();
        internal UltraToolbarsCollection(UltraToolbarsManager manager) { this.manager = manager; }

        public UltraToolbar this[string key] => bars.FirstOrDefault(b => b.Key == key) ?? throw new KeyNotFoundException("Key not found: " + key);

        public void AddRange(UltraToolbar[] range)
        {
            foreach (var b in range) { b.Manager = manager; bars.Add(b); }
            manager.Rebuild();
        }

        public IEnumerator<UltraToolbar> GetEnumerator() => bars.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    /// <summary>One edge of the container; the top one shows the manager's toolbars.</summary>
    public class UltraToolbarsDockArea : Panel
    {
        DockedPosition position;
        UltraToolbarsManager manager;

        public DockedPosition DockedPosition
        {
            get => position;
            set
            {
                position = value;
                Dock = value == DockedPosition.Left ? DockStyle.Left : value == DockedPosition.Right ? DockStyle.Right
                    : value == DockedPosition.Top ? DockStyle.Top : DockStyle.Bottom;
                manager?.Rebuild();
            }
        }

        public UltraToolbarsManager ToolbarsManager
        {
            get => manager;
            set { manager = value; value?.Areas.Add(this); value?.Rebuild(); }
        }
    }

    public class UltraToolbarsManager : Component, ISupportInitialize
    {
        internal readonly List<UltraToolbarsDockArea> Areas = new List<UltraToolbarsDockArea>();
        readonly List<ToolStrip> strips = new List<ToolStrip>();
        ContextMenuStrip popup, customize;
        bool initializing, dirty, visible = true;
        int updating;
        internal bool Syncing;

        public UltraToolbarsManager()
        {
            Tools = new RootToolsCollection(this);
            Toolbars = new UltraToolbarsCollection(this);
        }

        public UltraToolbarsManager(IContainer container) : this() { container?.Add(this); }

        public int DesignerFlags { get; set; }
        public Control DockWithinContainer { get; set; }
        public Type DockWithinContainerBaseType { get; set; }
        public bool LockToolbars { get; set; }
        /// <summary>
        /// Stored only: no MDI child's tools are merged into a parent's toolbars here, as the real
        /// manager does when this is set.
        /// </summary>
        public bool MdiMergeable { get; set; }
        /// <summary>
        /// Neither MenuSettings nor a popup's own Settings is read; a menu item takes its display
        /// style from its tool's DisplayStyle alone, whereas the real manager uses these settings
        /// as the default for tools shown in menus.
        /// </summary>
        public MenuSettings MenuSettings { get; } = new MenuSettings();
        public OptionSetCollection OptionSets { get; } = new OptionSetCollection();
        public int ShowFullMenusDelay { get; set; }
        public bool ShowQuickCustomizeButton { get; set; }
        public bool ShowToolTips { get; set; } = true;
        /// <summary>
        /// Stored only: the strips keep the default WinForms look, whereas the real manager draws
        /// its toolbars in the chosen style.
        /// </summary>
        public ToolbarStyle Style { get; set; }
        public UltraToolbarsCollection Toolbars { get; }
        public ToolbarSettings ToolbarSettings { get; } = new ToolbarSettings();
        public RootToolsCollection Tools { get; }

        public bool Visible
        {
            get => visible;
            set { visible = value; foreach (var a in Areas) a.Visible = value; }
        }

        public event EventHandler<BeforeDisplayCustomizeDialogEventArgs> BeforeDisplayCustomizeDialog;
        public event EventHandler<UIElementEventArgs> MouseEnterElement;
        public event EventHandler<UIElementEventArgs> MouseLeaveElement;
        public event EventHandler<ToolClickEventArgs> ToolClick;
        public event EventHandler<ToolEventArgs> ToolValueChanged;

        public void BeginInit() => initializing = true;
        public void EndInit() { initializing = false; Rebuild(); }
        public void BeginUpdate() => updating++;
        public void EndUpdate() { if (--updating <= 0) { updating = 0; if (dirty) Rebuild(); } }

        internal void RaiseToolClick(ToolBase tool) { if (!initializing) ToolClick?.Invoke(this, new ToolClickEventArgs(tool)); }
        internal void RaiseToolValueChanged(ToolBase tool) { if (!initializing) ToolValueChanged?.Invoke(this, new ToolEventArgs(tool)); }

        /// <summary>Shows a popup menu tool's menu at the mouse.</summary>
        public void ShowPopup(string key)
        {
            popup = popup ?? new ContextMenuStrip();
            ((PopupMenuTool)Tools[key]).Fill(popup.Items);
            popup.Show(Cursor.Position);
        }

        /// <summary>The tool shown at a screen point, or Nothing.</summary>
        public ToolBase ToolFromPoint(Point point) =>
            Items().FirstOrDefault(i => i.Owner != null && i.Owner.Visible && i.Owner.RectangleToScreen(i.Bounds).Contains(point))?.Tag as ToolBase;

        /// <summary>Every item shown for a tool, menus included.</summary>
        internal IEnumerable<ToolStripItem> Items()
        {
            IEnumerable<ToolStripItem> walk(ToolStripItemCollection items) =>
                items.Cast<ToolStripItem>().SelectMany(i => new[] { i }.Concat(i is ToolStripDropDownItem d ? walk(d.DropDownItems) : Enumerable.Empty<ToolStripItem>()));
            return strips.SelectMany(s => walk(s.Items)).ToList();
        }

        /// <summary>Shows the current state of the tools of a key (all when key is Nothing).</summary>
        internal void Sync(string key)
        {
            if (initializing) return;
            foreach (var item in Items())
                if (item.Tag is ToolBase t && (key == null || t.Key == key)) Apply(item, t);
        }

        /// <summary>Builds the toolbars again in the top dock area.</summary>
        internal void Rebuild()
        {
            // Every toolbar is drawn in the top dock area, whatever dock edge or floating place it
            // has, whereas the real manager docks each toolbar on its own edge or floats it; with
            // no top area the build waits, marked dirty.
            var top = Areas.FirstOrDefault(a => a.DockedPosition == DockedPosition.Top);
            if (initializing || updating > 0 || top == null) { dirty = true; return; }
            dirty = false;
            top.SuspendLayout();
            foreach (var s in strips) { Discard(s.Items); s.Dispose(); }
            strips.Clear();
            if (customize == null)
            {
                customize = new ContextMenuStrip();
                // The menu item only raises BeforeDisplayCustomizeDialog: no dialog follows and
                // the event's Cancel is never read, whereas the real manager shows its customize
                // dialog unless a handler cancels it.
                customize.Items.Add("Customize...", null, (s, e) => BeforeDisplayCustomizeDialog?.Invoke(this, new BeforeDisplayCustomizeDialogEventArgs()));
            }
            foreach (var bar in Toolbars.OrderBy(b => b.DockedRow).ThenBy(b => b.DockedColumn))
            {
                var strip = bar.IsMainMenuBar ? new MenuStrip() : new ToolStrip();
                strip.Dock = DockStyle.Top;
                strip.Text = bar.Text;
                strip.GripStyle = (bar.Settings.GrabHandleStyle == GrabHandleStyle.Default ? ToolbarSettings.GrabHandleStyle : bar.Settings.GrabHandleStyle) == GrabHandleStyle.Always
                    ? ToolStripGripStyle.Visible : ToolStripGripStyle.Hidden;
                strip.ShowItemToolTips = ShowToolTips;
                strip.ContextMenuStrip = customize;
                foreach (ToolBase t in bar.Tools) AddItem(strip.Items, t, bar.IsMainMenuBar);
                strips.Add(strip);
            }
            // Docked controls added last sit outermost, so the first toolbar is added last.
            for (int i = strips.Count - 1; i >= 0; i--) top.Controls.Add(strips[i]);
            top.Height = strips.Sum(s => s.PreferredSize.Height);
            top.Visible = visible;
            top.ResumeLayout();
        }

        /// <summary>Disposes shown items, keeping the hosts of the form's own controls for the next build.</summary>
        internal static void Discard(ToolStripItemCollection items)
        {
            foreach (var item in items.Cast<ToolStripItem>().ToList())
            {
                if (item.Tag is ControlContainerTool && item is ToolStripControlHost) { items.Remove(item); continue; }
                if (item.Tag is PopupControlContainerTool && item is ToolStripDropDownItem d) d.DropDown = new ToolStripDropDown();
                item.Dispose();
            }
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) { popup?.Dispose(); customize?.Dispose(); }
            base.Dispose(disposing);
        }

        internal void AddItem(ToolStripItemCollection items, ToolBase tool, bool inMenu)
        {
            if ((tool.InstanceProps.IsFirstInGroup || tool.CustomizedIsFirstInGroup == DefaultableBoolean.True) && items.Count > 0)
                items.Add(new ToolStripSeparator());
            var item = tool.CreateItem(inMenu);
            if (item.Tag == null)
            {
                if (!(item is ToolStripControlHost || item is ToolStripSplitButton)) item.Click += (s, e) => ((ToolBase)item.Tag).Clicked();
                item.MouseEnter += (s, e) => MouseEnterElement?.Invoke(this, new UIElementEventArgs(item.Tag is ButtonTool || item.Tag is StateButtonTool ? new ButtonToolUIElement() : new UIElement()));
                item.MouseLeave += (s, e) => MouseLeaveElement?.Invoke(this, new UIElementEventArgs(new UIElement()));
            }
            item.Tag = tool;
            items.Add(item);
            Apply(item, tool);
        }

        void Apply(ToolStripItem item, ToolBase tool)
        {
            var p = tool.SharedProps;
            bool menu = tool.InMenu(item);
            Syncing = true;
            try
            {
                if (!(item is ToolStripControlHost))
                {
                    item.Text = p.Caption ?? tool.Key;
                    item.Image = p.Image;
                    var style = p.DisplayStyle;
                    item.DisplayStyle = item.Image == null || style == ToolDisplayStyle.TextOnlyAlways || (menu && style == ToolDisplayStyle.TextOnlyInMenus)
                        ? ToolStripItemDisplayStyle.Text
                        : style == ToolDisplayStyle.ImageOnlyAlways || (!menu && (style == ToolDisplayStyle.ImageOnlyOnToolbars || style == ToolDisplayStyle.Default))
                            ? ToolStripItemDisplayStyle.Image : ToolStripItemDisplayStyle.ImageAndText;
                }
                item.Enabled = p.Enabled;
                item.Available = p.Visible;
                item.ToolTipText = p.ToolTipText.Length > 0 ? p.ToolTipText : p.Caption ?? tool.Key;
                int width = tool.InstanceProps.Width > 0 ? tool.InstanceProps.Width : p.Width;
                if (item is ToolStripControlHost && width > 0) { item.AutoSize = false; item.Width = width; }
                if (item is ToolStripMenuItem mi && p.Shortcut != Shortcut.None) mi.ShortcutKeys = (Keys)p.Shortcut;
                tool.Root.ApplyState(item);
            }
            finally { Syncing = false; }
        }
    }
}
