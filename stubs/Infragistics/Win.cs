// Stand-in for Infragistics.Shared and the shared part of Infragistics.Win (appearances, value
// lists and the common enums) that the toolbars, tabs, trees and editors of this stub use.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace Infragistics.Shared
{
    public class KeyedSubObjectBase
    {
        public string Key { get; set; }
    }

    public struct DateTimeIncrement
    {
        public int Days { get; set; }
    }
}

namespace Infragistics.Win
{
    public enum DefaultableBoolean { Default = 0, True = 1, False = 2 }
    public enum ButtonDisplayStyle { Always = 0, Never = 1 }
    public enum GradientAlignment { Default = 0, Element = 1 }
    public enum GradientStyle { Default = 0, None = 1, ForwardDiagonal = 2 }
    public enum HAlign { Default = 0, Left = 1, Center = 2, Right = 3 }
    public enum VAlign { Default = 0, Top = 1, Middle = 2, Bottom = 3 }
    public enum ToolTipDisplayStyle { Default = 0, WindowsXP = 1 }
    public enum ToolTipImage { Default = 0, None = 1, Info = 2 }
    // 8 is what the image browser's tree writes as a number: a plain solid line.
    public enum UIElementBorderStyle { Default = 0, None = 1, Solid = 8 }

    public class FontData
    {
        public string BoldAsString { get; set; }
        public float SizeInPoints { get; set; }
    }

    /// <summary>Image and colours of an element; owners listen to Changed.</summary>
    public class AppearanceBase : Infragistics.Shared.KeyedSubObjectBase
    {
        object image;
        internal event Action Changed;
        public object Image { get => image; set { image = value; Changed?.Invoke(); } }

        /// <summary>The image itself, or the entry of the owner's image list that an index names.</summary>
        internal Image GetImage(ImageList list = null) =>
            image as Image ?? (image is int i && list != null && i >= 0 && i < list.Images.Count ? list.Images[i] : null);
    }

    public class Appearance : AppearanceBase
    {
        FontData font;
        public Color BackColor { get; set; }
        public Color BackColor2 { get; set; }
        public GradientAlignment BackGradientAlignment { get; set; }
        public GradientStyle BackGradientStyle { get; set; }
        public Color ForeColor { get; set; }
        public HAlign ImageHAlign { get; set; }
        public VAlign ImageVAlign { get; set; }
        public string TextHAlignAsString { get; set; }
        public FontData FontData => font ?? (font = new FontData());

        /// <summary>Gives a control the colours and font that were set.</summary>
        internal static void ApplyTo(AppearanceBase appearance, Control c)
        {
            if (!(appearance is Appearance a)) return;
            if (!a.BackColor.IsEmpty) c.BackColor = a.BackColor;
            if (!a.ForeColor.IsEmpty) c.ForeColor = a.ForeColor;
            if (a.font != null && a.font.SizeInPoints > 0)
                c.Font = new Font(c.Font.FontFamily, a.font.SizeInPoints, a.font.BoldAsString == "True" ? FontStyle.Bold : FontStyle.Regular);
        }
    }

    /// <summary>A part of a control under the mouse (the toolbars report their tools as elements).</summary>
    public class UIElement
    {
    }

    public class UIElementEventArgs : EventArgs
    {
        public UIElementEventArgs(UIElement element) { Element = element; }
        public UIElement Element { get; }
    }

    public class ValueListItem : Infragistics.Shared.KeyedSubObjectBase
    {
        string text;
        public object DataValue { get; set; }
        public string DisplayText { get => text ?? Convert.ToString(DataValue); set => text = value; }
    }

    public class ValueListItemsCollection : IEnumerable
    {
        readonly List<ValueListItem> items = new List<ValueListItem>();
        public int Count => items.Count;
        public ValueListItem this[int index] => items[index];
        public ValueListItem Add(object dataValue) => Add(dataValue, null);
        public ValueListItem Add(object dataValue, string displayText)
        {
            var item = new ValueListItem { DataValue = dataValue, DisplayText = displayText };
            items.Add(item);
            return item;
        }
        public void AddRange(ValueListItem[] range) => items.AddRange(range);
        public void Clear() => items.Clear();
        public IEnumerator GetEnumerator() => items.GetEnumerator();
        internal int IndexOf(Func<ValueListItem, bool> match) => items.FindIndex(i => match(i));
    }

    /// <summary>The list of a combo tool; the selection lives here and is reported to the tool.</summary>
    public class ValueList : Infragistics.Shared.KeyedSubObjectBase
    {
        int selected = -1;
        internal Action Changed;
        public ValueList() { }
        public ValueList(int contextId) { }
        public ValueListItemsCollection ValueListItems { get; } = new ValueListItemsCollection();
        public ValueListItem SelectedItem => selected >= 0 && selected < ValueListItems.Count ? ValueListItems[selected] : null;
        public int SelectedIndex
        {
            get => SelectedItem == null ? -1 : selected;
            set { if (value == selected) return; selected = value; Changed?.Invoke(); }
        }
        internal void Select(int index) => selected = index;
    }
}
