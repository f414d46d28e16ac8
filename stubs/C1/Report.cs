// Stand-in for ComponentOne C1.C1Report: a banded report drawn from the DataView the code gives,
// printed or previewed through its PrintDocument and written to Excel. Definitions are XML:
//   <Reports><Report><Name>rptX</Name>
//     <Layout MarginLeft="720" MarginTop="720" MarginRight="720" MarginBottom="720" Landscape="false"/>
//     <Section Name="Detail" Type="Detail" Height="300" GroupBy="" Visible="true">
//       <Field Name="fldAmount" Left="0" Top="0" Width="1440" Height="300" Text="Amount" Calculated="true"
//              Format="c" Align="Right" Font="Arial" Size="9" Bold="false" Italic="false" Border="false"
//              LinkTarget="" Subreport="" Visible="true"/>
//     </Section></Report>
//   <Report><Name>a subreport</Name>…</Report></Reports>
// Lengths are twips. Section types: Header, PageHeader, GroupHeader, Detail, GroupFooter, PageFooter,
// Footer (group sections nest in order, on their GroupBy column). A calculated field's Text (and
// any LinkTarget) is an expression: parts joined by &, each a "literal", a number, a column (Name
// or [Name]), Sum/Avg/Min/Max/Count(column) over the section's rows, Page, Pages, Now(), CDate("…").
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Drawing.Printing;
using System.Globalization;
using System.Linq;
using System.Xml;
using C1.C1Excel;
using C1.C1Preview;

namespace C1.C1Report
{
    public enum FileFormatEnum { Excel = 5 }

    public class ReportEventArgs : EventArgs
    {
        internal ReportEventArgs(int page) { Page = page; }
        public int Page { get; }
    }

    public class DataSource
    {
        /// <summary>A DataView (or DataTable) holding the report's rows.</summary>
        public object Recordset { get; set; }
        internal List<DataRowView> Rows =>
            (Recordset as DataView ?? (Recordset as DataTable)?.DefaultView)?.Cast<DataRowView>().ToList() ?? new List<DataRowView>();
    }

    public class Layout
    {
        public double MarginLeft { get; set; } = 1440;
        public double MarginTop { get; set; } = 1440;
        public double MarginRight { get; set; } = 1440;
        public double MarginBottom { get; set; } = 1440;
        internal bool Landscape;
    }

    public class Field
    {
        internal string Name, Format, Align, FontName = "Arial";
        internal float Left, Top, Width, Height, Size = 9;
        internal bool Calculated, Bold, Italic, Border;
        internal string LinkExpression;

        public string Text { get; set; }
        public bool Visible { get; set; } = true;
        public C1Report Subreport { get; internal set; }
        public string LinkTarget => LinkExpression;
    }

    public class FieldCollection : IEnumerable
    {
        internal readonly List<Field> Items = new List<Field>();

        /// <summary>The field of that name; an unknown name throws.</summary>
        public Field this[string name] =>
            Items.FirstOrDefault(f => string.Equals(f.Name, name, StringComparison.OrdinalIgnoreCase))
            ?? throw new ArgumentException("The report has no field named '" + name + "'.");

        public IEnumerator GetEnumerator() => Items.GetEnumerator();
    }

    public class Section
    {
        internal string Type, GroupBy;
        internal float Height;
        internal bool Visible = true;

        public string Name { get; internal set; }
        public FieldCollection Fields { get; } = new FieldCollection();
    }

    public class C1Report : Component, ISupportInitialize
    {
        readonly List<Section> sections = new List<Section>();
        ReportDocument document;

        public string ReportName { get; set; }
        public bool Cancel { get; set; }
        public DataSource DataSource { get; } = new DataSource();
        public Layout Layout { get; } = new Layout();
        public IList<Section> Sections => sections.AsReadOnly();

        /// <summary>Every field of every section.</summary>
        public FieldCollection Fields
        {
            get
            {
                var all = new FieldCollection();
                foreach (var s in sections) all.Items.AddRange(s.Fields.Items);
                return all;
            }
        }

        /// <summary>
        /// This stub has only a setter, which loads the first report of the XML and skips a null or
        /// empty value, whereas the library's ReportDefinition can also be read back as XML.
        /// </summary>
        public string ReportDefinition
        {
            set
            {
                if (string.IsNullOrEmpty(value)) return;
                var xml = new XmlDocument();
                xml.LoadXml(value);
                Load(xml, xml.SelectSingleNode("/Reports/Report/Name")?.InnerText.Trim());
            }
        }

        public event EventHandler StartReport;
        public event EventHandler<ReportEventArgs> StartPage;
        public event EventHandler EndReport;

        /// <summary>Loads the report of that name; subreports come from the same document.</summary>
        public void Load(XmlDocument xml, string reportName)
        {
            var node = xml.SelectNodes("/Reports/Report").Cast<XmlElement>()
                .FirstOrDefault(r => r["Name"]?.InnerText.Trim() == reportName)
                ?? throw new ArgumentException("The definition has no report named '" + reportName + "'.");
            ReportName = reportName;
            sections.Clear();
            if (node["Layout"] is XmlElement l)
            {
                Layout.MarginLeft = Num(l, "MarginLeft", 1440); Layout.MarginTop = Num(l, "MarginTop", 1440);
                Layout.MarginRight = Num(l, "MarginRight", 1440); Layout.MarginBottom = Num(l, "MarginBottom", 1440);
                Layout.Landscape = l.GetAttribute("Landscape") == "true";
            }
            foreach (XmlElement s in node.SelectNodes("Section"))
            {
                var section = new Section { Name = s.GetAttribute("Name"), Type = s.GetAttribute("Type"), GroupBy = s.GetAttribute("GroupBy"), Height = Num(s, "Height", 0), Visible = s.GetAttribute("Visible") != "false" };
                foreach (XmlElement f in s.SelectNodes("Field"))
                {
                    var field = new Field
                    {
                        Name = f.GetAttribute("Name"), Text = f.GetAttribute("Text"), Format = f.GetAttribute("Format"), Align = f.GetAttribute("Align"),
                        Left = Num(f, "Left", 0), Top = Num(f, "Top", 0), Width = Num(f, "Width", 1440), Height = Num(f, "Height", 300),
                        Calculated = f.GetAttribute("Calculated") == "true", Bold = f.GetAttribute("Bold") == "true", Italic = f.GetAttribute("Italic") == "true",
                        Border = f.GetAttribute("Border") == "true", Visible = f.GetAttribute("Visible") != "false", LinkExpression = f.GetAttribute("LinkTarget"),
                    };
                    if (f.HasAttribute("Font")) field.FontName = f.GetAttribute("Font");
                    if (f.HasAttribute("Size")) field.Size = Num(f, "Size", 9);
                    if (f.GetAttribute("Subreport") is string sub && sub.Length > 0)
                    {
                        field.Subreport = new C1Report();
                        field.Subreport.Load(xml, sub);
                    }
                    section.Fields.Items.Add(field);
                }
                sections.Add(section);
            }
            document = null;
        }

        static float Num(XmlElement e, string name, float dflt) =>
            float.TryParse(e.GetAttribute(name), NumberStyles.Float, CultureInfo.InvariantCulture, out var v) ? v : dflt;

        /// <summary>The report as a PrintDocument (the same one each time).</summary>
        public PrintDocument Document => document ?? (document = new ReportDocument(this));

        /// <summary>The rendered report as a document of pages.</summary>
        public C1PrintDocument C1Document =>
            new C1PrintDocument { Prerendered = Pages.Render(Document).Select(p => p.Image).ToList() };

        /// <summary>Writes the report's bands as worksheet rows, a column for each field position.</summary>
        public void RenderToFile(string fileName, FileFormatEnum format)
        {
            var pages = Paginate(float.MaxValue / 4);
            var book = new C1XLBook();
            var sheet = book.Sheets[0];
            var lefts = sections.Where(s => s.Type != "PageHeader" && s.Type != "PageFooter")
                .SelectMany(s => s.Fields.Items).Where(f => f.Visible).Select(f => f.Left).Distinct().OrderBy(x => x).ToList();
            int row = 0;
            foreach (var placed in pages.SelectMany(p => p).Where(p => p.Section.Type != "PageHeader" && p.Section.Type != "PageFooter"))
            {
                foreach (var f in placed.Section.Fields.Items.Where(f => f.Visible && f.Subreport == null))
                {
                    var value = Value(f, placed, 1, pages.Count);
                    int col = lefts.IndexOf(f.Left);
                    sheet.SetValue(row, col, value is IConvertible && !(value is string) && string.IsNullOrEmpty(f.Format) ? value : Display(f, value));
                    var link = Link(f, placed, 1, pages.Count);
                    if (link != null) sheet.GetCell(row, col).Hyperlink = link;
                }
                row++;
            }
            book.Save(fileName);
        }

        internal class Placed
        {
            public Section Section;
            public float Y;
            public DataRowView Row;
            public List<DataRowView> Scope;
        }

        Section Of(string type) => sections.FirstOrDefault(s => s.Type == type && s.Visible);

        /// <summary>Lays the bands out on pages of the given content height (hundredths of an inch).</summary>
        internal List<List<Placed>> Paginate(float contentHeight)
        {
            var rows = DataSource.Rows;
            var pages = new List<List<Placed>> { new List<Placed>() };
            float avail = contentHeight - H(Of("PageHeader")) - H(Of("PageFooter")), y = 0;
            var groups = sections.Where(s => s.Type == "GroupHeader" && s.GroupBy.Length > 0).ToList();
            void Put(Section s, DataRowView row, List<DataRowView> scope)
            {
                if (s == null || !s.Visible || Cancel) return;
                if (y + H(s) > avail && y > 0) { pages.Add(new List<Placed>()); y = 0; }
                pages[pages.Count - 1].Add(new Placed { Section = s, Y = y, Row = row, Scope = scope });
                y += H(s);
            }
            void Emit(int level, List<DataRowView> part)
            {
                if (level == groups.Count) { foreach (var r in part) Put(Of("Detail"), r, new List<DataRowView> { r }); return; }
                string by = groups[level].GroupBy;
                var footer = sections.FirstOrDefault(s => s.Type == "GroupFooter" && s.GroupBy == by);
                for (int i = 0; i < part.Count;)
                {
                    int j = i;
                    while (j < part.Count && Equals(Col(part[j], by), Col(part[i], by))) j++;
                    var block = part.GetRange(i, j - i);
                    Put(groups[level], block[0], block);
                    Emit(level + 1, block);
                    Put(footer, block[block.Count - 1], block);
                    i = j;
                }
            }
            Put(Of("Header"), rows.FirstOrDefault(), rows);
            Emit(0, rows);
            Put(Of("Footer"), rows.LastOrDefault(), rows);
            return pages;
        }

        static float H(Section s) => s == null ? 0 : s.Height / 14.4f;

        static object Col(DataRowView row, string name)
        {
            name = name.Trim().TrimStart('[').TrimEnd(']');
            return row != null && row.DataView.Table.Columns.Contains(name) ? row[name] : null;
        }

        internal object Value(Field f, Placed p, int page, int pages) => f.Calculated ? Eval(f.Text, p, page, pages) : f.Text;

        internal string Link(Field f, Placed p, int page, int pages)
        {
            if (string.IsNullOrEmpty(f.LinkExpression)) return null;
            var link = Convert.ToString(Eval(f.LinkExpression, p, page, pages));
            return link.Length > 0 ? link : null;
        }

        internal static string Display(Field f, object v) =>
            v == null || v is DBNull ? "" : !string.IsNullOrEmpty(f.Format) && v is IFormattable fm ? fm.ToString(f.Format, CultureInfo.CurrentCulture) : Convert.ToString(v);

        /// <summary>Evaluates an expression of the form the header describes.</summary>
        static object Eval(string expr, Placed p, int page, int pages)
        {
            var parts = Split(expr ?? "");
            var values = parts.Select(t => Term(t.Trim(), p, page, pages)).ToList();
            return values.Count == 1 ? values[0] : string.Concat(values.Select(v => v is DBNull ? "" : Convert.ToString(v)));
        }

        static List<string> Split(string expr)
        {
            var parts = new List<string>();
            int depth = 0, start = 0;
            bool quoted = false;
            for (int i = 0; i < expr.Length; i++)
            {
                char c = expr[i];
                if (c == '"') quoted = !quoted;
                else if (!quoted && c == '(') depth++;
                else if (!quoted && c == ')') depth--;
                else if (!quoted && depth == 0 && c == '&') { parts.Add(expr.Substring(start, i - start)); start = i + 1; }
            }
            parts.Add(expr.Substring(start));
            return parts;
        }

        static object Term(string t, Placed p, int page, int pages)
        {
            if (t.Length >= 2 && t[0] == '"' && t[t.Length - 1] == '"') return t.Substring(1, t.Length - 2);
            if (double.TryParse(t, NumberStyles.Float, CultureInfo.InvariantCulture, out var d)) return d;
            if (t.Equals("Page", StringComparison.OrdinalIgnoreCase)) return page;
            if (t.Equals("Pages", StringComparison.OrdinalIgnoreCase)) return pages;
            int open = t.IndexOf('(');
            if (open > 0 && t.EndsWith(")"))
            {
                string fn = t.Substring(0, open).Trim().ToUpperInvariant(), arg = t.Substring(open + 1, t.Length - open - 2).Trim();
                if (fn == "NOW" || fn == "DATE") return fn == "NOW" ? DateTime.Now : DateTime.Today;
                if (fn == "CDATE") return DateTime.Parse(Convert.ToString(Term(arg, p, page, pages)), CultureInfo.CurrentCulture);
                var nums = (p.Scope ?? new List<DataRowView>()).Select(r => Col(r, arg)).Where(v => v != null && !(v is DBNull)).ToList();
                var dn = nums.Where(v => v is IConvertible).Select(v => Convert.ToDouble(v, CultureInfo.CurrentCulture)).ToList();
                switch (fn)
                {
                    case "COUNT": return arg == "*" ? (p.Scope?.Count ?? 0) : nums.Count;
                    case "SUM": return dn.Sum();
                    case "AVG": return dn.Count == 0 ? 0 : dn.Average();
                    case "MIN": return dn.Count == 0 ? (object)null : dn.Min();
                    case "MAX": return dn.Count == 0 ? (object)null : dn.Max();
                }
            }
            // A term that is not a quoted literal, a number, Page, Pages, one of the functions
            // handled above or a column of the current row is returned as its own text. Any other
            // expression the library's VBScript-based evaluator would compute therefore appears in
            // the output exactly as written.
            var name = t.TrimStart('[').TrimEnd(']');
            return p.Row != null && p.Row.DataView.Table.Columns.Contains(name) ? p.Row[name] : (object)t;
        }

        internal void RaiseStartReport() { Cancel = false; StartReport?.Invoke(this, EventArgs.Empty); }
        internal void RaiseStartPage(int page) => StartPage?.Invoke(this, new ReportEventArgs(page));
        internal void RaiseEndReport() => EndReport?.Invoke(this, EventArgs.Empty);

        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }

        /// <summary>Prints the report's pages, noting where each text and link was drawn.</summary>
        class ReportDocument : PrintDocument, IPageRegions
        {
            readonly C1Report report;
            List<List<Placed>> pages;
            int page;
            List<PageRegion> regions = new List<PageRegion>();

            public ReportDocument(C1Report report) { this.report = report; DocumentName = report.ReportName; }

            public bool Landscape => report.Layout.Landscape;

            public List<PageRegion> TakeRegions() { var r = regions; regions = new List<PageRegion>(); return r; }

            protected override void OnBeginPrint(PrintEventArgs e)
            {
                base.OnBeginPrint(e);
                report.RaiseStartReport();
                page = 0;
                pages = null;
            }

            protected override void OnPrintPage(PrintPageEventArgs e)
            {
                base.OnPrintPage(e);
                var l = report.Layout;
                float left = (float)(l.MarginLeft / 14.4), top = (float)(l.MarginTop / 14.4);
                float height = e.PageBounds.Height - top - (float)(l.MarginBottom / 14.4);
                if (pages == null) pages = report.Paginate(height);
                if (report.Cancel) { e.HasMorePages = false; return; }
                report.RaiseStartPage(page + 1);
                var items = pages[page];
                var first = items.FirstOrDefault();
                var header = report.Of("PageHeader");
                var footer = report.Of("PageFooter");
                float bodyTop = top + H(header);
                if (header != null) Draw(e.Graphics, new Placed { Section = header, Row = first?.Row }, left, top);
                foreach (var p in items) Draw(e.Graphics, p, left, bodyTop + p.Y);
                if (footer != null) Draw(e.Graphics, new Placed { Section = footer, Row = items.LastOrDefault()?.Row }, left, top + height - H(footer));
                e.HasMorePages = ++page < pages.Count && !report.Cancel;
            }

            protected override void OnEndPrint(PrintEventArgs e)
            {
                base.OnEndPrint(e);
                report.RaiseEndReport();
            }

            void Draw(Graphics g, Placed p, float x, float y)
            {
                foreach (var f in p.Section.Fields.Items.Where(f => f.Visible))
                {
                    var rect = new RectangleF(x + f.Left / 14.4f, y + f.Top / 14.4f, f.Width / 14.4f, f.Height / 14.4f);
                    if (f.Border) g.DrawRectangle(Pens.Black, rect.X, rect.Y, rect.Width, rect.Height);
                    if (f.Subreport != null) { DrawSubreport(g, f.Subreport, rect); continue; }
                    string text = Display(f, report.Value(f, p, page + 1, pages.Count));
                    using (var font = new Font(f.FontName, f.Size, (f.Bold ? FontStyle.Bold : 0) | (f.Italic ? FontStyle.Italic : 0)))
                    {
                        var link = report.Link(f, p, page + 1, pages.Count);
                        var format = new StringFormat { LineAlignment = StringAlignment.Near, Trimming = StringTrimming.EllipsisCharacter,
                            Alignment = f.Align == "Right" ? StringAlignment.Far : f.Align == "Center" ? StringAlignment.Center : StringAlignment.Near };
                        g.DrawString(text, font, link != null ? Brushes.Blue : Brushes.Black, rect, format);
                        regions.Add(new PageRegion { Bounds = rect, Text = text, Link = link });
                    }
                }
            }

            /// <summary>A subreport's header and detail rows, stacked inside the field.</summary>
            void DrawSubreport(Graphics g, C1Report sub, RectangleF area)
            {
                var state = g.Save();
                g.SetClip(area);
                float y = area.Y;
                var header = sub.Of("Header");
                var detail = sub.Of("Detail");
                var doc = new ReportDocument(sub) { pages = new List<List<Placed>>(), regions = regions };
                if (header != null) { doc.Draw(g, new Placed { Section = header }, area.X, y); y += H(header); }
                foreach (var row in sub.DataSource.Rows)
                {
                    if (detail == null || y > area.Bottom) break;
                    doc.Draw(g, new Placed { Section = detail, Row = row, Scope = new List<DataRowView> { row } }, area.X, y);
                    y += H(detail);
                }
                g.Restore(state);
            }
        }
    }
}
