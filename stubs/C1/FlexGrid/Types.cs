// Stand-in for ComponentOne's C1FlexGrid (C1.Win.C1FlexGrid): enums, event arguments, cell ranges, styles
// and the tree settings that the parts use, written on WinForms.
using System;
using System.Drawing;
using System.Windows.Forms;

namespace C1.Win.C1FlexGrid
{
    public enum AllowDraggingEnum { None, Columns, Rows, Both }
    public enum AllowResizingEnum { None, Columns, Rows, Both }
    public enum AllowFreezingEnum { None, Columns, Rows, Both }
    public enum AllowMergingEnum { None, Free, RestrictRows, RestrictCols, RestrictAll, FixedOnly, Spill, Nodes, Custom }
    public enum FocusRectEnum { None, Light, Heavy, Solid, Raised, Inset }
    public enum KeyActionEnum { None, MoveDown, MoveAcross, MoveAcrossOut }
    public enum ShowThemedHeadersEnum { None, Rows, Columns, Both }
    public enum SelectionModeEnum { Default, Cell, CellRange, Row, RowRange, Column, ColumnRange, ListBox }
    public enum DragModeEnum { Manual, Automatic, AutomaticMove, AutomaticCopy }
    public enum DropModeEnum { None, Manual, Automatic }
    /// <summary>
    /// Only Ascending and Descending are defined in this stub. The library's SortFlags also carries
    /// further options such as IgnoreCase.
    /// </summary>
    [Flags] public enum SortFlags { None = 0, Ascending = 1, Descending = 2 }
    public enum HitTestTypeEnum { None, Cell, ColumnHeader, RowHeader }
    [Flags] public enum TreeStyleFlags { None = 0, Lines = 1, Symbols = 2, ButtonBar = 4, Leaf = 8, Simple = 3, Complete = 7 }
    public enum NodeTypeEnum { Root, Parent, FirstChild, LastChild, FirstSibling, LastSibling, NextSibling, PreviousSibling }
    public enum CellStyleEnum { Normal, Alternate, Fixed, Highlight, Focus }
    public enum BorderStyleEnum { None, Flat, Double, Raised, Inset, Groove, Fillet, Dotted }
    public enum FileFormatEnum { TextComma, TextTab, TextCustom, Excel, Binary, Xml }
    [Flags] public enum FileFlags { None = 0, IncludeFixedCells = 1 }
    // Values one above VSFlex's AlignmentSettings (the parts convert with "- 1").
    public enum TextAlignEnum { LeftTop = 1, LeftCenter, LeftBottom, CenterTop, CenterCenter, CenterBottom, RightTop, RightCenter, RightBottom, GeneralTop, GeneralCenter, GeneralBottom }
    public enum ImageAlignEnum { LeftTop, LeftCenter, LeftBottom, CenterTop, CenterCenter, CenterBottom, RightTop, RightCenter, RightBottom }

    public class RowColEventArgs : EventArgs
    {
        public RowColEventArgs(int row, int col) { Row = row; Col = col; }
        public int Row { get; }
        public int Col { get; }
        public bool Cancel { get; set; }
    }
    public delegate void RowColEventHandler(object sender, RowColEventArgs e);

    public class ValidateEditEventArgs : RowColEventArgs
    {
        public ValidateEditEventArgs(int row, int col) : base(row, col) { }
    }
    public delegate void ValidateEditEventHandler(object sender, ValidateEditEventArgs e);

    public class RangeEventArgs : EventArgs
    {
        public RangeEventArgs(CellRange oldRange, CellRange newRange) { OldRange = oldRange; NewRange = newRange; }
        public CellRange OldRange { get; }
        public CellRange NewRange { get; }
        public bool Cancel { get; set; }
    }
    public delegate void RangeEventHandler(object sender, RangeEventArgs e);

    public class BeforeMouseDownEventArgs : EventArgs
    {
        public BeforeMouseDownEventArgs(MouseEventArgs m) { Button = m.Button; Clicks = m.Clicks; X = m.X; Y = m.Y; Delta = m.Delta; }
        public MouseButtons Button { get; }
        public int Clicks { get; }
        public int X { get; }
        public int Y { get; }
        public int Delta { get; }
        public bool Cancel { get; set; }
    }
    public delegate void BeforeMouseDownEventHandler(object sender, BeforeMouseDownEventArgs e);

    public class SortColEventArgs : EventArgs
    {
        public SortColEventArgs(int col, SortFlags order) { Col = col; Order = order; }
        public int Col { get; }
        public SortFlags Order { get; set; }
        public bool Handled { get; set; }
        public bool Cancel { get; set; }
    }
    public delegate void SortColEventHandler(object sender, SortColEventArgs e);

    public class KeyEditEventArgs : KeyEventArgs
    {
        public KeyEditEventArgs(int row, int col, Keys keyData) : base(keyData) { Row = row; Col = col; }
        public int Row { get; }
        public int Col { get; }
    }
    public delegate void KeyEditEventHandler(object sender, KeyEditEventArgs e);

    /// <summary>A block of cells; r1/c1 is where the range starts (the cursor), r2/c2 where it ends.</summary>
    public struct CellRange
    {
        internal C1FlexGrid grid;
        public int r1, c1, r2, c2;
        internal CellRange(C1FlexGrid g, int row1, int col1, int row2, int col2) { grid = g; r1 = row1; c1 = col1; r2 = row2; c2 = col2; }
        public bool IsValid => grid != null && r1 >= 0 && c1 >= 0 && r2 >= 0 && c2 >= 0
            && Math.Max(r1, r2) < grid.Rows.Count && Math.Max(c1, c2) < grid.Cols.Count;
        internal int TopRow => Math.Min(r1, r2);
        internal int BottomRow => Math.Max(r1, r2);
        internal int LeftCol => Math.Min(c1, c2);
        internal int RightCol => Math.Max(c1, c2);
        internal bool Contains(int row, int col) => row >= TopRow && row <= BottomRow && col >= LeftCol && col <= RightCol;
        public Image Image => grid.GetCellImage(r1, c1);
        public CellStyle StyleDisplay => grid.GetStyleDisplay(r1, c1);
    }

    public class HitTestInfo
    {
        internal HitTestInfo(HitTestTypeEnum type, int row, int col) { Type = type; Row = row; Column = col; }
        public HitTestTypeEnum Type { get; }
        public int Row { get; }
        public int Column { get; }
    }

    public class CellBorder
    {
        public BorderStyleEnum Style { get; set; } = BorderStyleEnum.Flat;
    }

    public class CellStyle
    {
        public Color BackColor { get; set; }
        public Color ForeColor { get; set; }
        public Font Font { get; set; }
        public ImageAlignEnum ImageAlign { get; set; } = ImageAlignEnum.LeftCenter;
        public CellBorder Border { get; } = new CellBorder();
    }

    public class CellStyleCollection
    {
        /// <summary>
        /// The stub holds only these five built-in styles and offers no way to add named ones. The
        /// library's Styles collection also holds custom styles added by name.
        /// </summary>
        readonly CellStyle[] styles = new CellStyle[5];
        internal CellStyleCollection()
        {
            for (int i = 0; i < styles.Length; i++) styles[i] = new CellStyle();
            Normal.BackColor = SystemColors.Window; Normal.ForeColor = SystemColors.WindowText;
            Fixed.BackColor = SystemColors.Control; Fixed.ForeColor = SystemColors.ControlText;
            Highlight.BackColor = SystemColors.Highlight; Highlight.ForeColor = SystemColors.HighlightText;
        }
        public CellStyle this[CellStyleEnum e] => styles[(int)e];
        public CellStyle Normal => this[CellStyleEnum.Normal];
        public CellStyle Alternate => this[CellStyleEnum.Alternate];
        public CellStyle Fixed => this[CellStyleEnum.Fixed];
        public CellStyle Highlight => this[CellStyleEnum.Highlight];
    }

    public class GridTree
    {
        readonly C1FlexGrid grid;
        int column = -1;
        internal GridTree(C1FlexGrid g) { grid = g; }
        public int Column { get => column; set { column = value; grid.Invalidate(); } }
        public TreeStyleFlags Style { get; set; } = TreeStyleFlags.Complete;
    }
}

namespace C1.Win.C1FlexGrid.Util.BaseControls
{
    public enum BorderStyleEnum { None, FixedSingle, Fixed3D, XpThemes }
}
