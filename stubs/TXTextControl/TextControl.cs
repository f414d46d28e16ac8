// Stand-in for the TX Text Control word-processing control (TXTextControl.TextControl) on a
// RichTextBox: rich text with its selection, tables, images, headers and footers, page setup,
// loading and saving RTF, plain text and HTML, printing, and its formatting dialogs.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Printing;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows.Forms;

namespace TXTextControl
{
    /// <summary>Page size in twips.</summary>
    public class PageSize
    {
        public PageSize() { Width = 12240; Height = 15840; }
        public int Width { get; set; }
        public double Height { get; set; }
    }

    /// <summary>Page margins in twips.</summary>
    public class PageMargins
    {
        public PageMargins() { Left = Right = Top = Bottom = 1440; }
        public int Left { get; set; }
        public int Right { get; set; }
        public int Top { get; set; }
        public int Bottom { get; set; }
    }

    /// <summary>Where the caret is: the page it is on (1 first).</summary>
    public class InputPosition
    {
        internal InputPosition(int page) { Page = page; }
        public int Page { get; private set; }
    }

    /// <summary>Where an HTML export writes its images and what its links are relative to.</summary>
    public class SaveSettings
    {
        public string ImageSavePath { get; set; }
        public string DocumentBasePath { get; set; }
    }

    public class TextControl : RichTextBox
    {
        private readonly Part _main;
        private readonly HeaderFooterCollection _headersAndFooters;
        private readonly TextFrameCollection _textFrames;
        private HeaderFooter _active;
        private RulerBar _ruler;

        public TextControl()
        {
            _main = new Part(this);
            _headersAndFooters = new HeaderFooterCollection(this);
            _textFrames = new TextFrameCollection(this);
            PageSize = new PageSize();
            PageMargins = new PageMargins();
            SelectionChanged += (s, e) => OnInputPositionChanged(EventArgs.Empty);
            Enter += (s, e) => DeactivateHeaderFooter();
        }

        public event EventHandler<HeaderFooterEventArgs> HeaderFooterActivated;
        public event EventHandler<HeaderFooterEventArgs> HeaderFooterDeactivated;
        public event EventHandler InputPositionChanged;

        protected virtual void OnInputPositionChanged(EventArgs e)
        {
            if (_ruler != null) _ruler.Invalidate();
            if (InputPositionChanged != null) InputPositionChanged(this, e);
        }

        public Selection Selection { get { return _main.Selection; } }
        public TableCollection Tables { get { return _main.Tables; } }
        public ImageCollection Images { get { return _main.Images; } }
        public TextFrameCollection TextFrames { get { return _textFrames; } }
        public HeaderFooterCollection HeadersAndFooters { get { return _headersAndFooters; } }
        public PageSize PageSize { get; private set; }
        public PageMargins PageMargins { get; private set; }
        public ViewMode ViewMode { get; set; }
        /// <summary>Shows paragraph and tab marks (kept as set; the RichTextBox draws none).</summary>
        public bool ControlChars { get; set; }

        public new BorderStyle BorderStyle
        {
            get { return base.BorderStyle == System.Windows.Forms.BorderStyle.None ? BorderStyle.None : BorderStyle.Fixed3D; }
            set { base.BorderStyle = value == BorderStyle.None ? System.Windows.Forms.BorderStyle.None : System.Windows.Forms.BorderStyle.Fixed3D; }
        }

        /// <summary>Percent.</summary>
        public new int ZoomFactor
        {
            get { return (int)Math.Round(base.ZoomFactor * 100); }
            set { base.ZoomFactor = Math.Max(10, Math.Min(value, 400)) / 100f; }
        }

        public RulerBar RulerBar
        {
            get { return _ruler; }
            set { _ruler = value; if (value != null) value.TextControl = this; }
        }

        // Lines of text that fit on a page between the margins, at the control's font.
        private int LinesPerPage
        {
            get
            {
                double text = PageSize.Height - PageMargins.Top - PageMargins.Bottom;
                double line = Math.Max(Font.GetHeight(96f), 1) * 15;
                return Math.Max(1, (int)(text / line));
            }
        }

        internal int PageOf(int position) { return _main.LineOf(position) / LinesPerPage + 1; }

        public int Pages { get { return PageOf(TextLength); } }
        public InputPosition InputPosition { get { return new InputPosition(PageOf(SelectionStart)); } }

        internal void ActivateHeaderFooter(HeaderFooter hf)
        {
            if (_active == hf) return;
            DeactivateHeaderFooter();
            _active = hf;
            RichTextBox box = hf.Part.Box;
            box.Dock = hf.Type == HeaderFooterType.Header || hf.Type == HeaderFooterType.FirstPageHeader ? DockStyle.Top : DockStyle.Bottom;
            Controls.Add(box);
            box.Focus();
            if (HeaderFooterActivated != null) HeaderFooterActivated(this, new HeaderFooterEventArgs(hf));
        }

        private void DeactivateHeaderFooter()
        {
            if (_active == null) return;
            HeaderFooter hf = _active;
            _active = null;
            Controls.Remove(hf.Part.Box);
            if (HeaderFooterDeactivated != null) HeaderFooterDeactivated(this, new HeaderFooterEventArgs(hf));
        }

        // ---- loading and saving ----
        // The RTF of the main text carries, as destinations other readers skip, each header or
        // footer ({\*\txhf<type> <its RTF>}), the tables ({\*\txtable start rows columns id}) and
        // the images ({\*\tximage position hscale vscale mode <base64 name> <base64 PNG>}).

        private static string Group(string name, string content) { return "{\\*\\" + name + " " + content + "}"; }
        private static string B64(string s) { return Convert.ToBase64String(Encoding.UTF8.GetBytes(s ?? "")); }
        private static string UnB64(string s) { return Encoding.UTF8.GetString(Convert.FromBase64String(s)); }

        private static string PartExtras(Part part)
        {
            StringBuilder sb = new StringBuilder(Group("txlength", part.Box.TextLength.ToString(CultureInfo.InvariantCulture)));
            foreach (Table t in part.Tables.Items)
                sb.Append(Group("txtable", string.Join(" ", t.Start, t.RowCount, t.ColumnCount, t.ID)));
            foreach (Image i in part.Images.Items)
            {
                string data = "";
                if (i.Bitmap != null && i.SaveMode == ImageSaveMode.SaveAsData)
                    using (MemoryStream ms = new MemoryStream()) { i.Bitmap.Save(ms, System.Drawing.Imaging.ImageFormat.Png); data = Convert.ToBase64String(ms.ToArray()); }
                sb.Append(Group("tximage", string.Join(" ", i.Position, i.HorizontalScaling, i.VerticalScaling, (int)i.SaveMode, B64(i.FileName), data == "" ? "-" : data)));
            }
            return sb.ToString();
        }

        private static string WithExtras(string rtf, string extras)
        {
            int end = rtf.LastIndexOf('}');
            return end < 0 ? rtf : rtf.Substring(0, end) + extras + rtf.Substring(end);
        }

        internal string DocumentRtf()
        {
            StringBuilder extras = new StringBuilder(PartExtras(_main));
            foreach (HeaderFooter hf in _headersAndFooters.Items.Values)
                extras.Append(Group("txhf" + (int)hf.Type, WithExtras(hf.Part.Box.Rtf, PartExtras(hf.Part))));
            return WithExtras(Rtf, extras.ToString());
        }

        // Takes the stand-in's groups out of the RTF, returning the rest.
        private static string TakeGroups(string rtf, string name, List<string> found)
        {
            string mark = "{\\*\\" + name;
            for (int at = rtf.IndexOf(mark, StringComparison.Ordinal); at >= 0; at = rtf.IndexOf(mark, at, StringComparison.Ordinal))
            {
                int depth = 0, i = at;
                for (; i < rtf.Length; i++)
                {
                    if (rtf[i] == '\\') { i++; continue; }
                    if (rtf[i] == '{') depth++;
                    else if (rtf[i] == '}' && --depth == 0) break;
                }
                found.Add(rtf.Substring(at + 3, i - at - 3));
                rtf = rtf.Remove(at, Math.Min(i + 1, rtf.Length) - at);
            }
            return rtf;
        }

        private static void LoadPart(Part part, string rtf)
        {
            List<string> tables = new List<string>(), images = new List<string>(), length = new List<string>();
            rtf = TakeGroups(TakeGroups(TakeGroups(rtf, "txtable", tables), "tximage", images), "txlength", length);
            part.Clear();
            part.Box.Rtf = rtf;
            // An RTF reader may end the text with one more paragraph mark than was saved.
            int saved = length.Count > 0 ? int.Parse(length[0].Split(' ')[1], CultureInfo.InvariantCulture) : part.Box.TextLength;
            if (part.Box.TextLength > saved && part.Box.Text.Substring(saved).Trim('\n').Length == 0) part.Replace(saved, part.Box.TextLength - saved, "");
            part.Track();
            foreach (string[] f in tables.Select(t => t.Split(' ')))
                part.Tables.Items.Add(new Table(part, int.Parse(f[1]), int.Parse(f[2]), int.Parse(f[3]), int.Parse(f[4])));
            foreach (string[] f in images.Select(t => t.Split(' ')))
            {
                string name = UnB64(f[5]);
                Image image = f[6] != "-" ? new Image(new Bitmap(new MemoryStream(Convert.FromBase64String(f[6]))), name) : new Image(name, 0);
                image.HorizontalScaling = int.Parse(f[2]);
                image.VerticalScaling = int.Parse(f[3]);
                image.SaveMode = (ImageSaveMode)int.Parse(f[4]);
                if (image.Bitmap != null) { image.Position = int.Parse(f[1]); part.Images.Items.Add(image); }
            }
        }

        internal void LoadDocumentRtf(string rtf)
        {
            DeactivateHeaderFooter();
            List<string> hfs = new List<string>();
            _headersAndFooters.Items.Clear();
            foreach (HeaderFooterType type in Enum.GetValues(typeof(HeaderFooterType)))
            {
                hfs.Clear();
                rtf = TakeGroups(rtf, "txhf" + (int)type, hfs);
                if (hfs.Count == 0) continue;
                _headersAndFooters.Add(type);
                LoadPart(_headersAndFooters.Items[type].Part, hfs[0].Substring(hfs[0].IndexOf(' ') + 1));
            }
            LoadPart(_main, rtf);
        }

        private void LoadPlain(string text)
        {
            DeactivateHeaderFooter();
            _headersAndFooters.Items.Clear();
            _main.Clear();
            Text = text;
            _main.Track();
        }

        /// <summary>Reads a file. MSWord reads documents Word saved as RTF; binary .doc files can't be read here.</summary>
        public void Load(string path, StreamType type)
        {
            string content = File.ReadAllText(path, Encoding.Default);
            switch (type)
            {
                case StreamType.PlainText: LoadPlain(content); break;
                // HTML is reduced to plain text by stripping tags, so its formatting is lost,
                // whereas TX Text Control imports HTML with its formatting.
                case StreamType.HTMLFormat: LoadPlain(System.Net.WebUtility.HtmlDecode(System.Text.RegularExpressions.Regex.Replace(content, "<[^>]*>", ""))); break;
                default:
                    if (!content.TrimStart().StartsWith("{\\rtf", StringComparison.Ordinal)) throw new NotSupportedException("Only RTF documents can be read: " + path);
                    LoadDocumentRtf(content);
                    break;
            }
        }

        /// <summary>Replaces the document with the RTF (or plain text) in the string.</summary>
        public void Load(string text, StringStreamType type)
        {
            if (type == StringStreamType.RichTextFormat) LoadDocumentRtf(text); else LoadPlain(text);
        }

        /// <summary>Reads a document saved in the control's own format (its RTF, as UTF-16).</summary>
        public void Load(byte[] data, BinaryStreamType type)
        {
            string rtf = Encoding.Unicode.GetString(data);
            if (!rtf.StartsWith("{\\rtf", StringComparison.Ordinal)) throw new FormatException("The data is not a document in the internal format.");
            LoadDocumentRtf(rtf);
        }

        public void Save(string path, StreamType type) { Save(path, type, new SaveSettings()); }

        /// <summary>Writes a file: RTF (MSWord too, which Word reads), plain text, or HTML with its images beside it.</summary>
        public void Save(string path, StreamType type, SaveSettings settings)
        {
            string content;
            if (type == StreamType.PlainText) content = Text.Replace("\n", Environment.NewLine);
            else if (type == StreamType.HTMLFormat) content = Html(settings, path);
            else content = DocumentRtf();
            File.WriteAllText(path, content, Encoding.Default);
        }

        public void Save(out string text, StringStreamType type)
        {
            text = type == StringStreamType.RichTextFormat ? DocumentRtf() : type == StringStreamType.PlainText ? Text : Html(new SaveSettings(), null);
        }

        // Paragraphs as <p>, table rows as <tr>, each image written as PNG into the image path
        // under its export file's name.
        private string Html(SaveSettings settings, string path)
        {
            string imageDir = !string.IsNullOrEmpty(settings.ImageSavePath) ? settings.ImageSavePath : path != null ? Path.GetDirectoryName(Path.GetFullPath(path)) : ".";
            string baseDir = !string.IsNullOrEmpty(settings.DocumentBasePath) ? settings.DocumentBasePath : imageDir;
            Dictionary<int, List<string>> imgs = new Dictionary<int, List<string>>();
            int n = 0;
            foreach (Image i in Images.Items.OrderBy(x => x.Position))
            {
                n++;
                string name = Path.GetFileNameWithoutExtension(string.IsNullOrEmpty(i.ExportFileName) ? "image" + n : i.ExportFileName) + ".png";
                Directory.CreateDirectory(imageDir);
                i.Bitmap.Save(Path.Combine(imageDir, name), System.Drawing.Imaging.ImageFormat.Png);
                string src = Uri.UnescapeDataString(new Uri(AppendSlash(baseDir)).MakeRelativeUri(new Uri(Path.Combine(imageDir, name))).ToString());
                Size s = i.Size;
                string tag = string.Format(CultureInfo.InvariantCulture, "<img src=\"{0}\" width=\"{1}\" height=\"{2}\">",
                    System.Net.WebUtility.HtmlEncode(src), s.Width * i.HorizontalScaling / 100 / 15, s.Height * i.VerticalScaling / 100 / 15);
                int line = _main.LineOf(i.Position);
                if (!imgs.ContainsKey(line)) imgs[line] = new List<string>();
                imgs[line].Add(tag);
            }
            StringBuilder sb = new StringBuilder("<html><head><meta charset=\"utf-8\"></head><body>\n");
            string[] lines = Text.Split('\n');
            for (int l = 0; l < lines.Length; l++)
            {
                Table t = Tables.Items.FirstOrDefault(x => x.FirstLine == l);
                string pics = imgs.ContainsKey(l) ? string.Concat(imgs[l]) : "";
                if (t != null)
                {
                    sb.Append("<table border=\"1\">\n");
                    for (int r = 0; r < t.RowCount && l < lines.Length; r++, l++)
                        sb.Append("<tr>").Append(string.Concat(lines[l].Split('\t').Select(c => "<td>" + System.Net.WebUtility.HtmlEncode(c) + "</td>"))).Append("</tr>\n");
                    sb.Append("</table>\n");
                    l--;
                }
                else sb.Append("<p>").Append(pics).Append(System.Net.WebUtility.HtmlEncode(lines[l])).Append("</p>\n");
            }
            return sb.Append("</body></html>\n").ToString();
        }

        private static string AppendSlash(string dir)
        {
            dir = Path.GetFullPath(dir);
            return dir.EndsWith(Path.DirectorySeparatorChar.ToString()) ? dir : dir + Path.DirectorySeparatorChar;
        }

        // ---- printing ----

        public void Print(string documentName)
        {
            using (PrintDocument doc = new PrintDocument { DocumentName = documentName }) Print(doc);
        }

        /// <summary>Prints the text page by page between the margins, the header at the top and the footer at the bottom.</summary>
        public void Print(PrintDocument document)
        {
            // Prints plain lines in the control's font with tabs turned into spaces, without the
            // character formatting, tables or images that TX Text Control prints.
            string[] lines = Text.Split('\n');
            int next = 0, page = 0;
            PrintPageEventHandler handler = (s, e) =>
            {
                page++;
                RectangleF area = new RectangleF(PageMargins.Left / 14.4f, PageMargins.Top / 14.4f,
                    (PageSize.Width - PageMargins.Left - PageMargins.Right) / 14.4f, (float)(PageSize.Height - PageMargins.Top - PageMargins.Bottom) / 14.4f);
                HeaderFooter header = _headersAndFooters.GetItem(page == 1 && _headersAndFooters.GetItem(HeaderFooterType.FirstPageHeader) != null ? HeaderFooterType.FirstPageHeader : HeaderFooterType.Header);
                HeaderFooter footer = _headersAndFooters.GetItem(page == 1 && _headersAndFooters.GetItem(HeaderFooterType.FirstPageFooter) != null ? HeaderFooterType.FirstPageFooter : HeaderFooterType.Footer);
                if (header != null) e.Graphics.DrawString(header.Part.Box.Text, Font, Brushes.Black, new RectangleF(area.X, area.Y / 3, area.Width, area.Y * 2 / 3));
                if (footer != null) e.Graphics.DrawString(footer.Part.Box.Text, Font, Brushes.Black, new RectangleF(area.X, area.Bottom + 10, area.Width, area.Y * 2 / 3));
                float y = area.Y, h = Font.GetHeight(e.Graphics);
                while (next < lines.Length && y + h <= area.Bottom)
                {
                    e.Graphics.DrawString(lines[next++].Replace('\t', ' '), Font, Brushes.Black, area.X, y);
                    y += h;
                }
                e.HasMorePages = next < lines.Length;
            };
            document.PrintPage += handler;
            try { document.Print(); }
            finally { document.PrintPage -= handler; }
        }

        // ---- dialogs: a property grid over the settings each one edits ----

        private static bool EditDialog(string title, object settings)
        {
            // A generic property grid stands in for TX Text Control's own formatting dialogs.
            using (Form f = new Form { Text = title, Width = 360, Height = 320, StartPosition = FormStartPosition.CenterParent, MinimizeBox = false, MaximizeBox = false })
            {
                PropertyGrid grid = new PropertyGrid { Dock = DockStyle.Fill, SelectedObject = settings, ToolbarVisible = false, HelpVisible = false };
                FlowLayoutPanel buttons = new FlowLayoutPanel { Dock = DockStyle.Bottom, FlowDirection = FlowDirection.RightToLeft, Height = 36 };
                Button ok = new Button { Text = "OK", DialogResult = DialogResult.OK }, cancel = new Button { Text = "Cancel", DialogResult = DialogResult.Cancel };
                buttons.Controls.AddRange(new Control[] { cancel, ok });
                f.Controls.Add(grid);
                f.Controls.Add(buttons);
                f.AcceptButton = ok;
                f.CancelButton = cancel;
                return f.ShowDialog() == DialogResult.OK;
            }
        }

        private class ParagraphSettings
        {
            public HorizontalAlignment Alignment { get; set; }
            [Description("Twips")] public int LeftIndent { get; set; }
            public Frame Frame { get; set; }
            public FrameStyle FrameStyle { get; set; }
            public bool PageBreakBefore { get; set; }
        }

        public void ParagraphFormatDialog()
        {
            ParagraphFormat p = Selection.ParagraphFormat;
            ParagraphSettings s = new ParagraphSettings { Alignment = p.Alignment, LeftIndent = p.LeftIndent, Frame = p.Frame, FrameStyle = p.FrameStyle, PageBreakBefore = p.PageBreakBefore };
            if (!EditDialog("Paragraph", s)) return;
            p.Alignment = s.Alignment; p.LeftIndent = s.LeftIndent; p.Frame = s.Frame; p.FrameStyle = s.FrameStyle; p.PageBreakBefore = s.PageBreakBefore;
        }

        private class TabSettings
        {
            [Description("Tab stops, in twips")] public int[] TabStops { get; set; }
        }

        public void TabDialog()
        {
            TabSettings s = new TabSettings { TabStops = (SelectionTabs ?? new int[0]).Select(t => t * 15).ToArray() };
            if (EditDialog("Tabs", s)) SelectionTabs = (s.TabStops ?? new int[0]).Select(t => t / 15).ToArray();
        }

        public void TableFormatDialog()
        {
            Table t = Tables.GetItem();
            if (t == null) return;
            TableCellFormat f = t.RowFormats[t.CaretRow];
            TableCellFormat edit = new TableCellFormat { TopTextDistance = f.TopTextDistance, BottomTextDistance = f.BottomTextDistance, LeftBorderWidth = f.LeftBorderWidth, RightBorderWidth = f.RightBorderWidth };
            if (!EditDialog("Table", edit)) return;
            foreach (TableCellFormat r in t.RowFormats)
            {
                r.TopTextDistance = edit.TopTextDistance; r.BottomTextDistance = edit.BottomTextDistance;
                r.LeftBorderWidth = edit.LeftBorderWidth; r.RightBorderWidth = edit.RightBorderWidth;
            }
        }

        public void TextFrameAttributesDialog()
        {
            TextFrame frame = _textFrames.GetItem;
            if (frame != null) EditDialog("Text frame", frame);
        }
    }

    /// <summary>A ruler over the text control: inch marks, and the caret paragraph's left indent.</summary>
    public class RulerBar : Control
    {
        public RulerBar() { Height = 24; DoubleBuffered = true; BackColor = SystemColors.Control; }

        internal TextControl TextControl { get; set; }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            float perInch = e.Graphics.DpiX * (TextControl != null ? TextControl.ZoomFactor / 100f : 1f);
            float left = TextControl != null ? TextControl.PageMargins.Left / 1440f * perInch : perInch;
            for (int i = 0; left + i * perInch / 8 < Width; i++)
            {
                float x = left + i * perInch / 8;
                int len = i % 8 == 0 ? 10 : i % 4 == 0 ? 6 : 3;
                e.Graphics.DrawLine(Pens.Black, x, Height - len, x, Height);
                if (i % 8 == 0 && i > 0) e.Graphics.DrawString((i / 8).ToString(), Font, Brushes.Black, x + 1, 0);
            }
            if (TextControl != null)
            {
                float x = left + TextControl.Selection.ParagraphFormat.LeftIndent / 1440f * perInch;
                e.Graphics.FillPolygon(Brushes.DimGray, new[] { new PointF(x - 4, Height - 8), new PointF(x + 4, Height - 8), new PointF(x, Height - 2) });
            }
        }
    }
}
