// Report engine stand-in (a renderer: plain): reads a plain .rpx layout, binds each data row to its text boxes and lays them out as text pages.
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Globalization;
using System.Xml;
using GrapeCity.ActiveReports.Data;
using GrapeCity.ActiveReports.Document;

namespace GrapeCity.ActiveReports
{
    public class SectionReport
    {
        Section pageHeader, groupHeader, detail, groupFooter, pageFooter;

        public object DataSource { get; set; }
        public SectionDocument Document { get; } = new SectionDocument();
        public PageSettings PageSettings { get; } = new PageSettings();

        // Layout: <Report PaperWidth PaperHeight MarginLeft MarginRight MarginTop MarginBottom> with the sections
        // PageHeader, GroupHeader (DataField, NewPage), Detail (Columns, ColumnWidth, SkipField), GroupFooter and
        // PageFooter (each with Height), holding <TextBox Name Text|DataField Left Top Width Height FontSize Bold Align OutputFormat/>.
        // Sizes are in inches.
        public void LoadLayout(XmlReader reader)
        {
            var xml = new XmlDocument();
            xml.Load(reader);
            var root = xml.DocumentElement;
            PageSettings.PaperWidth = Num(root, "PaperWidth", 8.5f);
            PageSettings.PaperHeight = Num(root, "PaperHeight", 11f);
            PageSettings.Margins.Left = Num(root, "MarginLeft", 0.5f);
            PageSettings.Margins.Right = Num(root, "MarginRight", 0.5f);
            PageSettings.Margins.Top = Num(root, "MarginTop", 0.5f);
            PageSettings.Margins.Bottom = Num(root, "MarginBottom", 0.5f);
            pageHeader = Section.Read(root, "PageHeader");
            groupHeader = Section.Read(root, "GroupHeader");
            detail = Section.Read(root, "Detail") ?? new Section();
            groupFooter = Section.Read(root, "GroupFooter");
            pageFooter = Section.Read(root, "PageFooter");
        }

        public void Run()
        {
            // Only an SqlDBDataSource yields rows; any other DataSource, such as a DataTable or
            // DataSet, leaves the report with no rows and so no pages at all, while ActiveReports
            // binds those as well.
            var rows = DataSource is SqlDBDataSource source ? source.Read().Rows : new DataTable().Rows;
            var pages = Document.Pages;
            pages.Clear();
            SizeF size = PageSettings.Size;
            Margins m = PageSettings.Margins;
            float bottom = size.Height - m.Bottom - (pageFooter?.Height ?? 0) + 0.001f;
            Page page = null;
            DataRow pageRow = null;
            float y = 0;
            int col = 0;

            void Put(Section s, DataRow r, float top, float left)
            {
                foreach (var f in s.Fields)
                    page.Items.Add(new PageItem(f, m.Left + left + f.Left, top + f.Top, f.Value(r)));
            }
            void Footer()
            {
                if (page != null && pageFooter != null) Put(pageFooter, pageRow, size.Height - m.Bottom - pageFooter.Height, 0);
            }
            void NewPage(DataRow r)
            {
                Footer();
                page = new Page(size);
                pages.Add(page);
                pageRow = r;
                y = m.Top;
                col = 0;
                if (pageHeader != null) { Put(pageHeader, r, y, 0); y += pageHeader.Height; }
            }
            void Band(Section s, DataRow r)
            {
                if (s == null) return;
                if (col > 0) { y += detail.Height; col = 0; }
                if (y + s.Height > bottom) NewPage(r);
                Put(s, r, y, 0);
                // A band always takes exactly its Height, and text longer than its box does not
                // push the next band down, whereas ActiveReports sections and text boxes can grow
                // to fit their contents.
                y += s.Height;
            }
            void Cell(DataRow r)
            {
                if (col == 0 && y + detail.Height > bottom) NewPage(r);
                if (r != null) Put(detail, r, y, col * detail.ColumnWidth);
                if (++col >= detail.Columns) { col = 0; y += detail.Height; }
            }

            string key = null;
            for (int i = 0; i < rows.Count; i++)
            {
                DataRow row = rows[i];
                if (i == 0)
                {
                    NewPage(row);
                    if (detail.SkipField != null && rows[0].Table.Columns.Contains(detail.SkipField))
                        for (int k = Convert.ToInt32(row[detail.SkipField]); k > 0; k--) Cell(null);
                }
                if (groupHeader != null && (i == 0 || key != Field.Text(row, groupHeader.DataField)))
                {
                    if (i > 0)
                    {
                        Band(groupFooter, rows[i - 1]);
                        if (groupHeader.NewPage) NewPage(row);
                    }
                    key = Field.Text(row, groupHeader.DataField);
                    Band(groupHeader, row);
                }
                Cell(row);
            }
            if (rows.Count > 0)
            {
                if (groupHeader != null) Band(groupFooter, rows[rows.Count - 1]);
                Footer();
            }
        }

        internal static float Num(XmlElement e, string name, float fallback)
        {
            string v = e.GetAttribute(name);
            return v.Length == 0 ? fallback : float.Parse(v, CultureInfo.InvariantCulture);
        }
    }

    class Section
    {
        internal float Height, ColumnWidth;
        internal int Columns = 1;
        internal bool NewPage;
        internal string DataField, SkipField;
        internal readonly List<Field> Fields = new List<Field>();

        internal static Section Read(XmlElement root, string name)
        {
            if (!(root.SelectSingleNode(name) is XmlElement e)) return null;
            var s = new Section
            {
                Height = SectionReport.Num(e, "Height", 0),
                ColumnWidth = SectionReport.Num(e, "ColumnWidth", 0),
                Columns = (int)SectionReport.Num(e, "Columns", 1),
                NewPage = e.GetAttribute("NewPage") == "True",
                DataField = e.GetAttribute("DataField"),
                SkipField = e.HasAttribute("SkipField") ? e.GetAttribute("SkipField") : null,
            };
            // Only TextBox elements become fields, so any other control in the layout prints
            // nothing, whereas ActiveReports also draws labels, lines and pictures.
            foreach (XmlElement t in e.SelectNodes("TextBox"))
                s.Fields.Add(new Field(t));
            return s;
        }
    }

    class Field
    {
        internal readonly string FixedText, DataField, Format;
        internal readonly RectangleF Box;
        internal readonly float FontSize;
        internal readonly FontStyle Style;
        internal readonly StringFormat Align = new StringFormat();

        internal Field(XmlElement t)
        {
            FixedText = t.GetAttribute("Text");
            DataField = t.GetAttribute("DataField");
            Format = t.GetAttribute("OutputFormat");
            Box = new RectangleF(SectionReport.Num(t, "Left", 0), SectionReport.Num(t, "Top", 0),
                SectionReport.Num(t, "Width", 1), SectionReport.Num(t, "Height", 0.2f));
            FontSize = SectionReport.Num(t, "FontSize", 9);
            Style = t.GetAttribute("Bold") == "True" ? FontStyle.Bold : FontStyle.Regular;
            string a = t.GetAttribute("Align");
            Align.Alignment = a == "Right" ? StringAlignment.Far : a == "Center" ? StringAlignment.Center : StringAlignment.Near;
        }

        internal float Left => Box.Left;
        internal float Top => Box.Top;

        internal string Value(DataRow r) => DataField.Length == 0 ? FixedText : r == null ? "" : Text(r, DataField, Format);

        // A field the row lacks prints blank; text columns lose their padding.
        internal static string Text(DataRow r, string column, string format = "")
        {
            if (!r.Table.Columns.Contains(column)) return "";
            object v = r[column];
            if (v is DBNull) return "";
            if (format.Length > 0 && v is IFormattable f) return f.ToString(format, CultureInfo.CurrentCulture);
            return Convert.ToString(v).TrimEnd();
        }
    }
}
