// Stand-in for ComponentOne's VSFlexGrid 7 ActiveX control (type library VSFlex7DAO, vsflex7d.ocx): the enums the
// code names, and the grid as a control that holds cell texts, row/column settings and cell properties, loads a
// tab-separated text file (LoadGrid) and hands them to its readers (the quick-print stand-in).
using System;
using System.Collections.Generic;
using System.IO;
using System.Text;
using System.Windows.Forms;

namespace VSFlex7DAO
{
    public enum SaveLoadSettings { flexFileTabText = 4 }
    /// <summary>
    /// This enum, MergeSettings and OutlineBarSettings have no members in this stub, unlike the
    /// real control's enums, which name each setting.
    /// </summary>
    public enum AlignmentSettings { }
    public enum DataTypeSettings { flexDTLong = 3, flexDTDouble = 5, flexDTCurrency = 6, flexDTString = 8, flexDTBoolean = 11 }
    public enum CellPropertySettings { flexcpPicture = 3, flexcpPictureAlignment = 4, flexcpBackColor = 6, flexcpForeColor = 7, flexcpFontBold = 13 }
    public enum MergeSettings { }
    public enum OutlineBarSettings { }

    /// <summary>
    /// This stub paints nothing, unlike the real grid, which draws its cells. FixedRows and
    /// FixedCols also start at 0 here instead of the real control's 1.
    /// </summary>
    public class VSFlexGrid : Control
    {
        readonly List<string[]> text = new List<string[]>();
        readonly Dictionary<(string, int), object> rowCol = new Dictionary<(string, int), object>();
        readonly Dictionary<(CellPropertySettings, int, int), object> cell = new Dictionary<(CellPropertySettings, int, int), object>();
        int cols;

        public int FixedRows { get; set; }
        public int FixedCols { get; set; }
        public MergeSettings MergeCells { get; set; }
        public OutlineBarSettings OutlineBar { get; set; }
        public int OutlineCol { get; set; }

        public int Rows
        {
            get => text.Count;
            set { if (value < text.Count) text.RemoveRange(value, text.Count - value); while (text.Count < value) text.Add(new string[cols]); }
        }

        public int Cols
        {
            get => cols;
            set { cols = value; for (int r = 0; r < text.Count; r++) { var a = text[r]; Array.Resize(ref a, value); text[r] = a; } }
        }

        public string get_TextMatrix(int Row, int Col) => text[Row][Col] ?? "";

        /// <summary>Reads a file of tab-separated lines into the grid from cell (0, 0), growing Rows and Cols to fit.</summary>
        public void LoadGrid(string FileName, SaveLoadSettings LoadWhat, object FixedCells = null)
        {
            // Any format other than tab text throws here, while the real LoadGrid also reads its
            // binary, comma-separated and other formats.
            if (LoadWhat != SaveLoadSettings.flexFileTabText) throw new NotSupportedException(LoadWhat.ToString());
            var lines = File.ReadAllLines(FileName, Encoding.Default);
            Rows = Math.Max(Rows, lines.Length);
            for (int r = 0; r < lines.Length; r++)
            {
                var parts = lines[r].Split('\t');
                if (parts.Length > Cols) Cols = parts.Length;
                Array.Copy(parts, text[r], parts.Length);
            }
        }

        object Get(string key, int index) => rowCol.TryGetValue((key, index), out var v) ? v : null;
        public void set_ColKey(int Col, string v) => rowCol[("ColKey", Col)] = v;
        public void set_MergeCol(int Col, bool v) => rowCol[("MergeCol", Col)] = v;
        public void set_ColHidden(int Col, bool v) => rowCol[("ColHidden", Col)] = v;
        public bool get_ColHidden(int Col) => Get("ColHidden", Col) is true;
        public void set_ColAlignment(int Col, AlignmentSettings v) => rowCol[("ColAlignment", Col)] = v;
        public void set_ColWidth(int Col, int v) => rowCol[("ColWidth", Col)] = v;
        /// <summary>Width in twips; an unset column is one inch wide.</summary>
        public int get_ColWidth(int Col) => Get("ColWidth", Col) as int? ?? 1440;
        public void set_ColDataType(int Col, DataTypeSettings v) => rowCol[("ColDataType", Col)] = v;
        public void set_ColFormat(int Col, string v) => rowCol[("ColFormat", Col)] = v;
        public void set_RowHidden(int Row, bool v) => rowCol[("RowHidden", Row)] = v;
        public bool get_RowHidden(int Row) => Get("RowHidden", Row) is true;
        public void set_RowHeight(int Row, int v) => rowCol[("RowHeight", Row)] = v;
        /// <summary>Height in twips, 0 when unset.</summary>
        public int get_RowHeight(int Row) => Get("RowHeight", Row) as int? ?? 0;
        public void set_MergeRow(int Row, bool v) => rowCol[("MergeRow", Row)] = v;
        public void set_IsSubtotal(int Row, bool v) => rowCol[("IsSubtotal", Row)] = v;
        public void set_RowOutlineLevel(int Row, short v) => rowCol[("RowOutlineLevel", Row)] = v;
        public void set_IsSelected(int Row, bool v) => rowCol[("IsSelected", Row)] = v;

        /// <summary>Sets a property of every cell in the range Row1..Row2, Col1..Col2.</summary>
        public void set_Cell(CellPropertySettings Setting, int Row1, int Col1, int Row2, int Col2, object value)
        {
            for (int r = Math.Min(Row1, Row2); r <= Math.Max(Row1, Row2); r++)
                for (int c = Math.Min(Col1, Col2); c <= Math.Max(Col1, Col2); c++)
                    cell[(Setting, r, c)] = value;
        }

        public object get_Cell(CellPropertySettings Setting, int Row, int Col) => cell.TryGetValue((Setting, Row, Col), out var v) ? v : null;
    }
}
