// Stand-in for the quick-print COM server bp_Schnelldruck (a VB6 ActiveX DLL, class clsSchnelldruck; interop in
// bp_Schnelldruck/): prints the visible rows of one or two grids (VSFlexGrid stand-ins) under the header line and
// the text before the grid, above the footer line, through a PrintDocument: in a PrintPreviewDialog, after a
// PrintDialog, or straight into the file sAcrobatFileName (Mono's printing writes PostScript). Mono prints only
// with a printer installed (CUPS).
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Printing;
using System.Windows.Forms;
using VSFlex7DAO;

namespace bp_Schnelldruck.Server
{
    public class clsSchnelldruck
    {
        static readonly Font TextFont = new Font("Arial", 8), BoldFont = new Font("Arial", 8, FontStyle.Bold), HeadFont = new Font("Arial", 12, FontStyle.Bold);
        static readonly StringFormat CellFormat = new StringFormat(StringFormatFlags.NoWrap) { LineAlignment = StringAlignment.Center, Trimming = StringTrimming.EllipsisCharacter };
        const float TwipsPerHundredthInch = 14.4f;
        PrintPreviewDialog preview;

        public object FlexGrid { get; set; }
        public object FlexGrid2 { get; set; }
        public bool bShowSecondGridOnNewPage { get; set; }
        public string sKopfZeile { get; set; } = "";
        public string sFusszeile { get; set; } = "";
        public string sTextVorFlex { get; set; } = "";
        public object sTextNachFlex { get; set; }
        public bool bMitDialog { get; set; }
        public string sAcrobatFileName { get; set; } = "";

        public void StarteSchnelldruck(ref bool bMitVorschau)
        {
            // What the pages show, in order: a text (string), a grid row (grid, row), or a page break (null).
            var items = new List<object>();
            if (!string.IsNullOrEmpty(sTextVorFlex)) items.Add(sTextVorFlex);
            AddRows(items, FlexGrid as VSFlexGrid);
            if (FlexGrid2 is VSFlexGrid grid2)
            {
                if (bShowSecondGridOnNewPage) items.Add(null);
                AddRows(items, grid2);
            }
            if (!string.IsNullOrEmpty(sTextNachFlex as string)) items.Add(sTextNachFlex);

            using (var doc = new PrintDocument { DocumentName = sKopfZeile })
            {
                int next = 0;
                doc.BeginPrint += (s, e) => next = 0;
                doc.PrintPage += (s, e) => next = PrintPage(e, items, next);
                if (!string.IsNullOrEmpty(sAcrobatFileName))
                {
                    doc.PrinterSettings.PrintToFile = true;
                    doc.PrinterSettings.PrintFileName = sAcrobatFileName;
                    doc.Print();
                }
                else if (bMitVorschau)
                    using (preview = new PrintPreviewDialog { Document = doc, Width = 800, Height = 700 })
                        preview.ShowDialog();
                else if (!bMitDialog)
                    doc.Print();
                else
                    using (var dialog = new PrintDialog { Document = doc })
                        if (dialog.ShowDialog() == DialogResult.OK) doc.Print();
                preview = null;
            }
        }

        /// <summary>Creates a grid, as the server's own forms do, to show that the grid control can be made.</summary>
        public bool JustForKPL_FlexGrid_Instantiate()
        {
            using (new VSFlexGrid()) return true;
        }

        public void Close_Schnelldruck() => preview?.Close();

        static void AddRows(List<object> items, VSFlexGrid grid)
        {
            for (int r = 0; grid != null && r < grid.Rows; r++)
                if (!grid.get_RowHidden(r)) items.Add(Tuple.Create(grid, r));
        }

        /// <summary>Draws one page from items[next] on and returns the index of the first item left for the next page.
        /// A grid's fixed rows head each page that goes on with that grid.</summary>
        int PrintPage(PrintPageEventArgs e, List<object> items, int next)
        {
            var g = e.Graphics;
            var m = e.MarginBounds;
            float y = m.Top, bottom = m.Bottom - TextFont.GetHeight(g) - 10;
            if (!string.IsNullOrEmpty(sKopfZeile))
            {
                g.DrawString(sKopfZeile, HeadFont, Brushes.Black, m.Left, y);
                y += HeadFont.GetHeight(g) + 10;
            }
            g.DrawString(sFusszeile, TextFont, Brushes.Black, m.Left, bottom + 10);
            float top = y;
            VSFlexGrid onPage = null;
            for (; next < items.Count; next++)
            {
                if (items[next] == null)
                {
                    if (y > top) { next++; break; }
                    continue;
                }
                if (items[next] is string text)
                {
                    float h = g.MeasureString(text, TextFont, m.Width).Height;
                    if (y + h > bottom && y > top) break;
                    g.DrawString(text, TextFont, Brushes.Black, new RectangleF(m.Left, y, m.Width, h));
                    y += h + 10;
                    continue;
                }
                var (grid, row) = (Tuple<VSFlexGrid, int>)items[next];
                if (row < grid.FixedRows) onPage = grid;
                if (onPage != grid)
                {
                    float fixedHeight = 0;
                    for (int r = 0; r < grid.FixedRows; r++) if (!grid.get_RowHidden(r)) fixedHeight += RowHeight(g, grid, r);
                    if (y + fixedHeight + RowHeight(g, grid, row) > bottom && y > top) break;
                    for (int r = 0; r < grid.FixedRows; r++) if (!grid.get_RowHidden(r)) y = DrawRow(g, grid, r, m.Left, y, m.Width);
                    onPage = grid;
                }
                if (y + RowHeight(g, grid, row) > bottom && y > top) break;
                y = DrawRow(g, grid, row, m.Left, y, m.Width);
            }
            e.HasMorePages = next < items.Count;
            return next;
        }

        static float RowHeight(Graphics g, VSFlexGrid grid, int row) => Math.Max(TextFont.GetHeight(g) + 4, grid.get_RowHeight(row) / TwipsPerHundredthInch);

        /// <summary>Draws the visible cells of a row with the grid's column widths, narrowed to fit the page width.</summary>
        static float DrawRow(Graphics g, VSFlexGrid grid, int row, float x, float y, float width)
        {
            float total = 0, h = RowHeight(g, grid, row);
            for (int c = 0; c < grid.Cols; c++) if (!grid.get_ColHidden(c)) total += grid.get_ColWidth(c) / TwipsPerHundredthInch;
            float scale = total > width ? width / total : 1;
            for (int c = 0; c < grid.Cols; c++)
            {
                if (grid.get_ColHidden(c)) continue;
                var rect = new RectangleF(x, y, grid.get_ColWidth(c) / TwipsPerHundredthInch * scale, h);
                bool isFixed = row < grid.FixedRows || c < grid.FixedCols;
                var back = grid.get_Cell(CellPropertySettings.flexcpBackColor, row, c);
                var fore = grid.get_Cell(CellPropertySettings.flexcpForeColor, row, c);
                if (back != null || isFixed)
                    using (var b = new SolidBrush(back != null ? ColorTranslator.FromOle(Convert.ToInt32(back)) : Color.Gainsboro))
                        g.FillRectangle(b, rect);
                g.DrawRectangle(Pens.Gray, rect.X, rect.Y, rect.Width, rect.Height);
                using (var b = new SolidBrush(fore != null ? ColorTranslator.FromOle(Convert.ToInt32(fore)) : Color.Black))
                    g.DrawString(grid.get_TextMatrix(row, c), isFixed || grid.get_Cell(CellPropertySettings.flexcpFontBold, row, c) is true ? BoldFont : TextFont, b, new RectangleF(rect.X + 2, rect.Y, rect.Width - 2, h), CellFormat);
                x += rect.Width;
            }
            return y + h;
        }
    }
}
