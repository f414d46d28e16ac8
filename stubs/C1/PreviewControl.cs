// Stand-in for ComponentOne C1.Win.C1Preview: the print preview control. It shows the pages of a
// PrintDocument or C1PrintDocument (rendered by C1.C1Preview.Pages) in a scrolling, zoomable
// pane, with the tool strips, page thumbnails, text search and hyperlink jumps.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Printing;
using System.Linq;
using System.Windows.Forms;
using C1.C1Preview;

namespace C1.Win.C1Preview
{
    /// <summary>
    /// Setting Document renders the pages into the pane's Pages list, and the thumbnail view then
    /// refills from that same list. The pane works out page rectangles from the zoom mode and
    /// layout each time it paints, scrolls, or hit-tests a click or link. The tool bars, the
    /// thumbnails and the search panel all act through the pane: GoToPage, ShowMatch, ZoomFactor
    /// and PageLayout.
    /// </summary>
    [Flags] public enum C1PreviewActionFlags { }
    [Flags] public enum ShowRulersFlags { }
    public enum PageLayoutEnum { Single = 0, FacingContinuous = 2 }
    public enum ZoomModeEnum { ActualSize = 1, PageWidth = 2, WholePage = 3 }

    public delegate void HyperlinkJumpEventHandler(object sender, HyperlinkJumpEventArgs e);

    public class HyperlinkJumpEventArgs : EventArgs
    {
        internal HyperlinkJumpEventArgs(C1Hyperlink link) { Hyperlink = link; }
        public C1Hyperlink Hyperlink { get; }
        public bool Cancel { get; set; }
    }

    public class C1PrintPreviewControl : Panel, ISupportInitialize
    {
        object document;
        readonly Panel navigation = new Panel { Dock = DockStyle.Left, Width = 165 };

        public C1PrintPreviewControl()
        {
            PreviewPane = new C1PreviewPane { Dock = DockStyle.Fill };
            PreviewTextSearchPanel = new C1PreviewTextSearchPanel(PreviewPane) { Dock = DockStyle.Right, Width = 180, Visible = false };
            PreviewThumbnailView = new C1PreviewThumbnailView(PreviewPane) { Dock = DockStyle.Fill };
            PreviewOutlineView = new C1PreviewOutlineView { Dock = DockStyle.Bottom, Height = 0 };
            navigation.Controls.Add(PreviewThumbnailView);
            navigation.Controls.Add(PreviewOutlineView);
            ToolBars = new C1PrintPreviewToolBars(this);
            Controls.Add(PreviewPane);
            Controls.Add(PreviewTextSearchPanel);
            Controls.Add(navigation);
            foreach (var bar in new ToolStrip[] { ToolBars.Text, ToolBars.Page, ToolBars.Zoom, ToolBars.Navigation, ToolBars.File }) Controls.Add(bar);
        }

        /// <summary>
        /// AvailablePreviewActions is only stored in this stub, and nothing reads it. In the C1
        /// control it governs which preview actions are offered.
        /// </summary>
        public C1PreviewActionFlags AvailablePreviewActions { get; set; }
        public bool NavigationPanelVisible { get => navigation.Visible; set => navigation.Visible = value; }
        public C1PreviewOutlineView PreviewOutlineView { get; }
        public C1PreviewPane PreviewPane { get; }
        public C1PreviewTextSearchPanel PreviewTextSearchPanel { get; }
        public C1PreviewThumbnailView PreviewThumbnailView { get; }
        public C1PrintPreviewToolBars ToolBars { get; }

        /// <summary>A PrintDocument or C1PrintDocument; its pages are rendered and shown.</summary>
        public object Document
        {
            get => document;
            set
            {
                document = value;
                PreviewPane.SetDocument(value);
                PreviewThumbnailView.Fill();
            }
        }

        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
    }

    public class C1PreviewPane : Panel, ISupportInitialize
    {
        internal List<RenderedPage> Pages = new List<RenderedPage>();
        object document;
        double zoomFactor = 1;
        ZoomModeEnum zoomMode = ZoomModeEnum.PageWidth;
        PageLayoutEnum pageLayout;
        RectangleF? match;
        int matchPage = -1;

        public C1PreviewPane()
        {
            AutoScroll = true;
            DoubleBuffered = true;
            BackColor = SystemColors.AppWorkspace;
        }

        /// <summary>
        /// IntegrateExternalTools and ShowRulers are only stored here. No rulers are ever drawn,
        /// unlike the C1 preview pane, which shows rulers as these flags ask.
        /// </summary>
        public bool IntegrateExternalTools { get; set; }
        public ShowRulersFlags ShowRulers { get; set; }
        public PageLayoutEnum PageLayout { get => pageLayout; set { pageLayout = value; Relayout(); } }
        public ZoomModeEnum ZoomMode { get => zoomMode; set { zoomMode = value; Relayout(); } }

        /// <summary>1 is actual size; setting it leaves the fitting zoom modes.</summary>
        public double ZoomFactor { get => zoomFactor; set { zoomFactor = value; zoomMode = 0; Relayout(); } }

        public event HyperlinkJumpEventHandler HyperlinkJump;

        internal void SetDocument(object doc)
        {
            document = doc;
            Pages = C1.C1Preview.Pages.Render(doc);
            match = null;
            Relayout();
            AutoScrollPosition = Point.Empty;
        }

        /// <summary>Screen pixels for 1/100 inch of page.</summary>
        double ZoomScale
        {
            get
            {
                if (Pages.Count == 0) return 1;
                int per = pageLayout == PageLayoutEnum.Single ? 1 : 2;
                double w = Pages[0].Image.Width * per + 20 * (per + 1), h = Pages[0].Image.Height + 40;
                switch (zoomMode)
                {
                    case ZoomModeEnum.ActualSize: return 0.96;
                    case ZoomModeEnum.PageWidth: return Math.Max(0.05, (ClientSize.Width - SystemInformation.VerticalScrollBarWidth) / w);
                    case ZoomModeEnum.WholePage: return Math.Max(0.05, Math.Min(ClientSize.Width / w, ClientSize.Height / h));
                    default: return 0.96 * zoomFactor;
                }
            }
        }

        /// <summary>Where each page is, in unscrolled pane pixels.</summary>
        List<Rectangle> PageRects()
        {
            double s = ZoomScale;
            int per = pageLayout == PageLayoutEnum.Single ? 1 : 2, y = 20;
            var rects = new List<Rectangle>();
            for (int i = 0; i < Pages.Count; i += per)
            {
                int x = 20, rowHeight = 0;
                for (int j = i; j < i + per && j < Pages.Count; j++)
                {
                    var img = Pages[j].Image;
                    var r = new Rectangle(x, y, (int)(img.Width * s), (int)(img.Height * s));
                    rects.Add(r);
                    x = r.Right + 20;
                    rowHeight = Math.Max(rowHeight, r.Height);
                }
                y += rowHeight + 20;
            }
            return rects;
        }

        void Relayout()
        {
            var rects = PageRects();
            AutoScrollMinSize = rects.Count == 0 ? Size.Empty : new Size(rects.Max(r => r.Right) + 20, rects.Max(r => r.Bottom) + 20);
            Invalidate();
        }

        protected override void OnResize(EventArgs e) { base.OnResize(e); Relayout(); }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var rects = PageRects();
            e.Graphics.TranslateTransform(AutoScrollPosition.X, AutoScrollPosition.Y);
            e.Graphics.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic;
            for (int i = 0; i < rects.Count; i++)
            {
                var r = rects[i];
                e.Graphics.FillRectangle(Brushes.DimGray, r.X + 3, r.Y + 3, r.Width, r.Height);
                e.Graphics.DrawImage(Pages[i].Image, r);
                e.Graphics.DrawRectangle(Pens.Black, r);
                if (i == matchPage && match.HasValue)
                    using (var b = new SolidBrush(Color.FromArgb(80, Color.Yellow)))
                        e.Graphics.FillRectangle(b, ToScreen(r, match.Value));
            }
        }

        RectangleF ToScreen(Rectangle page, RectangleF area)
        {
            double s = ZoomScale;
            return new RectangleF(page.X + (float)(area.X * s), page.Y + (float)(area.Y * s), (float)(area.Width * s), (float)(area.Height * s));
        }

        PageRegion LinkAt(Point p)
        {
            var rects = PageRects();
            var at = new Point(p.X - AutoScrollPosition.X, p.Y - AutoScrollPosition.Y);
            for (int i = 0; i < rects.Count; i++)
                foreach (var region in Pages[i].Regions.Where(x => x.Link != null))
                    if (ToScreen(rects[i], region.Bounds).Contains(at)) return region;
            return null;
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            Cursor = LinkAt(e.Location) != null ? Cursors.Hand : Cursors.Default;
        }

        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            var link = LinkAt(e.Location);
            if (link != null) HyperlinkJump?.Invoke(this, new HyperlinkJumpEventArgs(new C1Hyperlink(Uri.EscapeDataString(link.Link))));
        }

        int CurrentPage
        {
            get
            {
                var rects = PageRects();
                int y = -AutoScrollPosition.Y;
                int i = rects.FindIndex(r => r.Bottom > y + 10);
                return i < 0 ? Math.Max(0, rects.Count - 1) : i;
            }
        }

        internal void GoToPage(int page)
        {
            var rects = PageRects();
            if (page < 0 || page >= rects.Count) return;
            AutoScrollPosition = new Point(-AutoScrollPosition.X, rects[page].Y - 10);
            Invalidate();
        }

        internal void ShowMatch(int page, RectangleF area)
        {
            matchPage = page;
            match = area;
            GoToPage(page);
        }

        public void DoGoNextPage() => GoToPage(Math.Min(Pages.Count - 1, CurrentPage + (pageLayout == PageLayoutEnum.Single ? 1 : 2)));
        public void DoGoPreviousPage() => GoToPage(Math.Max(0, CurrentPage - (pageLayout == PageLayoutEnum.Single ? 1 : 2)));
        public void DoScrollTop() => GoToPage(0);
        public void DoScrollBottom() => GoToPage(Pages.Count - 1);

        PrintDocument PrintableDocument => document is C1PrintDocument c ? c.ToPrintDocument() : document as PrintDocument;

        public void PageSetup()
        {
            // Page setup acts only on a plain PrintDocument in this stub. A C1PrintDocument is
            // left as it is, and no dialog opens for it.
            if (!(document is PrintDocument doc)) return;
            using (var d = new PageSetupDialog { Document = doc })
                if (d.ShowDialog() == DialogResult.OK) SetDocument(document);
        }

        public void Print()
        {
            var doc = PrintableDocument;
            if (doc == null) return;
            using (var d = new PrintDialog { Document = doc, UseEXDialog = true })
                if (d.ShowDialog() == DialogResult.OK) doc.Print();
        }

        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
    }

    /// <summary>
    /// The outline view stays an empty TreeView in this stub, and the control gives it height 0, so
    /// it is never seen. The C1 outline view lists the document's outline entries.
    /// </summary>
    public class C1PreviewOutlineView : TreeView { }

    /// <summary>Page thumbnails; a click shows that page.</summary>
    public class C1PreviewThumbnailView : ListView
    {
        readonly C1PreviewPane pane;

        internal C1PreviewThumbnailView(C1PreviewPane pane)
        {
            this.pane = pane;
            LargeImageList = new ImageList { ImageSize = new Size(77, 100), ColorDepth = ColorDepth.Depth24Bit };
            MultiSelect = false;
        }

        public bool UseImageAsThumbnail { get; set; }

        internal void Fill()
        {
            Items.Clear();
            LargeImageList.Images.Clear();
            for (int i = 0; i < pane.Pages.Count; i++)
            {
                LargeImageList.Images.Add(new Bitmap(pane.Pages[i].Image, LargeImageList.ImageSize));
                Items.Add(new ListViewItem((i + 1).ToString(), i));
            }
        }

        protected override void OnSelectedIndexChanged(EventArgs e)
        {
            base.OnSelectedIndexChanged(e);
            if (SelectedIndices.Count > 0) pane.GoToPage(SelectedIndices[0]);
        }
    }

    /// <summary>Finds text the document drew, page after page.</summary>
    public class C1PreviewTextSearchPanel : Panel
    {
        readonly C1PreviewPane pane;
        readonly TextBox text = new TextBox { Dock = DockStyle.Top };
        readonly Label status = new Label { Dock = DockStyle.Top, Height = 40 };
        int page, region = -1;

        internal C1PreviewTextSearchPanel(C1PreviewPane pane)
        {
            this.pane = pane;
            var find = new Button { Text = "Find next", Dock = DockStyle.Top };
            find.Click += (s, e) => FindNext();
            text.TextChanged += (s, e) => { page = 0; region = -1; };
            Controls.Add(status);
            Controls.Add(find);
            Controls.Add(text);
        }

        void FindNext()
        {
            var pages = pane.Pages;
            for (int n = 0; n <= pages.Count; n++, page = (page + 1) % Math.Max(1, pages.Count), region = -1)
            {
                if (page >= pages.Count) break;
                var regions = pages[page].Regions;
                for (int i = region + 1; i < regions.Count; i++)
                    if (regions[i].Text?.IndexOf(text.Text, StringComparison.CurrentCultureIgnoreCase) >= 0)
                    {
                        region = i;
                        status.Text = "Page " + (page + 1);
                        pane.ShowMatch(page, regions[i].Bounds);
                        return;
                    }
            }
            status.Text = "Not found";
        }
    }

    public class C1PrintPreviewToolBars
    {
        internal C1PrintPreviewToolBars(C1PrintPreviewControl owner)
        {
            var pane = owner.PreviewPane;
            File = new FileToolBar(pane);
            Navigation = new NavigationToolBar(pane);
            Page = new PageToolBar(pane);
            Text = new TextToolBar(owner);
            Zoom = new ZoomToolBar(pane);
        }

        public FileToolBar File { get; }
        public NavigationToolBar Navigation { get; }
        public PageToolBar Page { get; }
        public TextToolBar Text { get; }
        public ZoomToolBar Zoom { get; }

        internal static ToolStripButton Button(ToolStrip bar, string text, Action click)
        {
            var b = new ToolStripButton(text);
            if (click != null) b.Click += (s, e) => click();
            bar.Items.Add(b);
            return b;
        }
    }

    public class FileToolBar : ToolStrip
    {
        internal FileToolBar(C1PreviewPane pane)
        {
            Dock = DockStyle.Top;
            // Open, Save and Reflow get no click action in this stub, unlike the C1 preview, where
            // they open, save and reflow the document.
            Open = C1PrintPreviewToolBars.Button(this, "Open", null);
            Save = C1PrintPreviewToolBars.Button(this, "Save", null);
            Print = C1PrintPreviewToolBars.Button(this, "Print", pane.Print);
            PageSetup = C1PrintPreviewToolBars.Button(this, "Page Setup", pane.PageSetup);
            Reflow = C1PrintPreviewToolBars.Button(this, "Reflow", null);
        }

        public ToolStripButton Open { get; }
        public ToolStripButton PageSetup { get; }
        public ToolStripButton Print { get; }
        public ToolStripButton Reflow { get; }
        public ToolStripButton Save { get; }
    }

    public class NavigationToolBar : ToolStrip
    {
        internal NavigationToolBar(C1PreviewPane pane)
        {
            Dock = DockStyle.Top;
            GoFirst = C1PrintPreviewToolBars.Button(this, "First", pane.DoScrollTop);
            GoPrev = C1PrintPreviewToolBars.Button(this, "Previous", pane.DoGoPreviousPage);
            // The page box and the "of" label are never updated when the pane scrolls, and the
            // label is left empty, unlike the C1 tool bar, which shows the current page and the
            // page count. Enter in the box still jumps to the typed page.
            Items.Add(LblPage = new ToolStripLabel("Page"));
            Items.Add(PageNo = new ToolStripTextBox { Width = 40 });
            Items.Add(LblOfPages = new ToolStripLabel());
            GoNext = C1PrintPreviewToolBars.Button(this, "Next", pane.DoGoNextPage);
            GoLast = C1PrintPreviewToolBars.Button(this, "Last", pane.DoScrollBottom);
            Items.Add(HistoryPrev = new ToolStripSplitButton("Back"));
            Items.Add(HistoryNext = new ToolStripSplitButton("Forward"));
            PageNo.KeyDown += (s, e) => { if (e.KeyCode == Keys.Enter && int.TryParse(PageNo.Text, out int p)) pane.GoToPage(p - 1); };
        }

        public ToolStripButton GoFirst { get; }
        public ToolStripButton GoLast { get; }
        public ToolStripButton GoNext { get; }
        public ToolStripButton GoPrev { get; }
        public ToolStripSplitButton HistoryNext { get; }
        public ToolStripSplitButton HistoryPrev { get; }
        public ToolStripLabel LblOfPages { get; }
        public ToolStripLabel LblPage { get; }
        public ToolStripTextBox PageNo { get; }
        public string ToolTipPageNo { get => PageNo.ToolTipText; set => PageNo.ToolTipText = value; }
    }

    public class PageToolBar : ToolStrip
    {
        internal PageToolBar(C1PreviewPane pane)
        {
            Dock = DockStyle.Top;
            Single = C1PrintPreviewToolBars.Button(this, "Single", () => pane.PageLayout = PageLayoutEnum.Single);
            Continuous = C1PrintPreviewToolBars.Button(this, "Continuous", () => pane.PageLayout = PageLayoutEnum.Single);
            Facing = C1PrintPreviewToolBars.Button(this, "Facing", () => pane.PageLayout = PageLayoutEnum.FacingContinuous);
            FacingContinuous = C1PrintPreviewToolBars.Button(this, "Facing Continuous", () => pane.PageLayout = PageLayoutEnum.FacingContinuous);
        }

        public ToolStripButton Continuous { get; }
        public ToolStripButton Facing { get; }
        public ToolStripButton FacingContinuous { get; }
        public ToolStripButton Single { get; }
    }

    public class TextToolBar : ToolStrip
    {
        internal TextToolBar(C1PrintPreviewControl owner)
        {
            Dock = DockStyle.Top;
            // Hand and Select Text do nothing in this stub. In the C1 preview they switch the
            // mouse between panning and selecting text.
            Hand = C1PrintPreviewToolBars.Button(this, "Hand", null);
            SelectText = C1PrintPreviewToolBars.Button(this, "Select Text", null);
            Find = C1PrintPreviewToolBars.Button(this, "Find", () => owner.PreviewTextSearchPanel.Visible = !owner.PreviewTextSearchPanel.Visible);
        }

        public ToolStripButton Find { get; }
        public ToolStripButton Hand { get; }
        public ToolStripButton SelectText { get; }
    }

    public class ZoomToolBar : ToolStrip
    {
        internal ZoomToolBar(C1PreviewPane pane)
        {
            Dock = DockStyle.Top;
            ZoomOut = C1PrintPreviewToolBars.Button(this, "Zoom Out", () => pane.ZoomFactor = pane.ZoomFactor / 1.25);
            ZoomIn = C1PrintPreviewToolBars.Button(this, "Zoom In", () => pane.ZoomFactor = pane.ZoomFactor * 1.25);
            Items.Add(ZoomFactor = new ToolStripTextBox { Width = 50 });
            Items.Add(DropZoomFactor = new ToolStripDropDownButton());
            foreach (var p in new[] { 50, 75, 100, 150, 200 })
                DropZoomFactor.DropDownItems.Add(p + "%", null, (s, e) => pane.ZoomFactor = p / 100.0);
            // These two menu items are made but added to no strip, and the Zoom split button gets
            // no items or click action, so neither one can be used from the tool bar here.
            ZoomInTool = new ToolStripMenuItem("Zoom In", null, (s, e) => pane.ZoomFactor = pane.ZoomFactor * 1.25);
            ZoomOutTool = new ToolStripMenuItem("Zoom Out", null, (s, e) => pane.ZoomFactor = pane.ZoomFactor / 1.25);
            Items.Add(ZoomTool = new ToolStripSplitButton("Zoom"));
            ZoomFactor.KeyDown += (s, e) => { if (e.KeyCode == Keys.Enter && double.TryParse(ZoomFactor.Text.TrimEnd('%'), out double z)) pane.ZoomFactor = z / 100; };
        }

        public ToolStripDropDownButton DropZoomFactor { get; }
        public ToolStripTextBox ZoomFactor { get; }
        public ToolStripButton ZoomIn { get; }
        public ToolStripMenuItem ZoomInTool { get; }
        public ToolStripButton ZoomOut { get; }
        public ToolStripMenuItem ZoomOutTool { get; }
        public ToolStripSplitButton ZoomTool { get; }
        public string ToolTipToolZoomIn { get => ZoomInTool.ToolTipText; set => ZoomInTool.ToolTipText = value; }
        public string ToolTipToolZoomOut { get => ZoomOutTool.ToolTipText; set => ZoomOutTool.ToolTipText = value; }
        public string ToolTipZoomFactor { get => ZoomFactor.ToolTipText; set => ZoomFactor.ToolTipText = value; }
    }
}
