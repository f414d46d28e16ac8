// Stand-in for ComponentOne C1.C1Preview (document object model, page settings, PDF export):
// a document is a list of pages drawn on 100-dpi bitmaps (1 pixel = 1/100 inch, the unit
// printing uses); any PrintDocument is turned into such pages by running its print events.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Imaging;
using System.Drawing.Printing;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text;

namespace C1.C1Preview
{
    public enum BreakEnum { Page = 1 }
    public enum MeasurementDeviceEnum { Screen = 0, Printer = 1 }
    public enum UnitTypeEnum { Inch = 1 }

    public struct Unit
    {
        public Unit(double value, UnitTypeEnum units) { Hundredths = value * 100; }
        internal double Hundredths { get; }
    }

    public class C1PageSettings
    {
        public Unit TopMargin { get; set; } = new Unit(1, UnitTypeEnum.Inch);
        public Unit BottomMargin { get; set; } = new Unit(1, UnitTypeEnum.Inch);
        public Unit LeftMargin { get; set; } = new Unit(1, UnitTypeEnum.Inch);
        public Unit RightMargin { get; set; } = new Unit(1, UnitTypeEnum.Inch);
    }

    public class PageLayout
    {
        public C1PageSettings PageSettings { get; } = new C1PageSettings();
    }

    public class RenderObject
    {
        public BreakEnum BreakAfter { get; set; }
        internal C1PrintDocument Document;
    }

    public class RenderArea : RenderObject
    {
        public RenderObjectCollection Children { get; } = new RenderObjectCollection();
    }

    public class RenderObjectCollection
    {
        internal readonly List<RenderObject> Items = new List<RenderObject>();
        internal C1PrintDocument Document;

        public void Add(RenderGraphics item)
        {
            item.Document = Document;
            Items.Add(item);
        }
    }

    /// <summary>A drawing as big as the page's printable area.</summary>
    public class RenderGraphics : RenderObject
    {
        internal Bitmap Image;
        Graphics graphics;

        public Graphics Graphics
        {
            get
            {
                if (graphics != null) return graphics;
                var size = Document?.ContentSize ?? new Size(650, 900);
                Image = Pages.NewPage(size.Width, size.Height);
                return graphics = System.Drawing.Graphics.FromImage(Image);
            }
        }
    }

    public class C1Hyperlink
    {
        internal C1Hyperlink(string url) { PdfURL = url; }
        public string PdfURL { get; }
    }

    public class C1PrintDocument : Component
    {
        static Graphics measurement;
        static MeasurementDeviceEnum device;
        internal List<Bitmap> Prerendered;
        List<List<RenderGraphics>> flowed;

        public C1PrintDocument()
        {
            Body = new RenderArea();
            Body.Children.Document = this;
        }

        public RenderArea Body { get; }
        public PageLayout PageLayout { get; } = new PageLayout();

        public static MeasurementDeviceEnum MeasurementDevice { get => device; set { device = value; measurement = null; } }
        public static string MeasurementPrinterName { get; set; }

        /// <summary>Measures on the printer named, else (or with no such printer) on a 100-dpi page.</summary>
        public static Graphics MeasurementGraphics
        {
            get
            {
                if (measurement != null) return measurement;
                if (device == MeasurementDeviceEnum.Printer)
                    try { return measurement = new PrinterSettings { PrinterName = MeasurementPrinterName }.CreateMeasurementGraphics(); }
                    catch (InvalidPrinterException) { }
                return measurement = Graphics.FromImage(Pages.NewPage(1, 1));
            }
        }

        const int PageWidth = 850, PageHeight = 1100;
        C1PageSettings Ps => PageLayout.PageSettings;
        internal Size ContentSize => new Size((int)(PageWidth - Ps.LeftMargin.Hundredths - Ps.RightMargin.Hundredths),
            (int)(PageHeight - Ps.TopMargin.Hundredths - Ps.BottomMargin.Hundredths));

        public void Clear()
        {
            Body.Children.Items.Clear();
            flowed = null;
        }

        /// <summary>Puts the drawings on pages: each fills the printable area, so each starts
        /// a page (BreakAfter Page asks for the same).</summary>
        public void Reflow() => flowed = Body.Children.Items.OfType<RenderGraphics>().Select(g => new List<RenderGraphics> { g }).ToList();

        /// <summary>
        /// The showProgress argument is ignored and no progress window appears, whereas the
        /// library's document shows a progress dialog while printing when it is true.
        /// </summary>
        public void Print(PrinterSettings printerSettings, bool showProgress)
        {
            var doc = ToPrintDocument();
            doc.PrinterSettings = printerSettings;
            doc.Print();
        }

        public void PrintDialog()
        {
            var doc = ToPrintDocument();
            using (var d = new System.Windows.Forms.PrintDialog { Document = doc, UseEXDialog = true })
                if (d.ShowDialog() == System.Windows.Forms.DialogResult.OK) doc.Print();
        }

        internal PrintDocument ToPrintDocument()
        {
            if (flowed == null) Reflow();
            var doc = new PrintDocument { DocumentName = "Document" };
            int page = 0;
            doc.BeginPrint += (s, e) => page = 0;
            doc.PrintPage += (s, e) =>
            {
                int count = Prerendered?.Count ?? flowed.Count;
                if (count == 0) return;
                var g = e.Graphics;
                g.PageUnit = GraphicsUnit.Display;
                if (Prerendered != null) g.DrawImage(Prerendered[page], 0, 0, PageWidth, PageHeight);
                else
                    foreach (var item in flowed[page].Where(i => i.Image != null))
                        g.DrawImage(item.Image, (float)Ps.LeftMargin.Hundredths, (float)Ps.TopMargin.Hundredths, item.Image.Width, item.Image.Height);
                e.HasMorePages = ++page < count;
            };
            return doc;
        }
    }

    /// <summary>A rendered page and where its texts and links are.</summary>
    internal class RenderedPage
    {
        public Bitmap Image;
        public List<PageRegion> Regions = new List<PageRegion>();
    }

    internal class PageRegion
    {
        public RectangleF Bounds;
        public string Text, Link;
    }

    /// <summary>A PrintDocument that tells where it drew texts and links on the last page.</summary>
    internal interface IPageRegions
    {
        bool Landscape { get; }
        List<PageRegion> TakeRegions();
    }

    internal static class Pages
    {
        internal static Bitmap NewPage(int width, int height)
        {
            var bmp = new Bitmap(Math.Max(1, width), Math.Max(1, height));
            bmp.SetResolution(100, 100);
            using (var g = Graphics.FromImage(bmp)) g.Clear(Color.White);
            return bmp;
        }

        static readonly MethodInfo onBegin = Method("OnBeginPrint"), onPage = Method("OnPrintPage"), onEnd = Method("OnEndPrint");
        static MethodInfo Method(string name) => typeof(PrintDocument).GetMethod(name, BindingFlags.Instance | BindingFlags.NonPublic);

        /// <summary>Runs the document's print events onto bitmaps, without a printer.</summary>
        internal static List<RenderedPage> Render(object document)
        {
            var doc = document is C1PrintDocument c ? c.ToPrintDocument() : document as PrintDocument;
            var pages = new List<RenderedPage>();
            if (doc == null) return pages;
            var settings = doc.DefaultPageSettings;
            Rectangle bounds;
            var m = new Margins(100, 100, 100, 100);
            bool landscape = (doc as IPageRegions)?.Landscape ?? false;
            // With no printer installed the page settings can't be read: a Letter page is used.
            try { landscape = settings.Landscape; m = settings.Margins; var p = settings.PaperSize; bounds = new Rectangle(0, 0, p.Width, p.Height); }
            catch (InvalidPrinterException) { bounds = new Rectangle(0, 0, 850, 1100); }
            if (landscape) bounds = new Rectangle(0, 0, bounds.Height, bounds.Width);
            var margins = new Rectangle(m.Left, m.Top, bounds.Width - m.Left - m.Right, bounds.Height - m.Top - m.Bottom);
            onBegin.Invoke(doc, new object[] { new PrintEventArgs() });
            try
            {
                PrintPageEventArgs e;
                do
                {
                    var page = new RenderedPage { Image = NewPage(bounds.Width, bounds.Height) };
                    using (var g = Graphics.FromImage(page.Image))
                    {
                        e = new PrintPageEventArgs(g, margins, bounds, settings);
                        onPage.Invoke(doc, new object[] { e });
                    }
                    if (doc is IPageRegions r) page.Regions = r.TakeRegions();
                    pages.Add(page);
                } while (e.HasMorePages && !e.Cancel);
            }
            finally { onEnd.Invoke(doc, new object[] { new PrintEventArgs() }); }
            return pages;
        }
    }
}

namespace C1.C1Preview.Export
{
    /// <summary>Writes a document to a PDF file, one JPEG image a page.</summary>
    public class PdfExporter
    {
        public object Document { get; set; }
        /// <summary>
        /// Preview, ShowOptions and UseCompression are never read by Export in this stub: no
        /// options dialog is shown and the file is not opened afterwards, unlike the library's
        /// exporters, which show an options dialog when ShowOptions is set and open the exported
        /// file when Preview is set.
        /// </summary>
        public bool Preview { get; set; }
        public bool ShowOptions { get; set; }
        public bool UseCompression { get; set; }

        /// <summary>
        /// Each page is written only as a JPEG picture of its bitmap, so the PDF holds no
        /// selectable text or clickable links, unlike the library's PDF export, which writes text
        /// and links as such.
        /// </summary>
        public void Export(string fileName)
        {
            var pages = Pages.Render(Document);
            using (var fs = File.Create(fileName))
            {
                var offsets = new List<long>();
                void Write(string s) { var b = Encoding.ASCII.GetBytes(s); fs.Write(b, 0, b.Length); }
                void Obj(string body, byte[] stream = null)
                {
                    offsets.Add(fs.Position);
                    Write($"{offsets.Count} 0 obj\n{body}\n");
                    if (stream != null) { Write("stream\n"); fs.Write(stream, 0, stream.Length); Write("\nendstream\n"); }
                    Write("endobj\n");
                }
                Write("%PDF-1.4\n");
                int n = pages.Count;
                Obj("<< /Type /Catalog /Pages 2 0 R >>");
                Obj($"<< /Type /Pages /Count {n} /Kids [{string.Join(" ", Enumerable.Range(0, n).Select(i => $"{3 + 3 * i} 0 R"))}] >>");
                var jpeg = ImageCodecInfo.GetImageEncoders().First(e => e.FormatID == ImageFormat.Jpeg.Guid);
                var quality = new EncoderParameters(1);
                quality.Param[0] = new EncoderParameter(System.Drawing.Imaging.Encoder.Quality, 90L);
                foreach (var p in pages)
                {
                    int id = offsets.Count + 1;
                    float w = p.Image.Width * 72f / 100, h = p.Image.Height * 72f / 100;
                    Obj(FormattableString.Invariant($"<< /Type /Page /Parent 2 0 R /MediaBox [0 0 {w:0.##} {h:0.##}] /Resources << /XObject << /Im0 {id + 2} 0 R >> >> /Contents {id + 1} 0 R >>"));
                    var content = Encoding.ASCII.GetBytes(FormattableString.Invariant($"q {w:0.##} 0 0 {h:0.##} 0 0 cm /Im0 Do Q"));
                    Obj($"<< /Length {content.Length} >>", content);
                    var ms = new MemoryStream();
                    p.Image.Save(ms, jpeg, quality);
                    Obj($"<< /Type /XObject /Subtype /Image /Width {p.Image.Width} /Height {p.Image.Height} /ColorSpace /DeviceRGB /BitsPerComponent 8 /Filter /DCTDecode /Length {ms.Length} >>", ms.ToArray());
                }
                long xref = fs.Position;
                Write($"xref\n0 {offsets.Count + 1}\n0000000000 65535 f \n");
                foreach (var o in offsets) Write($"{o:D10} 00000 n \n");
                Write($"trailer\n<< /Size {offsets.Count + 1} /Root 1 0 R >>\nstartxref\n{xref}\n%%EOF\n");
            }
        }
    }
}
