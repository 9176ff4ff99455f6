// Report engine stand-in (a renderer: plain): the pages a report run makes, its page settings and its printer (System.Drawing.Printing).
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Printing;
using System.Windows.Forms;

namespace GrapeCity.ActiveReports.Document
{
    public class SectionDocument
    {
        internal List<Page> Pages { get; } = new List<Page>();
        public Printer Printer { get; } = new Printer();

        // Draws every page on Printer.PrinterName (the system's default printer when it is empty), then raises Printer.EndPrint.
        internal void Print(bool showPrintDialog)
        {
            if (Pages.Count == 0) return;
            using (var pd = new PrintDocument())
            {
                if (!string.IsNullOrEmpty(Printer.PrinterName)) pd.PrinterSettings.PrinterName = Printer.PrinterName;
                if (showPrintDialog)
                    using (var dialog = new PrintDialog { PrinterSettings = pd.PrinterSettings })
                        if (dialog.ShowDialog() != DialogResult.OK) return;
                SizeF size = Pages[0].Size;
                pd.DefaultPageSettings.PaperSize = new PaperSize("Custom", (int)(size.Width * 100 + 0.5f), (int)(size.Height * 100 + 0.5f));
                pd.DefaultPageSettings.Margins = new System.Drawing.Printing.Margins(0, 0, 0, 0);
                pd.PrintController = new StandardPrintController();
                int next = 0;
                pd.PrintPage += (s, e) =>
                {
                    e.Graphics.PageUnit = GraphicsUnit.Point;
                    Pages[next].Draw(e.Graphics, 0, 0, 72);
                    e.HasMorePages = ++next < Pages.Count;
                };
                pd.EndPrint += (s, e) => Printer.OnEndPrint(e);
                pd.Print();
            }
        }
    }

    public class Printer
    {
        public string PrinterName { get; set; } = "";
        public event PrintEventHandler EndPrint;
        internal void OnEndPrint(PrintEventArgs e) => EndPrint?.Invoke(this, e);
    }

    public class PageSettings
    {
        // Custom: the layout's own paper size.
        public PaperKind PaperKind { get; set; } = PaperKind.Custom;
        public Margins Margins { get; } = new Margins();
        internal float PaperWidth, PaperHeight;

        internal SizeF Size =>
            PaperKind == PaperKind.Letter ? new SizeF(8.5f, 11f) :
            PaperKind == PaperKind.A4 ? new SizeF(8.27f, 11.69f) : new SizeF(PaperWidth, PaperHeight);
    }

    // In inches.
    public class Margins
    {
        public float Left { get; set; }
        public float Right { get; set; }
        public float Top { get; set; }
        public float Bottom { get; set; }
    }

    // A page is a list of texts placed in inches from its top left corner.
    class Page
    {
        internal readonly SizeF Size;
        internal readonly List<PageItem> Items = new List<PageItem>();
        internal Page(SizeF size) { Size = size; }

        // left and top in inches; dpi: units of the graphics per inch (Mono's printer graphics draw right in points only).
        // Font sizes are given in those units too: Mono's printer graphics scale a size in points once more.
        internal void Draw(Graphics g, float left, float top, float dpi)
        {
            g.FillRectangle(Brushes.White, left * dpi, top * dpi, Size.Width * dpi, Size.Height * dpi);
            foreach (var item in Items)
                using (var font = new Font("Arial", item.Field.FontSize * dpi / 72, item.Field.Style, GraphicsUnit.World))
                    g.DrawString(item.Text, font, Brushes.Black, new RectangleF((left + item.X) * dpi, (top + item.Y) * dpi,
                        item.Field.Box.Width * dpi, item.Field.Box.Height * dpi), item.Field.Align);
        }
    }

    class PageItem
    {
        internal readonly Field Field;
        internal readonly float X, Y;
        internal readonly string Text;
        internal PageItem(Field field, float x, float y, string text) { Field = field; X = x; Y = y; Text = text; }
    }
}
