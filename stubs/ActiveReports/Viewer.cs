// Report engine stand-in (a renderer: plain): the preview control; shows a document's pages one under another and prints them.
using System.Drawing;
using System.Windows.Forms;
using GrapeCity.ActiveReports.Document;

namespace GrapeCity.ActiveReports.Viewer.Win
{
    public class Viewer : UserControl
    {
        const float Gap = 0.2f;
        readonly PagePanel panel = new PagePanel { Dock = DockStyle.Fill, AutoScroll = true, BackColor = Color.Gray };
        SectionDocument document;

        public Viewer()
        {
            var tools = new ToolStrip { Dock = DockStyle.Top };
            tools.Items.Add("Print", null, (s, e) => Print(false, false, false));
            panel.Paint += PaintPages;
            Controls.Add(panel);
            Controls.Add(tools);
        }

        /// <summary>
        /// CurrentPage and PreviewPages are only stored: neither moves to a page nor limits what is
        /// shown, since every page is always drawn, one under another.
        /// </summary>
        public int CurrentPage { get; set; }
        public int PreviewPages { get; set; }
        public ViewerSidebar Sidebar { get; } = new ViewerSidebar();

        public SectionDocument Document
        {
            get { return document; }
            set
            {
                document = value;
                SizeF all = SizeF.Empty;
                foreach (var page in value?.Pages ?? new System.Collections.Generic.List<Page>())
                    all = new SizeF(System.Math.Max(all.Width, page.Size.Width), all.Height + page.Size.Height + Gap);
                using (var g = panel.CreateGraphics())
                    panel.AutoScrollMinSize = new Size((int)((all.Width + 2 * Gap) * g.DpiX), (int)((all.Height + Gap) * g.DpiY));
                panel.Invalidate();
            }
        }

        public void LoadDocument(SectionReport report) => Document = report.Document;

        /// <summary>
        /// Only showPrintDialog is used; the progress dialog and printing thread flags are ignored,
        /// so printing runs on the caller's thread with no progress window, unlike the
        /// ActiveReports viewer, which honours both.
        /// </summary>
        public void Print(bool showPrintDialog, bool showPrintProgressDialog, bool usePrintingThread) => document?.Print(showPrintDialog);

        void PaintPages(object sender, PaintEventArgs e)
        {
            if (document == null) return;
            float x = panel.AutoScrollPosition.X / e.Graphics.DpiX + Gap, y = panel.AutoScrollPosition.Y / e.Graphics.DpiY + Gap;
            foreach (var page in document.Pages)
            {
                page.Draw(e.Graphics, x, y, e.Graphics.DpiX);
                y += page.Size.Height + Gap;
            }
        }

        class PagePanel : Panel
        {
            public PagePanel() { DoubleBuffered = true; ResizeRedraw = true; }
        }
    }

    // Holds what the form designer sets on the side bar; the plain viewer has no side bar to show.
    public class ViewerSidebar
    {
        public int Width { get; set; }
        public SidebarPanel ParametersPanel { get; } = new SidebarPanel();
        public SidebarPanel SearchPanel { get; } = new SidebarPanel();
        public SidebarPanel ThumbnailsPanel { get; } = new SidebarPanel();
        public SidebarPanel TocPanel { get; } = new SidebarPanel();
    }

    public class SidebarPanel
    {
        public ContextMenu ContextMenu { get; set; }
        public string Text { get; set; }
        public int Width { get; set; }
        public double Zoom { get; set; }
        public bool Expanded { get; set; }
    }
}
