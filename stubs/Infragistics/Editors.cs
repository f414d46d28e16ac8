// Stand-in for the Infragistics editors and small controls: the date/time editor of
// UltraWinEditors (a text box that parses, formats and holds a date or time, with a calendar
// drop-down and spin buttons) and the enums of UltraWinMaskedEdit it takes, the scroll bar of
// UltraWinScrollBar, the explorer bar panel of UltraWinExplorerBar and the tooltip manager of
// UltraWinToolTip.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.Windows.Forms;
using Infragistics.Shared;

namespace Infragistics.Win.UltraWinMaskedEdit
{
    // 1 is written as a number by the designers: fill in the year the user leaves out.
    public enum AutoFillDate { None = 0, Year = 1, MonthAndYear = 2 }
    public enum MaskedEditTabNavigation { NextSection = 0, NextControl = 1 }
}

namespace Infragistics.Win.UltraWinEditors
{
    using Infragistics.Win.UltraWinMaskedEdit;

    // Written as numbers by the dispatch board: 1 moves a day forward, 0 a day back.
    public enum SpinButtonItem { PreviousItem = 0, NextItem = 1 }

    public class SpinButtonClickEventArgs : EventArgs
    {
        public SpinButtonClickEventArgs(SpinButtonItem buttonType) { ButtonType = buttonType; }
        public SpinButtonItem ButtonType { get; }
    }

    /// <summary>Up/down buttons that raise the editor's EditorSpinButtonClick.</summary>
    public class SpinEditorButton { }

    public class EditorButtonsCollection
    {
        readonly UltraDateTimeEditor editor;
        internal EditorButtonsCollection(UltraDateTimeEditor editor) { this.editor = editor; }
        public void Add(SpinEditorButton button) => editor.AddSpin(e => editor.RaiseSpin(e));
    }

    /// <summary>
    /// A text box that holds a date (or a time when the mask says hh:mm): Value is a DateTime or
    /// Nothing; typed text is parsed when the user leaves or presses Enter.
    /// </summary>
    public class UltraDateTimeEditor : TextBox, ISupportInitialize
    {
        object value;
        string mask = "";
        readonly Button dropButton = Glyph(DockStyle.Right, (g, r) => ControlPaint.DrawComboButton(g, r, ButtonState.Normal));
        Panel builtInSpin;
        ToolStripDropDown dropDown;
        ButtonDisplayStyle dropStyle, spinStyle = ButtonDisplayStyle.Never;

        public UltraDateTimeEditor()
        {
            ButtonsRight = new EditorButtonsCollection(this);
            dropButton.Click += (s, e) => DropDown();
            Controls.Add(dropButton);
        }

        public AutoFillDate AutoFillDate { get; set; }
        public EditorButtonsCollection ButtonsRight { get; }
        public string FormatString { get; set; }
        public bool Nullable { get; set; } = true;
        public DateTimeIncrement SpinIncrement { get; set; }
        /// <summary>
        /// SpinWrap and TabNavigation are stored but never read. Infragistics uses them to wrap
        /// spun values and to move Tab between mask sections.
        /// </summary>
        public bool SpinWrap { get; set; }
        public MaskedEditTabNavigation TabNavigation { get; set; }
        /// <summary>
        /// The mask only picks the display format and whether the value is a time. Unlike the
        /// Infragistics editor, typing is not held to the mask.
        /// </summary>
        public string MaskInput { get => mask; set { mask = value ?? ""; ShowValue(); } }

        public ButtonDisplayStyle DropDownButtonDisplayStyle
        {
            get => dropStyle;
            set { dropStyle = value; dropButton.Visible = value != ButtonDisplayStyle.Never; }
        }

        /// <summary>Always: up/down buttons that step the value (by SpinIncrement days, or the hour/minute under the caret).</summary>
        public ButtonDisplayStyle SpinButtonDisplayStyle
        {
            get => spinStyle;
            set
            {
                spinStyle = value;
                if (value == ButtonDisplayStyle.Always && builtInSpin == null) builtInSpin = AddSpin(Step);
                if (builtInSpin != null) builtInSpin.Visible = value == ButtonDisplayStyle.Always;
            }
        }

        bool IsTime => mask.Contains("hh") || mask.Contains("HH") || mask.Contains("mm");
        string Format => IsTime ? mask.Replace("{LOC}", "").Trim() : string.IsNullOrEmpty(FormatString) ? "d" : FormatString;

        /// <summary>A DateTime, or Nothing when empty; DBNull and Nothing clear it, text is parsed.</summary>
        public object Value
        {
            get => value;
            set
            {
                object v = value == null || value is DBNull ? null : (object)Convert.ToDateTime(value, CultureInfo.CurrentCulture);
                if (Equals(v, this.value)) { ShowValue(); return; }
                this.value = v;
                ShowValue();
                OnValueChanged(EventArgs.Empty);
            }
        }

        public event EventHandler ValueChanged;
        public event EventHandler AfterCloseUp;
        public event EventHandler AfterDropDown;
        public event EventHandler<CancelEventArgs> BeforeDropDown;
        public event EventHandler<SpinButtonClickEventArgs> EditorSpinButtonClick;

        protected virtual void OnValueChanged(EventArgs e) => ValueChanged?.Invoke(this, e);
        protected virtual void OnAfterCloseUp(EventArgs e) => AfterCloseUp?.Invoke(this, e);
        protected virtual void OnAfterDropDown(EventArgs e) => AfterDropDown?.Invoke(this, e);

        public void BeginInit() { }
        public void EndInit() => ShowValue();

        void ShowValue() => base.Text = value is DateTime d ? d.ToString(Format) : "";

        /// <summary>Takes what was typed: a date (with the parts AutoFillDate fills in), or empty.</summary>
        void Commit()
        {
            string t = base.Text.Trim();
            if (t.Length == 0) { if (Nullable) Value = null; else ShowValue(); return; }
            DateTime now = DateTime.Now;
            if (AutoFillDate == AutoFillDate.MonthAndYear && int.TryParse(t, out int day) && day >= 1 && day <= DateTime.DaysInMonth(now.Year, now.Month))
                Value = new DateTime(now.Year, now.Month, day);
            else if (DateTime.TryParseExact(t, Format, CultureInfo.CurrentCulture, DateTimeStyles.AllowWhiteSpaces, out DateTime exact))
                Value = IsTime && value is DateTime old ? old.Date + exact.TimeOfDay : exact;
            else if (DateTime.TryParse(t, CultureInfo.CurrentCulture, DateTimeStyles.AllowWhiteSpaces, out DateTime d))
                Value = IsTime && value is DateTime old ? old.Date + d.TimeOfDay : d;
            else ShowValue();
        }

        protected override void OnValidating(CancelEventArgs e) { Commit(); base.OnValidating(e); }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Enter) Commit();
            if (e.KeyCode == Keys.F4 || (e.Alt && e.KeyCode == Keys.Down)) { DropDown(); e.Handled = true; }
            base.OnKeyDown(e);
        }

        /// <summary>Opens a month calendar under the editor; picking a day sets Value and closes it.</summary>
        void DropDown()
        {
            var e = new CancelEventArgs();
            BeforeDropDown?.Invoke(this, e);
            if (e.Cancel || ReadOnly) return;
            dropDown?.Dispose();
            var cal = new MonthCalendar { MaxSelectionCount = 1 };
            if (value is DateTime d) cal.SetDate(d);
            dropDown = new ToolStripDropDown();
            dropDown.Items.Add(new ToolStripControlHost(cal) { Margin = Padding.Empty });
            cal.DateSelected += (s, a) => { Value = IsTime && value is DateTime old ? a.Start.Date + old.TimeOfDay : a.Start; dropDown.Close(); };
            dropDown.Closed += (s, a) => OnAfterCloseUp(EventArgs.Empty);
            dropDown.Show(this, new Point(0, Height));
            OnAfterDropDown(EventArgs.Empty);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) dropDown?.Dispose();
            base.Dispose(disposing);
        }

        internal Panel AddSpin(Action<SpinButtonItem> click)
        {
            var panel = new Panel { Dock = DockStyle.Right, Width = 15 };
            var up = Glyph(DockStyle.Top, (g, r) => ControlPaint.DrawScrollButton(g, r, ScrollButton.Up, ButtonState.Normal));
            var down = Glyph(DockStyle.Fill, (g, r) => ControlPaint.DrawScrollButton(g, r, ScrollButton.Down, ButtonState.Normal));
            up.Height = Math.Max(1, ClientSize.Height / 2);
            up.Click += (s, e) => click(SpinButtonItem.NextItem);
            down.Click += (s, e) => click(SpinButtonItem.PreviousItem);
            panel.Controls.Add(down);
            panel.Controls.Add(up);
            Controls.Add(panel);
            return panel;
        }

        static Button Glyph(DockStyle dock, Action<Graphics, Rectangle> draw)
        {
            var b = new Button { Dock = dock, Width = 17, TabStop = false, Cursor = Cursors.Default };
            b.Paint += (s, e) => draw(e.Graphics, b.ClientRectangle);
            return b;
        }

        internal void RaiseSpin(SpinButtonItem item) => EditorSpinButtonClick?.Invoke(this, new SpinButtonClickEventArgs(item));

        void Step(SpinButtonItem item)
        {
            Commit();
            int sign = item == SpinButtonItem.NextItem ? 1 : -1;
            DateTime d = value is DateTime v ? v : IsTime ? DateTime.Today : DateTime.Today.AddDays(-sign);
            Value = IsTime ? (SelectionStart < 3 ? d.AddHours(sign) : d.AddMinutes(sign)) : d.AddDays(sign * Math.Max(1, SpinIncrement.Days));
        }
    }
}

namespace Infragistics.Win.UltraWinScrollBar
{
    public class ScrollBarInfo
    {
        readonly UltraScrollBar owner;
        Orientation orientation = Orientation.Horizontal;
        internal ScrollBarInfo(UltraScrollBar owner) { this.owner = owner; }
        public bool Enabled { get => owner.Bar.Enabled; set => owner.Bar.Enabled = value; }
        public Orientation Orientation { get => orientation; set { orientation = value; owner.MakeBar(); } }
        public bool SetFocusOnClick { get; set; }
    }

    /// <summary>A horizontal or vertical scroll bar (ScrollBarInfo.Orientation) filling the control.</summary>
    public class UltraScrollBar : Control, ISupportInitialize
    {
        internal ScrollBar Bar;

        public UltraScrollBar()
        {
            ScrollBarInfo = new ScrollBarInfo(this);
            MakeBar();
        }

        public ScrollBarInfo ScrollBarInfo { get; }
        public Size NonAutoSize { get; set; }
        public int Value { get => Bar.Value; set => Bar.Value = value; }
        public int Maximum { get => Bar.Maximum; set => Bar.Maximum = value; }
        public int LargeChange { get => Bar.LargeChange; set => Bar.LargeChange = value; }
        public event EventHandler ValueChanged;

        public void BeginInit() { }
        public void EndInit() { }

        internal void MakeBar()
        {
            var old = Bar;
            Bar = ScrollBarInfo.Orientation == Orientation.Vertical ? (ScrollBar)new VScrollBar() : new HScrollBar();
            Bar.Dock = DockStyle.Fill;
            if (old != null)
            {
                Bar.Maximum = old.Maximum; Bar.LargeChange = old.LargeChange; Bar.Value = old.Value; Bar.Enabled = old.Enabled;
                Controls.Remove(old);
                old.Dispose();
            }
            Bar.ValueChanged += (s, e) => ValueChanged?.Invoke(this, e);
            Bar.MouseDown += (s, e) => { if (ScrollBarInfo.SetFocusOnClick) Focus(); };
            Controls.Add(Bar);
        }
    }
}

namespace Infragistics.Win.UltraWinExplorerBar
{
    /// <summary>A plain panel: the form places it but puts no groups in it.</summary>
    public class UltraExplorerBar : Panel, ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
    }
}

namespace Infragistics.Win.UltraWinToolTip
{
    public class UltraToolTipInfo
    {
        public UltraToolTipInfo(string toolTipText, ToolTipImage toolTipImage, string toolTipTitle, DefaultableBoolean enabled)
        {
            Text = toolTipText;
            Image = toolTipImage;
            Title = toolTipTitle;
            Enabled = enabled != DefaultableBoolean.False;
        }
        internal string Text, Title;
        internal ToolTipImage Image;
        internal bool Enabled;
    }

    /// <summary>Shows the tooltips given to controls with a standard ToolTip.</summary>
    public class UltraToolTipManager : Component
    {
        readonly ToolTip tip = new ToolTip();
        readonly Dictionary<Control, UltraToolTipInfo> infos = new Dictionary<Control, UltraToolTipInfo>();

        public int AutoPopDelay { get => tip.AutoPopDelay; set => tip.AutoPopDelay = value; }
        /// <summary>
        /// Only stored. The standard ToolTip looks the same for any DisplayStyle, unlike the
        /// Infragistics tooltip.
        /// </summary>
        public ToolTipDisplayStyle DisplayStyle { get; set; }

        public void SetUltraToolTip(Control control, UltraToolTipInfo info)
        {
            infos[control] = info;
            tip.SetToolTip(control, info.Enabled ? info.Text : null);
        }

        /// <summary>Shows the control's tooltip at a point of the control for AutoPopDelay ms.</summary>
        public void ShowToolTip(Control control, Point point)
        {
            if (!infos.TryGetValue(control, out var info) || !info.Enabled) return;
            tip.ToolTipTitle = info.Title ?? "";
            // Only the Info image gets an icon; every other ToolTipImage shows none, whereas
            // Infragistics also shows its other images.
            tip.ToolTipIcon = info.Image == ToolTipImage.Info ? ToolTipIcon.Info : ToolTipIcon.None;
            tip.Show(info.Text, control, point, AutoPopDelay);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) tip.Dispose();
            base.Dispose(disposing);
        }
    }
}
