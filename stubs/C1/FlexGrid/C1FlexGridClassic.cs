// Stand-in for ComponentOne's C1FlexGridClassic (C1.Win.C1FlexGrid.Classic), the VSFlex-style grid, written on
// the C1FlexGrid stand-in. The VB-style indexed properties (TextMatrix(r, c) …) are objects with a default indexer.
using System;
using System.Drawing;

namespace C1.Win.C1FlexGrid.Classic
{
    public enum SelModeSettings { flexSelectionFree, flexSelectionByRow, flexSelectionByColumn, flexSelectionListBox }
    public enum RedrawSettings { flexRDNone, flexRDDirect, flexRDBuffered }
    public enum AlignmentSettings
    {
        flexAlignLeftTop, flexAlignLeftCenter, flexAlignLeftBottom, flexAlignCenterTop, flexAlignCenterCenter, flexAlignCenterBottom,
        flexAlignRightTop, flexAlignRightCenter, flexAlignRightBottom, flexAlignGeneral
    }
    public enum EditableSettings { flexEDNone, flexEDKbd, flexEDKbdMouse }
    public enum TabBehaviorSettings { flexTabControls, flexTabCells }
    public enum GridStyleSettings { flexGridNone, flexGridFlat, flexGridInset, flexGridRaised }
    public enum CellPropertySettings { flexcpText = 0, flexcpBackColor = 6 }

    /// <summary>An indexed property: Name(i) reads and writes through the default indexer.</summary>
    public sealed class Indexed<T>
    {
        readonly Func<int, T> get; readonly Action<int, T> set;
        internal Indexed(Func<int, T> getter, Action<int, T> setter) { get = getter; set = setter; }
        public T this[int index] { get => get(index); set { if (set == null) throw new NotSupportedException(); set(index, value); } }
    }

    public sealed class TextMatrixIndexer
    {
        readonly C1FlexGrid grid;
        internal TextMatrixIndexer(C1FlexGrid g) { grid = g; }
        public string this[int row, int col] { get => grid.GetDataDisplay(row, col); set => grid.SetData(row, col, value); }
    }

    public sealed class CellIndexer
    {
        readonly C1FlexGrid grid;
        internal CellIndexer(C1FlexGrid g) { grid = g; }
        /// <summary>The text or the displayed back colour of cell (row1, col1).</summary>
        public object this[CellPropertySettings setting, int row1, int col1, int row2 = -1, int col2 = -1]
        {
            get
            {
                // This stub reads only flexcpText and flexcpBackColor, ignores row2 and col2, and
                // has no setter. The library's Cell property can also be written, over the range
                // those corners span.
                switch (setting)
                {
                    case CellPropertySettings.flexcpText: return grid.GetDataDisplay(row1, col1);
                    case CellPropertySettings.flexcpBackColor: return grid.GetCellRange(row1, col1).StyleDisplay.BackColor;
                    default: throw new NotSupportedException(setting.ToString());
                }
            }
        }
    }

    public class C1FlexGridClassic : C1FlexGrid
    {
        public C1FlexGridClassic()
        {
            AllowEditing = false;
            TextMatrix = new TextMatrixIndexer(this);
            Cell = new CellIndexer(this);
            ColKey = new Indexed<string>(c => base.Cols[c].Name, (c, v) => base.Cols[c].Name = v);
            ColWidth = new Indexed<int>(c => base.Cols[c].Width < 0 ? base.Cols.DefaultSize : base.Cols[c].Width, (c, v) => base.Cols[c].Width = v);
            RowHeight = new Indexed<int>(r => base.Rows[r].HeightDisplay, (r, v) => base.Rows[r].Height = v);
            ColAlignment = new Indexed<AlignmentSettings>(
                c => base.Cols[c].TextAlign >= TextAlignEnum.GeneralTop ? AlignmentSettings.flexAlignGeneral : (AlignmentSettings)((int)base.Cols[c].TextAlign - 1),
                (c, v) => base.Cols[c].TextAlign = v == AlignmentSettings.flexAlignGeneral ? TextAlignEnum.GeneralCenter : (TextAlignEnum)((int)v + 1));
            ColHidden = new Indexed<bool>(c => !base.Cols[c].Visible, (c, v) => base.Cols[c].Visible = !v);
            RowHidden = new Indexed<bool>(r => !base.Rows[r].Visible, (r, v) => base.Rows[r].Visible = !v);
            IsSelected = new Indexed<bool>(r => base.Rows[r].Selected, (r, v) => base.Rows[r].Selected = v);
            IsCollapsed = new Indexed<bool>(r => base.Rows[r].IsNode && !base.Rows[r].Node.Expanded, (r, v) => { if (base.Rows[r].IsNode) base.Rows[r].Node.Expanded = !v; });
            RowData = new Indexed<object>(r => base.Rows[r].UserData, (r, v) => base.Rows[r].UserData = v);
            SelectedRow = new Indexed<int>(i => base.Rows.Selected[i].Index, null);
            RowOutlineLevel = new Indexed<int>(r => base.Rows[r].level, (r, v) => { base.Rows[r].level = v; base.Rows[r].IsNode = true; });
        }

        public new int Rows { get => base.Rows.Count; set => base.Rows.Count = value; }
        public new int Cols { get => base.Cols.Count; set => base.Cols.Count = value; }
        public int FixedRows { get => base.Rows.Fixed; set => base.Rows.Fixed = value; }
        public int FixedCols { get => base.Cols.Fixed; set => base.Cols.Fixed = value; }
        public int SelectedRows => base.Rows.Selected.Count;

        public TextMatrixIndexer TextMatrix { get; }
        public CellIndexer Cell { get; }
        public Indexed<string> ColKey { get; }
        public Indexed<int> ColWidth { get; }
        public Indexed<int> RowHeight { get; }
        public Indexed<AlignmentSettings> ColAlignment { get; }
        public Indexed<bool> ColHidden { get; }
        public Indexed<bool> RowHidden { get; }
        public Indexed<bool> IsSelected { get; }
        public Indexed<bool> IsCollapsed { get; }
        public Indexed<object> RowData { get; }
        public Indexed<int> SelectedRow { get; }
        public Indexed<int> RowOutlineLevel { get; }

        /// <summary>The index of the column with that key (case ignored), -1 when there is none.</summary>
        public int ColIndex(string key) => base.Cols.IndexOf(key);

        /// <summary>The parent node row of a row (the nearest node row above on a lower level), -1 when none.</summary>
        public int GetNodeRow(int row, NodeTypeEnum which)
        {
            // Only the Parent lookup exists in this stub, and any other NodeTypeEnum throws
            // NotSupportedException. The library's GetNodeRow also finds child and sibling rows.
            if (which != NodeTypeEnum.Parent) throw new NotSupportedException(which.ToString());
            var r = base.Rows[row];
            int level = r.IsNode ? r.level : int.MaxValue;
            for (int i = row - 1; i >= 0; i--) if (base.Rows[i].IsNode && base.Rows[i].level < level) return i;
            return -1;
        }

        /// <summary>The first row from row on whose RowData (col -1) or cell in col equals item, else -1.</summary>
        public int FindRow(object item, int row = -1, int col = -1, bool caseSensitive = true, bool fullMatch = true)
        {
            for (int i = Math.Max(row, base.Rows.Fixed); i < base.Rows.Count; i++)
            {
                object v = col < 0 ? base.Rows[i].UserData : GetData(i, col);
                if (Equals(v, item)) return i;
                if (v == null || item == null) continue;
                string a = v.ToString(), b = item.ToString();
                if (fullMatch ? string.Compare(a, b, !caseSensitive) == 0 : a.IndexOf(b, caseSensitive ? StringComparison.CurrentCulture : StringComparison.CurrentCultureIgnoreCase) >= 0) return i;
            }
            return -1;
        }

        public void EditCell() => StartEditing(Row, Col);

        /// <summary>
        /// In this stub flexRDBuffered is stored only as redraw-on, so it reads back as
        /// flexRDDirect. The library keeps the three settings apart.
        /// </summary>
        public new RedrawSettings Redraw { get => base.Redraw ? RedrawSettings.flexRDDirect : RedrawSettings.flexRDNone; set => base.Redraw = value != RedrawSettings.flexRDNone; }
        /// <summary>
        /// flexEDKbd is stored only as editing-on, so it reads back as flexEDKbdMouse in this stub.
        /// The library reports the setting that was given.
        /// </summary>
        public EditableSettings Editable { get => AllowEditing ? EditableSettings.flexEDKbdMouse : EditableSettings.flexEDNone; set => AllowEditing = value != EditableSettings.flexEDNone; }

        public new SelModeSettings SelectionMode
        {
            get
            {
                switch (base.SelectionMode)
                {
                    case SelectionModeEnum.ListBox: return SelModeSettings.flexSelectionListBox;
                    case SelectionModeEnum.RowRange: return SelModeSettings.flexSelectionByRow;
                    case SelectionModeEnum.ColumnRange: return SelModeSettings.flexSelectionByColumn;
                    default: return SelModeSettings.flexSelectionFree;
                }
            }
            set
            {
                base.SelectionMode = value == SelModeSettings.flexSelectionListBox ? SelectionModeEnum.ListBox
                    : value == SelModeSettings.flexSelectionByRow ? SelectionModeEnum.RowRange
                    : value == SelModeSettings.flexSelectionByColumn ? SelectionModeEnum.ColumnRange : SelectionModeEnum.Default;
            }
        }

        public Color GridColorFixed { get; set; } = SystemColors.ControlDark;
        public GridStyleSettings GridLines
        {
            // flexGridInset and flexGridRaised both become a flat border here and read back as
            // flexGridFlat, unlike the library, which keeps each grid line style.
            get => Styles.Normal.Border.Style == BorderStyleEnum.None ? GridStyleSettings.flexGridNone : GridStyleSettings.flexGridFlat;
            set { Styles.Normal.Border.Style = value == GridStyleSettings.flexGridNone ? BorderStyleEnum.None : BorderStyleEnum.Flat; Invalidate(); }
        }
        public Image NodeOpenPicture { get; set; }
        public Image NodeClosedPicture { get; set; }
        public int OutlineCol { get => Tree.Column; set => Tree.Column = value; }
        public TabBehaviorSettings TabBehavior
        {
            get => KeyActionTab == KeyActionEnum.None ? TabBehaviorSettings.flexTabControls : TabBehaviorSettings.flexTabCells;
            set => KeyActionTab = value == TabBehaviorSettings.flexTabCells ? KeyActionEnum.MoveAcross : KeyActionEnum.None;
        }
    }
}
