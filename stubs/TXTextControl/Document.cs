// Stand-in for the TX Text Control word-processing control (TXTextControl): the document parts
// (main text, headers and footers), each a RichTextBox with its selection, tables, images and
// page number fields. Tables are runs of lines whose cells are separated by tabs; images and
// fields are kept at text positions that follow the edits made before them.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;

namespace TXTextControl
{
    /// <summary>One editable part of a document and what it holds beside its text.</summary>
    internal sealed class Part
    {
        public readonly RichTextBox Box;
        public readonly Selection Selection;
        public readonly TableCollection Tables;
        public readonly ImageCollection Images;
        public readonly PageNumberFieldCollection PageNumberFields;
        public readonly Dictionary<int, ParagraphExtras> Paragraphs = new Dictionary<int, ParagraphExtras>();
        private string _text = "";

        public Part(RichTextBox box)
        {
            Box = box;
            Selection = new Selection(this);
            Tables = new TableCollection(this);
            Images = new ImageCollection(this);
            PageNumberFields = new PageNumberFieldCollection(this);
            box.TextChanged += (s, e) => Track();
        }

        /// <summary>Moves what sits at text positions after an edit by the edit's length.</summary>
        public void Track()
        {
            string now = Box.Text;
            int p = 0, max = Math.Min(now.Length, _text.Length);
            while (p < max && now[p] == _text[p]) p++;
            int delta = now.Length - _text.Length;
            _text = now;
            if (delta == 0) return;
            foreach (Table t in Tables.Items) if (t.Start > p || t.Start == p && delta > 0) t.Start = Math.Max(p, t.Start + delta);
            foreach (Image i in Images.Items) if (i.Position >= p) i.Position = Math.Max(p, i.Position + delta);
        }

        public int LineStart(int line)
        {
            int at = 0;
            for (int l = 0; l < line && at >= 0; l++) at = Box.Text.IndexOf('\n', at) + 1;
            return Math.Max(at, 0);
        }

        public int LineOf(int position)
        {
            string t = Box.Text;
            int n = 0;
            for (int i = 0; i < Math.Min(position, t.Length); i++) if (t[i] == '\n') n++;
            return n;
        }

        /// <summary>Replaces the text between two positions, leaving the caret after it.</summary>
        public void Replace(int start, int length, string text)
        {
            Box.SelectionStart = start;
            Box.SelectionLength = length;
            Box.SelectedText = text;
            Box.SelectionStart = start + text.Length;
            Box.SelectionLength = 0;
            Track();
        }

        public void Clear()
        {
            Tables.Items.Clear();
            Images.Items.Clear();
            Paragraphs.Clear();
        }
    }

    internal sealed class ParagraphExtras
    {
        public Frame Frame;
        public FrameStyle FrameStyle = FrameStyle.SingleLine;
        public bool PageBreakBefore;
    }

    public class Selection
    {
        private readonly Part _part;
        internal Selection(Part part) { _part = part; }
        private RichTextBox Box { get { return _part.Box; } }

        public int Start
        {
            get { return Box.SelectionStart; }
            set { Box.SelectionStart = Math.Max(0, Math.Min(value, Box.TextLength)); }
        }

        public int Length
        {
            get { return Box.SelectionLength; }
            set { Box.SelectionLength = Math.Max(0, Math.Min(value, Box.TextLength - Box.SelectionStart)); }
        }

        /// <summary>The selected text; with nothing selected, the whole text. Setting replaces the selection.</summary>
        public string Text
        {
            get { return Box.SelectionLength == 0 ? Box.Text : Box.SelectedText; }
            set { _part.Replace(Box.SelectionStart, Box.SelectionLength, value ?? ""); }
        }

        private Font Current { get { return Box.SelectionFont ?? Box.Font; } }

        private void Style(FontStyle style, bool on)
        {
            Box.SelectionFont = new Font(Current, on ? Current.Style | style : Current.Style & ~style);
        }

        public bool Bold { get { return Current.Bold; } set { Style(FontStyle.Bold, value); } }
        public bool Italic { get { return Current.Italic; } set { Style(FontStyle.Italic, value); } }
        public FontUnderlineStyle Underline
        {
            get { return Current.Underline ? FontUnderlineStyle.Single : FontUnderlineStyle.None; }
            set { Style(FontStyle.Underline, value != FontUnderlineStyle.None); }
        }
        public string FontName { get { return Current.Name; } set { Box.SelectionFont = new Font(value, Current.Size, Current.Style); } }
        /// <summary>In points.</summary>
        public int FontSize { get { return (int)Math.Round(Current.SizeInPoints); } set { Box.SelectionFont = new Font(Current.FontFamily, value, Current.Style); } }
        public Color ForeColor { get { return Box.SelectionColor; } set { Box.SelectionColor = value; } }
        public Color TextBackColor { get { return Box.SelectionBackColor; } set { Box.SelectionBackColor = value; } }
        public ListFormat ListFormat { get { return new ListFormat(Box); } }
        public ParagraphFormat ParagraphFormat { get { return new ParagraphFormat(_part); } }

        /// <summary>Replaces the selection with the given RTF (or plain text).</summary>
        public void Load(string text, StringStreamType type)
        {
            if (type == StringStreamType.RichTextFormat) Box.SelectedRtf = text; else Box.SelectedText = text;
            _part.Track();
        }

        public void Save(out string text, StringStreamType type)
        {
            text = type == StringStreamType.RichTextFormat ? Box.SelectedRtf : Box.SelectedText;
        }
    }

    public class ListFormat
    {
        private readonly RichTextBox _box;
        internal ListFormat(RichTextBox box) { _box = box; }
        public ListType Type
        {
            get { return _box.SelectionBullet ? ListType.Bulleted : ListType.None; }
            set { _box.SelectionBullet = value != ListType.None; }
        }
    }

    public class ParagraphFormat
    {
        private readonly Part _part;
        internal ParagraphFormat(Part part) { _part = part; }

        private ParagraphExtras Extras
        {
            get
            {
                int line = _part.LineOf(_part.Box.SelectionStart);
                ParagraphExtras x;
                if (!_part.Paragraphs.TryGetValue(line, out x)) _part.Paragraphs[line] = x = new ParagraphExtras();
                return x;
            }
        }

        public HorizontalAlignment Alignment
        {
            get
            {
                var a = _part.Box.SelectionAlignment;
                return a == System.Windows.Forms.HorizontalAlignment.Right ? HorizontalAlignment.Right : a == System.Windows.Forms.HorizontalAlignment.Center ? HorizontalAlignment.Center : HorizontalAlignment.Left;
            }
            set
            {
                _part.Box.SelectionAlignment = value == HorizontalAlignment.Right ? System.Windows.Forms.HorizontalAlignment.Right
                    : value == HorizontalAlignment.Center ? System.Windows.Forms.HorizontalAlignment.Center : System.Windows.Forms.HorizontalAlignment.Left;
            }
        }
        /// <summary>In twips.</summary>
        public int LeftIndent { get { return _part.Box.SelectionIndent * 15; } set { _part.Box.SelectionIndent = value / 15; } }
        public Frame Frame { get { return Extras.Frame; } set { Extras.Frame = value; } }
        public FrameStyle FrameStyle { get { return Extras.FrameStyle; } set { Extras.FrameStyle = value; } }
        public bool PageBreakBefore { get { return Extras.PageBreakBefore; } set { Extras.PageBreakBefore = value; } }
    }

    public class HeaderFooter
    {
        internal readonly Part Part;
        internal readonly HeaderFooterType Type;

        internal HeaderFooter(HeaderFooterType type)
        {
            Type = type;
            Part = new Part(new RichTextBox { Dock = DockStyle.Top, Height = 60, BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle });
        }

        public Selection Selection { get { return Part.Selection; } }
        public TableCollection Tables { get { return Part.Tables; } }
        public ImageCollection Images { get { return Part.Images; } }
        public PageNumberFieldCollection PageNumberFields { get { return Part.PageNumberFields; } }
        internal TextControl Owner { get; set; }

        /// <summary>Opens the header or footer for editing above (or below) the main text.</summary>
        public void Activate() { if (Owner != null) Owner.ActivateHeaderFooter(this); }
    }

    public class HeaderFooterEventArgs : EventArgs
    {
        public HeaderFooterEventArgs(HeaderFooter headerFooter) { HeaderFooter = headerFooter; }
        public HeaderFooter HeaderFooter { get; private set; }
    }

    public class HeaderFooterCollection : IEnumerable
    {
        private readonly TextControl _owner;
        internal readonly Dictionary<HeaderFooterType, HeaderFooter> Items = new Dictionary<HeaderFooterType, HeaderFooter>();
        internal HeaderFooterCollection(TextControl owner) { _owner = owner; }

        /// <summary>Adds a header or footer of the type; false if the document has one already.</summary>
        public bool Add(HeaderFooterType type)
        {
            if (Items.ContainsKey(type)) return false;
            Items[type] = new HeaderFooter(type) { Owner = _owner };
            return true;
        }

        public HeaderFooter GetItem(HeaderFooterType type)
        {
            HeaderFooter hf;
            return Items.TryGetValue(type, out hf) ? hf : null;
        }

        public IEnumerator GetEnumerator() { return Items.Values.GetEnumerator(); }
    }

    /// <summary>A picture at a text position; sizes are in twips, scaling in percent.</summary>
    public class Image
    {
        private System.Drawing.Image _bitmap;
        private string _fileName = "";

        public Image() { HorizontalScaling = VerticalScaling = 100; ExportFileName = ""; }

        /// <summary>An image read from a file (the second argument is the file's filter index, unused here).</summary>
        public Image(string fileName, int filterIndex) : this() { FileName = fileName; }

        internal Image(System.Drawing.Image bitmap, string fileName) : this() { _bitmap = bitmap; _fileName = fileName ?? ""; }

        internal int Position { get; set; }

        public string FileName
        {
            get { return _fileName; }
            set
            {
                _fileName = value ?? "";
                _bitmap = File.Exists(_fileName) ? new Bitmap(new MemoryStream(File.ReadAllBytes(_fileName))) : null;
            }
        }

        public string ExportFileName { get; set; }
        public ImageSaveMode SaveMode { get; set; }
        public int HorizontalScaling { get; set; }
        public int VerticalScaling { get; set; }
        internal System.Drawing.Image Bitmap { get { return _bitmap; } }

        /// <summary>The picture's size at 100%, in twips.</summary>
        public Size Size
        {
            get
            {
                if (_bitmap == null) return Size.Empty;
                return new Size((int)(_bitmap.Width * 1440 / Math.Max(_bitmap.HorizontalResolution, 1)), (int)(_bitmap.Height * 1440 / Math.Max(_bitmap.VerticalResolution, 1)));
            }
        }
    }

    public class ImageCollection : IEnumerable
    {
        private readonly Part _part;
        internal readonly List<Image> Items = new List<Image>();
        internal ImageCollection(Part part) { _part = part; }

        /// <summary>Places the image at the text position (-1: at the caret).</summary>
        public bool Add(Image image, int textPosition)
        {
            if (image == null || image.Bitmap == null) return false;
            // The image is only listed beside the text, and nothing in this stub draws it in the
            // RichTextBox, whereas TX Text Control shows images inside the document.
            image.Position = textPosition < 0 ? _part.Box.SelectionStart : Math.Min(textPosition, _part.Box.TextLength);
            Items.Add(image);
            _part.Box.Invalidate();
            return true;
        }

        public IEnumerator GetEnumerator() { return Items.GetEnumerator(); }
    }

    /// <summary>A page number written into the text; StartNumber is the number of the first page.</summary>
    public class PageNumberField
    {
        public PageNumberField() { StartNumber = 1; }
        public int StartNumber { get; set; }
    }

    public class PageNumberFieldCollection
    {
        private readonly Part _part;
        internal PageNumberFieldCollection(Part part) { _part = part; }

        /// <summary>Writes the page number at the caret (a header or footer shows the first page's).</summary>
        public bool Add(PageNumberField field)
        {
            TextControl owner = _part.Box as TextControl;
            int page = owner != null ? owner.PageOf(_part.Box.SelectionStart) : 1;
            // The number is written as plain digits, so it never updates when pages shift, unlike
            // TX Text Control's page number fields, which show the current page number.
            _part.Replace(_part.Box.SelectionStart, _part.Box.SelectionLength, (field.StartNumber + page - 1).ToString());
            return true;
        }
    }

    public class TextFrame
    {
        public TextFrame(Size size) { Size = size; BorderWidth = 1; }
        public Size Size { get; set; }
        public int BorderWidth { get; set; }
        internal int Position { get; set; }
    }

    public class TextFrameCollection
    {
        private readonly RichTextBox _box;
        internal readonly List<TextFrame> Items = new List<TextFrame>();
        internal TextFrameCollection(RichTextBox box) { _box = box; }

        /// <summary>Anchors the frame at the text position (-1: at the caret).</summary>
        public bool Add(TextFrame frame, int textPosition)
        {
            frame.Position = textPosition < 0 ? _box.SelectionStart : textPosition;
            Items.Add(frame);
            return true;
        }

        /// <summary>The frame anchored where the caret is, or null.</summary>
        public TextFrame GetItem { get { return Items.LastOrDefault(f => f.Position == _box.SelectionStart); } }
    }
}
