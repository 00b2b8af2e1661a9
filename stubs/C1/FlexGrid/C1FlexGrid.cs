// Stand-in for ComponentOne's C1FlexGrid control (C1.Win.C1FlexGrid.C1FlexGrid), written on WinForms: a cell
// grid drawn on a Control with scroll bars, fixed header rows/columns, an in-place TextBox editor, selection
// modes (ListBox included), sorting by a header click, binding to a BindingSource or IList of objects,
// an outline tree of node rows, drag start and tab-text export.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using BaseBorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum;

namespace C1.Win.C1FlexGrid
{
    public class C1FlexGrid : Control, ISupportInitialize
    {
        const int Indent = 14;
        readonly RowCollection rows;
        readonly ColumnCollection cols;
        readonly VScrollBar vbar = new VScrollBar { Visible = false };
        readonly HScrollBar hbar = new HScrollBar { Visible = false };
        readonly List<Row> shownFixed = new List<Row>(), shownScroll = new List<Row>();
        int row = -1, col = -1, rowSel = -1, colSel = -1, topIdx, leftIdx, sortCol = -1, anchor = -1;
        int editRow, editCol;
        SortFlags sortOrder;
        bool layoutDirty = true, redraw = true, initializing, syncing, editing, dragArmed, updatingBars;
        Point dragStart;
        Action pendingClick;
        SelectionModeEnum selectionMode;
        object dataSource;
        string columnInfo;
        EditBox editor;

        public C1FlexGrid()
        {
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.UserPaint
                | ControlStyles.ResizeRedraw | ControlStyles.Selectable, true);
            rows = new RowCollection(this);
            cols = new ColumnCollection(this);
            Styles = new CellStyleCollection();
            Tree = new GridTree(this);
            BackColor = SystemColors.Window;
            vbar.ValueChanged += (s, e) => { if (!updatingBars) { FinishEditing(); topIdx = vbar.Value; Invalidate(); } };
            hbar.ValueChanged += (s, e) => { if (!updatingBars) { FinishEditing(); leftIdx = hbar.Value; Invalidate(); } };
            Controls.Add(vbar);
            Controls.Add(hbar);
            rows.Count = 50;
            cols.Count = 10;
            row = rowSel = 1; col = colSel = 1;
        }

        #region Properties
        public RowCollection Rows => rows;
        public ColumnCollection Cols => cols;
        public CellStyleCollection Styles { get; }
        public GridTree Tree { get; }
        public object this[int row, int col] { get => GetData(row, col); set => SetData(row, col, value); }
        public object this[int row, string colName] { get => GetData(row, cols.IndexOf(colName)); set => SetData(row, cols.IndexOf(colName), value); }
        public bool AllowEditing { get; set; } = true;
        /// <summary>
        /// AllowDragging, AllowResizing, AllowFreezing and AllowMerging are only stored and never
        /// read in this stub, so users can't drag, resize or freeze columns, and no cells are
        /// merged. In C1FlexGrid, these settings enable those actions.
        /// </summary>
        public AllowDraggingEnum AllowDragging { get; set; }
        public AllowResizingEnum AllowResizing { get; set; }
        public AllowFreezingEnum AllowFreezing { get; set; }
        public AllowMergingEnum AllowMerging { get; set; }
        public BaseBorderStyle BorderStyle { get; set; } = BaseBorderStyle.Fixed3D;
        public bool ExtendLastCol { get; set; }
        public FocusRectEnum FocusRect { get; set; } = FocusRectEnum.Light;
        public KeyActionEnum KeyActionEnter { get; set; } = KeyActionEnum.MoveDown;
        public KeyActionEnum KeyActionTab { get; set; } = KeyActionEnum.None;
        public bool ShowCursor { get; set; }
        /// <summary>
        /// Stored but never read here: headers are always drawn flat with system colors, unlike
        /// C1FlexGrid, which draws themed headers when this is set.
        /// </summary>
        public ShowThemedHeadersEnum ShowThemedHeaders { get; set; }
        public DragModeEnum DragMode { get; set; }
        public DropModeEnum DropMode { get => AllowDrop ? DropModeEnum.Manual : DropModeEnum.None; set => AllowDrop = value != DropModeEnum.None; }
        /// <summary>The layout string of the cell styles; kept as given.</summary>
        public string StyleInfo { get; set; }
        public Color BackColorAlternate { get => Styles.Alternate.BackColor; set { Styles.Alternate.BackColor = value; Invalidate(); } }
        public Color GridColor { get; set; } = Color.Silver;
        public Color TreeColor { get; set; } = Color.DarkGray;
        /// <summary>The in-place editor while a cell is being edited, else null.</summary>
        public Control Editor => editing ? editor : null;
        public bool Redraw { get => redraw; set { redraw = value; if (value) LayoutChanged(); } }

        public SelectionModeEnum SelectionMode
        {
            get => selectionMode;
            set
            {
                if (value != SelectionModeEnum.ListBox) // unmarks all rows, also those marked by code outside ListBox mode
                    foreach (var r in rows.list) r.selected = false;
                selectionMode = value;
                Invalidate();
            }
        }

        public int Row { get => row; set { CheckIndex(value, rows.Count); SetSelection(value, col, value, col); } }
        public int Col { get => col; set { CheckIndex(value, cols.Count); SetSelection(row, value, row, value); } }
        public int RowSel { get => rowSel; set { CheckIndex(value, rows.Count); SetSelection(row, col, value, colSel); } }
        public int ColSel { get => colSel; set { CheckIndex(value, cols.Count); SetSelection(row, col, rowSel, value); } }
        public CellRange Selection => new CellRange(this, row, col, rowSel, colSel);

        /// <summary>The first scrollable row in view.</summary>
        public int TopRow
        {
            get { EnsureLayout(); return topIdx < shownScroll.Count ? shownScroll[topIdx].index : -1; }
            set { EnsureLayout(); int p = shownScroll.FindIndex(r => r.index >= value); topIdx = p < 0 ? shownScroll.Count : p; UpdateScrollBars(); Invalidate(); }
        }
        /// <summary>The last row in view.</summary>
        public int BottomRow
        {
            get
            {
                EnsureLayout();
                int y = FixedHeight, last = -1, h = DataArea.Bottom;
                for (int p = topIdx; p < shownScroll.Count && y < h; p++) { last = shownScroll[p].index; y += shownScroll[p].HeightDisplay; }
                return last;
            }
        }
        /// <summary>The first scrollable column in view.</summary>
        public int LeftCol
        {
            get { var sc = ScrollCols(); return leftIdx < sc.Count ? sc[leftIdx].index : -1; }
            set { var sc = ScrollCols(); int p = sc.FindIndex(c => c.index >= value); leftIdx = p < 0 ? 0 : p; UpdateScrollBars(); Invalidate(); }
        }
        /// <summary>The nodes on the top level of the outline.</summary>
        public Node[] Nodes
        {
            get
            {
                var res = new List<Node>();
                int min = int.MaxValue;
                foreach (var r in rows.list) if (r.isNode && r.level <= min) { res.Add(r.Node); min = r.level; }
                return res.ToArray();
            }
        }

        /// <summary>The count and fixed count of the columns, then per column Width, Name, Caption, Visible and the
        /// text alignment and bold font of its Style ("n,fixed,…,width,Columns:0{Width:19;}\t…").</summary>
        public string ColumnInfo
        {
            get => columnInfo;
            set
            {
                columnInfo = value;
                if (string.IsNullOrEmpty(value)) return;
                int k = value.IndexOf("Columns:", StringComparison.Ordinal);
                var head = (k < 0 ? value : value.Substring(0, k)).Split(',');
                if (int.TryParse(head[0], out int n)) cols.Count = n;
                if (head.Length > 1 && int.TryParse(head[1], out int f)) cols.Fixed = f;
                if (head.Length > 5 && int.TryParse(head[5], out int w) && w > 0) cols.DefaultSize = w;
                if (k < 0) return;
                foreach (Match m in Regex.Matches(value.Substring(k + 8), @"(\d+)\{(.*?)\}\t"))
                {
                    int i = int.Parse(m.Groups[1].Value);
                    if (i >= cols.Count) continue;
                    var c = cols[i];
                    foreach (Match p in Regex.Matches(m.Groups[2].Value, "(\\w+):(\"[^\"]*\"|[^;]*);"))
                    {
                        string v = p.Groups[2].Value.Trim('"');
                        switch (p.Groups[1].Value)
                        {
                            case "Width": c.Width = int.Parse(v); break;
                            case "Name": c.Name = v; break;
                            case "Caption": c.Caption = v; break;
                            case "Visible": c.Visible = bool.Parse(v); break;
                            case "Style":
                                var a = Regex.Match(v, @"TextAlign:(\w+)");
                                if (a.Success) c.TextAlign = (TextAlignEnum)Enum.Parse(typeof(TextAlignEnum), a.Groups[1].Value);
                                c.bold = v.Contains("style=Bold");
                                break;
                        }
                    }
                }
            }
        }
        #endregion

        #region Events
        public event RowColEventHandler BeforeEdit, StartEdit, AfterEdit, CellChanged, BeforeCollapse;
        public event ValidateEditEventHandler ValidateEdit;
        public event KeyEditEventHandler KeyDownEdit;
        public event EventHandler ChangeEdit, RowColChange;
        public event RangeEventHandler AfterRowColChange, AfterSelChange;
        public event BeforeMouseDownEventHandler BeforeMouseDown;
        public event SortColEventHandler BeforeSort;
        public event DragEventHandler StartDrag;
        internal void OnBeforeCollapse(RowColEventArgs e) => BeforeCollapse?.Invoke(this, e);
        #endregion

        #region Data
        public object GetData(int row, int col)
        {
            var r = rows[row]; var c = cols[col];
            if (r.item != null && c.prop != null) return c.prop.GetValue(r.item);
            return r.cells.TryGetValue(c, out var cell) ? cell.Data : null;
        }

        public string GetDataDisplay(int row, int col)
        {
            var v = GetData(row, col);
            if (v == null || v is DBNull) return "";
            if (v is DateTime d) return d.TimeOfDay == TimeSpan.Zero ? d.ToShortDateString() : d.ToString();
            return v is IFormattable fm ? fm.ToString(null, CultureInfo.CurrentCulture) : v.ToString();
        }

        public bool SetData(int row, int col, object value) => SetData(row, col, value, true);

        /// <summary>Stores value (converted to the column's type in data rows); a bound cell writes the list item's
        /// property. Returns false when the value can't be converted.</summary>
        bool SetData(int row, int col, object value, bool coerce)
        {
            var r = rows[row]; var c = cols[col];
            if (r.item != null && c.prop != null)
            {
                if (c.prop.IsReadOnly || !TryConvert(value, c.prop.PropertyType, out object pv)) return false;
                c.prop.SetValue(r.item, pv);
            }
            else
            {
                object v = value;
                if (coerce && row >= rows.Fixed && c.DataType != null && !TryConvert(value, c.DataType, out v)) return false;
                CellOf(r, c).Data = v;
            }
            CellChanged?.Invoke(this, new RowColEventArgs(row, col));
            Invalidate(row, col);
            return true;
        }

        public void SetData(CellRange range, object value)
        {
            for (int r = range.TopRow; r <= range.BottomRow; r++)
                for (int c = range.LeftCol; c <= range.RightCol; c++) SetData(r, c, value);
        }

        public CellRange GetCellRange(int row, int col) => new CellRange(this, row, col, row, col);
        public CellRange GetCellRange(int row1, int col1, int row2, int col2) => new CellRange(this, row1, col1, row2, col2);

        public void SetCellImage(int row, int col, Image image) { CellOf(rows[row], cols[col]).Image = image; Invalidate(row, col); }
        internal Image GetCellImage(int row, int col) => rows[row].cells.TryGetValue(cols[col], out var cell) ? cell.Image : null;

        internal CellStyle GetStyleDisplay(int row, int col)
        {
            bool fx = row < rows.Fixed || col < cols.Fixed;
            var s = fx ? Styles.Fixed : Styles.Normal;
            return new CellStyle { Font = CellFont(cols[col]), ForeColor = s.ForeColor, BackColor = s.BackColor, ImageAlign = ImageAlignEnum.LeftCenter };
        }

        /// <summary>Removes a row.</summary>
        public void RemoveItem(int index) => rows.Remove(index);

        static Cell CellOf(Row r, Column c) { if (!r.cells.TryGetValue(c, out var cell)) r.cells[c] = cell = new Cell(); return cell; }

        static bool TryConvert(object value, Type type, out object result)
        {
            result = null;
            var t = Nullable.GetUnderlyingType(type) ?? type;
            if (value == null || value is DBNull || (value is string s && s.Length == 0 && t != typeof(string)))
                return !type.IsValueType || t != type;
            if (t.IsInstanceOfType(value)) { result = value; return true; }
            try { result = t.IsEnum ? Enum.Parse(t, value.ToString()) : Convert.ChangeType(value, t, CultureInfo.CurrentCulture); return true; }
            catch (Exception ex) when (ex is FormatException || ex is InvalidCastException || ex is OverflowException || ex is ArgumentException) { return false; }
        }

        /// <summary>Writes the cells as text lines, one per row, with tabs (TextTab) or commas (TextComma) between.</summary>
        public void SaveGrid(string fileName, FileFormatEnum format, FileFlags flags, Encoding encoding)
        {
            // Only the two text formats are written here, and any other format throws;
            // C1FlexGrid's SaveGrid can also write other formats, such as Excel.
            if (format != FileFormatEnum.TextTab && format != FileFormatEnum.TextComma) throw new NotSupportedException(format.ToString());
            string sep = format == FileFormatEnum.TextTab ? "\t" : ",";
            bool fx = (flags & FileFlags.IncludeFixedCells) != 0;
            using (var w = new StreamWriter(fileName, false, encoding))
                for (int r = fx ? 0 : rows.Fixed; r < rows.Count; r++)
                    w.WriteLine(string.Join(sep, Enumerable.Range(fx ? 0 : cols.Fixed, cols.Count - (fx ? 0 : cols.Fixed)).Select(c => GetDataDisplay(r, c))));
        }
        #endregion

        #region Binding
        /// <summary>A BindingSource or a list of objects: a row per item, a column per public property. A BindingSource is followed
        /// through its CurrencyManager, as C1 binds: the rows are renewed before the BindingSource's own ListChanged subscribers run.</summary>
        public object DataSource
        {
            get => dataSource;
            set
            {
                if (dataSource is BindingSource obs) { obs.CurrencyManager.ListChanged -= OnListChanged; obs.PositionChanged -= OnPositionChanged; }
                else if (DataList is IBindingList obl) obl.ListChanged -= OnListChanged;
                if (dataSource != null) { foreach (var c in cols.list) c.prop = null; rows.Count = rows.Fixed; }
                dataSource = value;
                if (value == null) return;
                if (value is BindingSource bs) { bs.CurrencyManager.ListChanged += OnListChanged; bs.PositionChanged += OnPositionChanged; }
                else if (DataList is IBindingList bl) bl.ListChanged += OnListChanged;
                LoadColumns();
                LoadRows();
            }
        }

        IList DataList => dataSource is IListSource ls ? ls.GetList() : dataSource as IList;

        void LoadColumns()
        {
            var props = ListBindingHelper.GetListItemProperties(dataSource);
            cols.list.RemoveRange(cols.Fixed, cols.Count - cols.Fixed);
            for (int i = 0; i < props.Count; i++)
                cols.list.Add(new Column(this) { Name = props[i].Name, DataType = props[i].PropertyType, DataIndex = i, prop = props[i] });
            cols.Renumber();
            for (int i = cols.Fixed; i < cols.Count; i++) cols[i].Caption = cols[i].Name;
            if (col >= cols.Count || col < cols.Fixed) col = colSel = cols.Count > cols.Fixed ? cols.Fixed : -1;
            LayoutChanged();
        }

        void LoadRows()
        {
            FinishEditing(true);
            rows.list.RemoveRange(rows.Fixed, rows.Count - rows.Fixed);
            foreach (var item in DataList) rows.list.Add(new Row(this) { item = item });
            rows.Renumber(0);
            RowsChanged();
            if (dataSource is BindingSource) SyncFromSource();
            else if (row < rows.Fixed && rows.Count > rows.Fixed) SetSelection(rows.Fixed, col, rows.Fixed, col);
        }

        void OnListChanged(object sender, ListChangedEventArgs e)
        {
            if (e.ListChangedType == ListChangedType.ItemChanged) { Invalidate(); return; }
            if (e.ListChangedType == ListChangedType.PropertyDescriptorAdded || e.ListChangedType == ListChangedType.PropertyDescriptorChanged
                || e.ListChangedType == ListChangedType.PropertyDescriptorDeleted) LoadColumns();
            LoadRows();
        }

        void OnPositionChanged(object sender, EventArgs e) { if (!syncing) SyncFromSource(); }

        /// <summary>Puts the cursor on the row of the BindingSource's current item.</summary>
        void SyncFromSource()
        {
            var bs = (BindingSource)dataSource;
            object cur = bs.Position >= 0 && bs.Position < bs.Count ? bs[bs.Position] : null;
            if (cur == null) return;
            int p = rows.Fixed + bs.Position;
            var r = p < rows.Count && rows[p].item == cur ? rows[p] : rows.list.FirstOrDefault(x => x.item == cur);
            if (r == null || r.index == row) return;
            syncing = true;
            try { int c = col < cols.Fixed ? Math.Min(cols.Fixed, cols.Count - 1) : col; SetSelection(r.index, c, r.index, c); ShowCell(r.index, -1); }
            finally { syncing = false; }
        }

        void SyncToSource()
        {
            if (syncing || !(dataSource is BindingSource bs) || row < 0 || rows[row].item == null) return;
            int p = bs.IndexOf(rows[row].item);
            if (p < 0 || p == bs.Position) return;
            syncing = true;
            try { bs.Position = p; } finally { syncing = false; }
        }
        #endregion

        #region Sorting
        void SortClick(int c)
        {
            var e = new SortColEventArgs(c, c == sortCol && sortOrder == SortFlags.Ascending ? SortFlags.Descending : SortFlags.Ascending);
            BeforeSort?.Invoke(this, e);
            if (e.Cancel) return;
            sortCol = c; sortOrder = e.Order;
            if (!e.Handled) Sort(e.Order, c);
            Invalidate();
        }

        /// <summary>Sorts the data rows by a column: through the bound list when it sorts, else in the grid.</summary>
        internal void Sort(SortFlags order, int col)
        {
            var prop = cols[col].prop;
            var dir = order == SortFlags.Descending ? ListSortDirection.Descending : ListSortDirection.Ascending;
            if (prop != null && dataSource is BindingSource bs && bs.SupportsSorting) { bs.Sort = prop.Name + (dir == ListSortDirection.Descending ? " DESC" : " ASC"); return; }
            if (prop != null && DataList is IBindingList bl && bl.SupportsSorting) { bl.ApplySort(prop, dir); return; }
            var cur = row >= 0 ? rows[row] : null;
            var data = rows.list.Skip(rows.Fixed).Select(r => new { r, v = GetData(r.index, col) }).ToList();
            var sorted = (dir == ListSortDirection.Ascending ? data.OrderBy(x => x.v, ValueComparer.Instance) : data.OrderByDescending(x => x.v, ValueComparer.Instance)).Select(x => x.r).ToList();
            rows.list.RemoveRange(rows.Fixed, sorted.Count);
            rows.list.AddRange(sorted);
            rows.Renumber(0);
            if (cur != null) row = rowSel = cur.index;
            RowsChanged();
        }

        class ValueComparer : IComparer<object>
        {
            public static readonly ValueComparer Instance = new ValueComparer();
            public int Compare(object a, object b)
            {
                if (a == null || a is DBNull) return b == null || b is DBNull ? 0 : -1;
                if (b == null || b is DBNull) return 1;
                if (a.GetType() == b.GetType() && a is IComparable ca) return ca.CompareTo(b);
                return string.Compare(a.ToString(), b.ToString(), StringComparison.CurrentCulture);
            }
        }
        #endregion

        #region Layout
        internal void LayoutChanged()
        {
            layoutDirty = true;
            if (col >= cols.Count) col = colSel = cols.Count - 1;
            if (colSel >= cols.Count) colSel = col;
            if (initializing || !redraw || rows == null) return;
            UpdateScrollBars();
            Invalidate();
        }

        internal void RowsChanged()
        {
            if (editing && editRow >= rows.Count) FinishEditing(true);
            if (row >= rows.Count) row = rows.Count - 1 < rows.Fixed ? -1 : rows.Count - 1;
            if (rowSel >= rows.Count || rowSel < 0) rowSel = row;
            LayoutChanged();
        }

        void EnsureLayout()
        {
            if (!layoutDirty) return;
            layoutDirty = false;
            shownFixed.Clear(); shownScroll.Clear();
            int hide = -1;
            foreach (var r in rows.list)
            {
                if (hide >= 0 && r.isNode && r.level <= hide) hide = -1;
                r.treeHidden = hide >= 0;
                if (hide < 0 && r.isNode && r.collapsed) hide = r.level;
                if (r.treeHidden || !r.visible) continue;
                (r.index < rows.Fixed ? shownFixed : shownScroll).Add(r);
            }
            if (topIdx > shownScroll.Count) topIdx = shownScroll.Count;
        }

        internal bool IsRowShown(Row r) { EnsureLayout(); return r.visible && !r.treeHidden; }

        int Border => BorderStyle == BaseBorderStyle.None ? 0 : 1;
        Rectangle DataArea => new Rectangle(Border, Border, Math.Max(0, ClientSize.Width - 2 * Border - (vbar.Visible ? vbar.Width : 0)),
            Math.Max(0, ClientSize.Height - 2 * Border - (hbar.Visible ? hbar.Height : 0)));
        int FixedHeight { get { EnsureLayout(); return shownFixed.Sum(r => r.HeightDisplay); } }
        List<Column> FrontCols() => cols.list.Where(c => c.visible && c.index < cols.Fixed + cols.Frozen).ToList();
        List<Column> ScrollCols() => cols.list.Where(c => c.visible && c.index >= cols.Fixed + cols.Frozen).ToList();
        int FrontWidth => FrontCols().Sum(c => c.WidthDisplay);

        void UpdateScrollBars()
        {
            if (rows == null || updatingBars) return;
            EnsureLayout();
            var sc = ScrollCols();
            int totalH = shownScroll.Sum(r => r.HeightDisplay), totalW = sc.Sum(c => c.WidthDisplay);
            int fullH = ClientSize.Height - 2 * Border - FixedHeight, fullW = ClientSize.Width - 2 * Border - FrontWidth;
            bool needV = totalH > fullH, needH = totalW > fullW - (needV ? vbar.Width : 0);
            needV = totalH > fullH - (needH ? hbar.Height : 0);
            int availH = fullH - (needH ? hbar.Height : 0), availW = fullW - (needV ? vbar.Width : 0);
            int maxTop = shownScroll.Count, hsum = 0;
            while (maxTop > 0 && hsum + shownScroll[maxTop - 1].HeightDisplay <= availH) hsum += shownScroll[--maxTop].HeightDisplay;
            int maxLeft = sc.Count, wsum = 0;
            while (maxLeft > 0 && wsum + sc[maxLeft - 1].WidthDisplay <= availW) wsum += sc[--maxLeft].WidthDisplay;
            topIdx = Math.Max(0, Math.Min(topIdx, maxTop));
            leftIdx = Math.Max(0, Math.Min(leftIdx, maxLeft));
            updatingBars = true;
            try
            {
                SetBar(vbar, needV, shownScroll.Count, maxTop, topIdx);
                SetBar(hbar, needH, sc.Count, maxLeft, leftIdx);
                vbar.SetBounds(ClientSize.Width - Border - vbar.Width, Border, vbar.Width, ClientSize.Height - 2 * Border - (needH ? hbar.Height : 0));
                hbar.SetBounds(Border, ClientSize.Height - Border - hbar.Height, ClientSize.Width - 2 * Border - (needV ? vbar.Width : 0), hbar.Height);
            }
            finally { updatingBars = false; }
        }

        static void SetBar(ScrollBar bar, bool need, int count, int maxValue, int value)
        {
            bar.Visible = need;
            if (!need) return;
            bar.Minimum = 0;
            bar.Maximum = Math.Max(0, count - 1);
            bar.LargeChange = Math.Max(1, count - maxValue);
            bar.SmallChange = 1;
            bar.Value = Math.Min(value, maxValue);
        }

        int RowY(Row r)
        {
            EnsureLayout();
            int y = DataArea.Top;
            if (r.index < rows.Fixed) return y + shownFixed.TakeWhile(x => x.index < r.index).Sum(x => x.HeightDisplay);
            y += FixedHeight;
            int p = shownScroll.FindIndex(x => x.index >= r.index);
            if (p < 0) p = shownScroll.Count;
            for (int i = Math.Min(p, topIdx); i < Math.Max(p, topIdx); i++) y += (p < topIdx ? -1 : 1) * shownScroll[i].HeightDisplay;
            return y;
        }

        int ColX(Column c)
        {
            int x = DataArea.Left;
            if (c.index < cols.Fixed + cols.Frozen) return x + FrontCols().TakeWhile(k => k.index < c.index).Sum(k => k.WidthDisplay);
            x += FrontWidth;
            var sc = ScrollCols();
            int p = sc.FindIndex(k => k.index >= c.index);
            if (p < 0) p = sc.Count;
            for (int i = Math.Min(p, leftIdx); i < Math.Max(p, leftIdx); i++) x += (p < leftIdx ? -1 : 1) * sc[i].WidthDisplay;
            return x;
        }

        /// <summary>The rows and columns in view with their positions; the last column is widened when ExtendLastCol.</summary>
        void ViewLayout(out List<(Row r, int y, int h)> vr, out List<(Column c, int x, int w)> vc)
        {
            EnsureLayout();
            var area = DataArea;
            vr = new List<(Row, int, int)>();
            int y = area.Top;
            foreach (var r in shownFixed.Concat(shownScroll.Skip(topIdx)))
            {
                if (y >= area.Bottom) break;
                vr.Add((r, y, r.HeightDisplay)); y += r.HeightDisplay;
            }
            vc = new List<(Column, int, int)>();
            int x = area.Left;
            foreach (var c in FrontCols().Concat(ScrollCols().Skip(leftIdx)))
            {
                if (x >= area.Right) break;
                vc.Add((c, x, c.WidthDisplay)); x += c.WidthDisplay;
            }
            if (ExtendLastCol && vc.Count > 0 && x < area.Right) { var l = vc[vc.Count - 1]; vc[vc.Count - 1] = (l.c, l.x, area.Right - l.x); }
        }

        public Rectangle GetCellRect(int row, int col)
        {
            var r = rows[row]; var c = cols[col];
            return new Rectangle(ColX(c), RowY(r), c.WidthDisplay, IsRowShown(r) ? r.HeightDisplay : 0);
        }

        public HitTestInfo HitTest() { var p = PointToClient(MousePosition); return HitTest(p.X, p.Y); }

        public HitTestInfo HitTest(int x, int y)
        {
            ViewLayout(out var vr, out var vc);
            int r = vr.FirstOrDefault(t => y >= t.y && y < t.y + t.h).r?.index ?? -1;
            int c = vc.FirstOrDefault(t => x >= t.x && x < t.x + t.w).c?.index ?? -1;
            // Only None, ColumnHeader, RowHeader and Cell are reported here; C1FlexGrid's HitTest
            // also reports areas such as column or row resize borders, check boxes and the outline
            // tree.
            var type = r < 0 || c < 0 ? HitTestTypeEnum.None : r < rows.Fixed ? HitTestTypeEnum.ColumnHeader
                : c < cols.Fixed ? HitTestTypeEnum.RowHeader : HitTestTypeEnum.Cell;
            return new HitTestInfo(type, r, c);
        }

        /// <summary>Scrolls so that the cell is in view (col -1: rows only).</summary>
        public void ShowCell(int row, int col)
        {
            EnsureLayout();
            var area = DataArea;
            int p = row >= rows.Fixed && row < rows.Count ? shownScroll.IndexOf(rows[row]) : -1;
            if (p >= 0)
            {
                int t = p, sum = shownScroll[p].HeightDisplay;
                while (t > 0 && sum + shownScroll[t - 1].HeightDisplay <= area.Height - FixedHeight) sum += shownScroll[--t].HeightDisplay;
                topIdx = Math.Max(t, Math.Min(topIdx, p));
            }
            var sc = ScrollCols();
            int q = col >= 0 && col < cols.Count ? sc.IndexOf(cols[col]) : -1;
            if (q >= 0)
            {
                int t = q, sum = sc[q].WidthDisplay;
                while (t > 0 && sum + sc[t - 1].WidthDisplay <= area.Width - FrontWidth) sum += sc[--t].WidthDisplay;
                leftIdx = Math.Max(t, Math.Min(leftIdx, q));
            }
            UpdateScrollBars();
            Invalidate();
        }

        public void Invalidate(int row, int col)
        {
            if (!redraw || !IsHandleCreated || row < 0 || col < 0 || row >= rows.Count || col >= cols.Count) return;
            var rc = GetCellRect(row, col);
            rc.Inflate(2, 2);
            Invalidate(ExtendLastCol ? new Rectangle(rc.X, rc.Y, ClientSize.Width, rc.Height) : rc);
        }

        /// <summary>Sizes each column to its widest text (the longest texts are measured); empty columns keep their width.</summary>
        public void AutoSizeCols() => AutoSizeCols(0, cols.Count - 1, 0);

        public void AutoSizeCols(int col1, int col2, int extraSpace) { for (int c = col1; c <= col2; c++) AutoSizeCol(c, extraSpace); }

        public void AutoSizeCol(int col) => AutoSizeCol(col, 0);

        void AutoSizeCol(int col, int extra)
        {
            var c = cols[col];
            var font = CellFont(c);
            int w = 0;
            foreach (var r in rows.list.OrderByDescending(r => GetDataDisplay(r.index, col).Length).Take(5)
                .Concat(rows.list.Where(r => r.isNode || GetCellImage(r.index, col) != null)))
            {
                string text = GetDataDisplay(r.index, col);
                var img = GetCellImage(r.index, col);
                if (text.Length == 0 && img == null) continue;
                int x = TextRenderer.MeasureText(text, font).Width + 8;
                if (img != null) x += ImageWidth(img, r.HeightDisplay) + 2;
                if (col == Tree.Column && r.isNode) x += (r.level + 1) * Indent;
                w = Math.Max(w, x);
            }
            if (w > 0) c.Width = w + extra;
        }
        #endregion

        #region Selection and editing
        static void CheckIndex(int value, int count) { if (value < -1 || value >= count) throw new ArgumentOutOfRangeException(nameof(value)); }

        /// <summary>Moves the cursor (row, col) and the selection end (rs, cs), keeps the bound list's position in step
        /// and raises RowColChange, AfterRowColChange and AfterSelChange.</summary>
        void SetSelection(int r, int c, int rs, int cs)
        {
            if (editing && (r != editRow || c != editCol) && !FinishEditing(false)) return;
            var oldCur = new CellRange(this, row, col, row, col);
            var oldSel = Selection;
            row = r; col = c; rowSel = rs; colSel = cs;
            bool moved = oldCur.r1 != r || oldCur.c1 != c;
            bool selMoved = oldSel.r2 != rs || oldSel.c2 != cs || moved;
            if (moved) SyncToSource();
            Invalidate();
            if (moved)
            {
                RowColChange?.Invoke(this, EventArgs.Empty);
                AfterRowColChange?.Invoke(this, new RangeEventArgs(oldCur, new CellRange(this, row, col, row, col)));
            }
            if (selMoved)
            {
                AfterSelChange?.Invoke(this, new RangeEventArgs(oldSel, Selection));
            }
        }

        /// <summary>Selects a range; in ListBox mode the rows of the range become the selected rows.</summary>
        public void Select(CellRange range)
        {
            if (selectionMode == SelectionModeEnum.ListBox)
                foreach (var r in rows.list) r.selected = r.index >= range.TopRow && r.index <= range.BottomRow && r.index >= rows.Fixed;
            SetSelection(range.r1, range.c1, range.r2, range.c2);
        }

        bool RangeMode => selectionMode == SelectionModeEnum.Default || selectionMode == SelectionModeEnum.CellRange
            || selectionMode == SelectionModeEnum.RowRange || selectionMode == SelectionModeEnum.ColumnRange;

        /// <summary>A cursor move by the user; in ListBox mode (pick) a click or a row key selects rows.</summary>
        void UserMove(int r, int c, bool shift, bool ctrl, bool pick = true)
        {
            if (shift && RangeMode) SetSelection(row, col, r, c);
            else SetSelection(r, c, r, c);
            if (selectionMode != SelectionModeEnum.ListBox || row != r || !pick) return;
            var old = Selection;
            if (ctrl) rows[r].selected = !rows[r].selected;
            else
            {
                if (!shift || anchor < rows.Fixed || anchor >= rows.Count) anchor = r;
                foreach (var x in rows.list) x.selected = x.index >= rows.Fixed && x.index >= Math.Min(anchor, r) && x.index <= Math.Max(anchor, r);
            }
            if (!shift) anchor = r;
            Invalidate();
            AfterSelChange?.Invoke(this, new RangeEventArgs(old, Selection));
        }

        int StepRow(int delta)
        {
            EnsureLayout();
            if (shownScroll.Count == 0) return row;
            int p = row < rows.Fixed ? -1 : shownScroll.FindIndex(x => x.index >= row);
            if (p < 0) return shownScroll[0].index;
            return shownScroll[Math.Max(0, Math.Min(shownScroll.Count - 1, p + delta))].index;
        }

        int StepCol(int delta)
        {
            var sc = cols.list.Where(c => c.visible && c.index >= cols.Fixed).ToList();
            if (sc.Count == 0) return col;
            int p = sc.FindIndex(x => x.index >= col);
            if (p < 0 || col < cols.Fixed) return sc[0].index;
            return sc[Math.Max(0, Math.Min(sc.Count - 1, p + delta))].index;
        }

        bool IsBoolCell(int r, int c)
        {
            var t = cols[c].prop?.PropertyType ?? cols[c].DataType;
            return (t != null && (Nullable.GetUnderlyingType(t) ?? t) == typeof(bool)) || GetData(r, c) is bool;
        }

        /// <summary>Starts editing a cell: BeforeEdit, StartEdit, then the TextBox editor (ChangeEdit on each change);
        /// a Boolean cell is toggled at once.</summary>
        internal bool StartEditing(int row, int col) => BeginEditing(row, col, null);

        bool BeginEditing(int r, int c, char? first)
        {
            if (editing || !AllowEditing || r < rows.Fixed || c < cols.Fixed || r >= rows.Count || c >= cols.Count) return false;
            var e = new RowColEventArgs(r, c);
            BeforeEdit?.Invoke(this, e);
            if (e.Cancel || editing) return editing;
            var s = new RowColEventArgs(r, c);
            StartEdit?.Invoke(this, s);
            if (s.Cancel) return false;
            if (IsBoolCell(r, c))
            {
                if (first.HasValue && first != ' ') return false;
                var v = new ValidateEditEventArgs(r, c);
                ValidateEdit?.Invoke(this, v);
                if (!v.Cancel && SetData(r, c, !(GetData(r, c) is bool b && b))) AfterEdit?.Invoke(this, new RowColEventArgs(r, c));
                return false;
            }
            ShowCell(r, c);
            if (editor == null)
            {
                // Only a plain TextBox editor exists in this stub; C1FlexGrid chooses its editor
                // from the column, for example a drop-down list for a ComboList or a date picker
                // for DateTime columns.
                editor = new EditBox(this) { Visible = false, BorderStyle = System.Windows.Forms.BorderStyle.None };
                editor.TextChanged += (o, a) => { if (editing) ChangeEdit?.Invoke(this, EventArgs.Empty); };
                editor.Leave += (o, a) => { if (editing) FinishEditing(false); };
                Controls.Add(editor);
            }
            editRow = r; editCol = c;
            editor.Font = CellFont(cols[c]);
            editor.Text = first.HasValue ? first.ToString() : GetDataDisplay(r, c);
            var rc = GetCellRect(r, c);
            editor.SetBounds(rc.X + 2, rc.Y + Math.Max(1, (rc.Height - editor.PreferredHeight) / 2), Math.Max(10, rc.Width - 3), editor.PreferredHeight);
            editing = true;
            editor.Visible = true;
            editor.Focus();
            editor.SelectionStart = first.HasValue ? 1 : 0;
            editor.SelectionLength = first.HasValue ? 0 : editor.Text.Length;
            return true;
        }

        public bool FinishEditing() => FinishEditing(false);

        /// <summary>Ends editing: ValidateEdit, the value stored (CellChanged), AfterEdit; cancel drops the text.</summary>
        public bool FinishEditing(bool cancel)
        {
            if (!editing) return true;
            if (!cancel)
            {
                var v = new ValidateEditEventArgs(editRow, editCol);
                ValidateEdit?.Invoke(this, v);
                if (v.Cancel) return false;
            }
            editing = false;
            bool focus = editor.Focused;
            editor.Visible = false;
            if (focus) Focus();
            if (!cancel && SetData(editRow, editCol, editor.Text)) AfterEdit?.Invoke(this, new RowColEventArgs(editRow, editCol));
            Invalidate();
            return true;
        }

        class EditBox : TextBox
        {
            readonly C1FlexGrid grid;
            public EditBox(C1FlexGrid g) { grid = g; }
            protected override bool IsInputKey(Keys keyData)
            {
                var k = keyData & Keys.KeyCode;
                return k == Keys.Enter || k == Keys.Escape || k == Keys.Tab || k == Keys.Up || k == Keys.Down || base.IsInputKey(keyData);
            }
            protected override void OnKeyDown(KeyEventArgs e)
            {
                var ke = new KeyEditEventArgs(grid.editRow, grid.editCol, e.KeyData);
                grid.KeyDownEdit?.Invoke(grid, ke);
                if (ke.Handled) { e.Handled = true; return; }
                base.OnKeyDown(e);
                if (e.Handled) return;
                switch (e.KeyCode)
                {
                    case Keys.Escape: grid.FinishEditing(true); break;
                    case Keys.Enter: case Keys.Tab: case Keys.Up: case Keys.Down:
                        if (grid.FinishEditing(false)) grid.Navigate(e.KeyCode, e.Shift, false);
                        break;
                    default: return;
                }
                e.Handled = e.SuppressKeyPress = true;
            }
        }
        #endregion

        #region Input
        protected override bool IsInputKey(Keys keyData)
        {
            switch (keyData & Keys.KeyCode)
            {
                case Keys.Up: case Keys.Down: case Keys.Left: case Keys.Right: case Keys.PageUp: case Keys.PageDown: case Keys.Home: case Keys.End: return true;
                case Keys.Enter: return KeyActionEnter != KeyActionEnum.None;
                case Keys.Tab: return KeyActionTab != KeyActionEnum.None && (keyData & Keys.Control) == 0;
            }
            return base.IsInputKey(keyData);
        }

        // Typed characters belong to the grid (editing, type-ahead), not to the form's mnemonics.
        protected override bool IsInputChar(char charCode) => true;

        /// <summary>Moves the cursor for a key; returns false for keys it doesn't handle.</summary>
        bool Navigate(Keys key, bool shift, bool ctrl)
        {
            int r = row, c = col, page = Math.Max(1, (DataArea.Height - FixedHeight) / Math.Max(1, rows.DefaultSize) - 1);
            switch (key)
            {
                case Keys.Up: r = StepRow(-1); break;
                case Keys.Down: r = StepRow(1); break;
                case Keys.PageUp: r = StepRow(-page); break;
                case Keys.PageDown: r = StepRow(page); break;
                case Keys.Left: c = StepCol(-1); break;
                case Keys.Right: c = StepCol(1); break;
                case Keys.Home: if (ctrl) r = StepRow(-rows.Count); c = StepCol(-cols.Count); break;
                case Keys.End: if (ctrl) r = StepRow(rows.Count); c = StepCol(cols.Count); break;
                case Keys.Enter:
                    if (KeyActionEnter == KeyActionEnum.None) return false;
                    if (KeyActionEnter == KeyActionEnum.MoveDown) { r = StepRow(1); break; }
                    goto case Keys.Tab;
                case Keys.Tab:
                    c = StepCol(shift ? -1 : 1);
                    if (c == col) { int nr = StepRow(shift ? -1 : 1); if (nr != row) { r = nr; c = StepCol(shift ? cols.Count : -cols.Count); } }
                    shift = false;
                    break;
                default: return false;
            }
            if (r < 0 || c < 0) return true;
            UserMove(r, c, shift, false, r != row);
            ShowCell(r, c);
            return true;
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            if (e.Handled) return;
            if (e.KeyCode == Keys.F2) { BeginEditing(row, col, null); e.Handled = true; }
            else e.Handled = Navigate(e.KeyCode, e.Shift, e.Control);
        }

        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            base.OnKeyPress(e);
            if (!e.Handled && !char.IsControl(e.KeyChar) && row >= 0 && col >= 0) e.Handled = BeginEditing(row, col, e.KeyChar);
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            var be = new BeforeMouseDownEventArgs(e);
            BeforeMouseDown?.Invoke(this, be);
            if (be.Cancel) return;
            if (!Focused) Focus();
            if (editing && !FinishEditing(false)) return;
            var ht = HitTest(e.X, e.Y);
            if (e.Button == MouseButtons.Left && ht.Row >= 0 && ht.Column >= 0)
            {
                var r = rows[ht.Row];
                if (ht.Row < rows.Fixed) { if (ht.Column >= cols.Fixed && e.Clicks == 1) SortClick(ht.Column); }
                else if (ht.Column == Tree.Column && r.isNode && HasChildRows(r) && e.X >= GlyphX(r) && e.X < GlyphX(r) + Indent)
                    r.Node.Expanded = !r.Node.Expanded;
                else
                {
                    bool onCurrent = ht.Row == row && ht.Column == col;
                    // A press on the selection may start a drag; the click then counts only when no drag follows.
                    dragArmed = DragMode != DragModeEnum.Manual && (r.Selected || Selection.Contains(ht.Row, ht.Column));
                    dragStart = e.Location;
                    bool shift = (ModifierKeys & Keys.Shift) != 0, ctrl = (ModifierKeys & Keys.Control) != 0;
                    pendingClick = () => UserMove(ht.Row, Math.Max(ht.Column, Math.Min(cols.Fixed, cols.Count - 1)), shift, ctrl);
                    if (!dragArmed) { pendingClick(); pendingClick = null; }
                    if (onCurrent && e.Clicks == 1 && IsBoolCell(ht.Row, ht.Column)) BeginEditing(ht.Row, ht.Column, null);
                }
            }
            base.OnMouseDown(e);
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            if (e.Button != MouseButtons.Left) return;
            if (dragArmed && (Math.Abs(e.X - dragStart.X) > SystemInformation.DragSize.Width || Math.Abs(e.Y - dragStart.Y) > SystemInformation.DragSize.Height))
            {
                dragArmed = false; pendingClick = null;
                var effect = DragMode == DragModeEnum.AutomaticCopy ? DragDropEffects.Copy : DragMode == DragModeEnum.AutomaticMove ? DragDropEffects.Move : DragDropEffects.Copy | DragDropEffects.Move;
                var data = new DataObject(DataFormats.Text, SelectionText());
                var de = new DragEventArgs(data, (int)ModifierKeys, e.X, e.Y, effect, effect);
                StartDrag?.Invoke(this, de);
                if (de.Effect != DragDropEffects.None) DoDragDrop(data, de.AllowedEffect);
            }
            else if (!dragArmed && RangeMode)
            {
                var ht = HitTest(e.X, e.Y);
                if (ht.Row >= rows.Fixed && ht.Column >= cols.Fixed && (ht.Row != rowSel || ht.Column != colSel)) SetSelection(row, col, ht.Row, ht.Column);
            }
        }

        // WinForms raises Click before MouseUp: a row move deferred by a possible drag is made first.
        protected override void OnClick(EventArgs e)
        {
            pendingClick?.Invoke(); pendingClick = null;
            base.OnClick(e);
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            dragArmed = false;
            pendingClick?.Invoke(); pendingClick = null;
            base.OnMouseUp(e);
        }

        protected override void OnDoubleClick(EventArgs e)
        {
            base.OnDoubleClick(e);
            if (IsDisposed) return;
            var ht = HitTest();
            if (ht.Type == HitTestTypeEnum.Cell && ht.Row == row && ht.Column == col && !IsBoolCell(row, col)) BeginEditing(row, col, null);
        }

        protected override void OnMouseWheel(MouseEventArgs e)
        {
            base.OnMouseWheel(e);
            if (!vbar.Visible) return;
            vbar.Value = Math.Max(0, Math.Min(vbar.Maximum - vbar.LargeChange + 1, vbar.Value - e.Delta / 120 * 3));
        }

        protected override void OnResize(EventArgs e) { base.OnResize(e); UpdateScrollBars(); }
        protected override void OnGotFocus(EventArgs e) { base.OnGotFocus(e); Invalidate(); }
        protected override void OnLostFocus(EventArgs e) { base.OnLostFocus(e); Invalidate(); }

        string SelectionText()
        {
            var sel = rows.list.Where(r => r.Selected).ToList();
            if (sel.Count == 0 && row >= 0) sel.Add(rows[row]);
            return string.Join(Environment.NewLine, sel.Select(r => string.Join("\t", Enumerable.Range(cols.Fixed, cols.Count - cols.Fixed).Select(c => GetDataDisplay(r.index, c)))));
        }

        public void BeginInit() => initializing = true;
        public void EndInit() { initializing = false; LayoutChanged(); }
        #endregion

        #region Painting
        Font boldFont;
        Font CellFont(Column c) => c.bold ? boldFont ?? (boldFont = new Font(Font, FontStyle.Bold)) : Font;
        protected override void OnFontChanged(EventArgs e) { boldFont = null; base.OnFontChanged(e); LayoutChanged(); }
        static int ImageWidth(Image img, int h) => img.Height <= h - 2 ? img.Width : img.Width * (h - 2) / Math.Max(1, img.Height);
        bool HasChildRows(Row r) => r.index + 1 < rows.Count && (!rows[r.index + 1].isNode || rows[r.index + 1].level > r.level);
        int GlyphX(Row r) => ColX(cols[Tree.Column]) + 2 + r.level * Indent;

        bool IsHighlighted(Row r, Column c)
        {
            if (r.index < rows.Fixed || c.index < cols.Fixed) return false;
            var s = Selection;
            switch (selectionMode)
            {
                case SelectionModeEnum.ListBox: return r.selected;
                case SelectionModeEnum.Row: case SelectionModeEnum.RowRange: return s.IsValid && r.index >= s.TopRow && r.index <= s.BottomRow;
                case SelectionModeEnum.Column: case SelectionModeEnum.ColumnRange: return s.IsValid && c.index >= s.LeftCol && c.index <= s.RightCol;
                case SelectionModeEnum.Cell: return false;
                default: return s.IsValid && s.Contains(r.index, c.index) && !(r.index == row && c.index == col);
            }
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            if (!redraw || initializing) return;
            var g = e.Graphics;
            g.Clear(SystemColors.ControlLight);
            if (Border > 0) ControlPaint.DrawBorder(g, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid);
            var area = DataArea;
            g.SetClip(area);
            ViewLayout(out var vr, out var vc);
            int alt = topIdx;
            foreach (var (r, y, h) in vr)
            {
                if (r.index >= rows.Fixed) alt++;
                foreach (var (c, x, w) in vc) DrawCell(g, r, c, new Rectangle(x, y, w, h), alt % 2 == 0);
            }
            g.ResetClip();
        }

        void DrawCell(Graphics g, Row r, Column c, Rectangle rc, bool alternate)
        {
            bool fx = r.index < rows.Fixed || c.index < cols.Fixed, hi = IsHighlighted(r, c), cursor = !fx && r.index == row && c.index == col;
            var st = fx ? Styles.Fixed : hi ? Styles.Highlight : Styles.Normal;
            var back = !fx && !hi && alternate && !Styles.Alternate.BackColor.IsEmpty ? Styles.Alternate.BackColor : st.BackColor;
            if (cursor && !hi && selectionMode != SelectionModeEnum.ListBox && selectionMode != SelectionModeEnum.Row && selectionMode != SelectionModeEnum.RowRange)
                back = ControlPaint.LightLight(SystemColors.Highlight);
            using (var b = new SolidBrush(back)) g.FillRectangle(b, rc);
            if (fx || Styles.Normal.Border.Style != BorderStyleEnum.None)
                using (var p = new Pen(fx ? SystemColors.ControlDark : GridColor))
                {
                    g.DrawLine(p, rc.Right - 1, rc.Top, rc.Right - 1, rc.Bottom - 1);
                    g.DrawLine(p, rc.Left, rc.Bottom - 1, rc.Right - 1, rc.Bottom - 1);
                }
            var content = Rectangle.FromLTRB(rc.Left + 2, rc.Top, rc.Right - 3, rc.Bottom - 1);
            if (c.index == Tree.Column && r.isNode)
            {
                int gx = rc.Left + 2 + r.level * Indent;
                if (HasChildRows(r))
                {
                    var box = new Rectangle(gx + 1, rc.Top + (rc.Height - 9) / 2, 8, 8);
                    using (var p = new Pen(TreeColor))
                    {
                        g.FillRectangle(Brushes.White, box);
                        g.DrawRectangle(p, box);
                        g.DrawLine(Pens.Black, box.Left + 2, box.Top + 4, box.Right - 2, box.Top + 4);
                        if (r.collapsed) g.DrawLine(Pens.Black, box.Left + 4, box.Top + 2, box.Left + 4, box.Bottom - 2);
                    }
                }
                content.X = gx + Indent; content.Width = Math.Max(0, rc.Right - 3 - content.X);
            }
            var img = r.cells.TryGetValue(c, out var cell) ? cell.Image : null;
            if (img != null)
            {
                int iw = ImageWidth(img, rc.Height), ih = Math.Min(img.Height, rc.Height - 2);
                g.DrawImage(img, new Rectangle(content.Left, rc.Top + (rc.Height - ih) / 2, iw, ih));
                content.X += iw + 2; content.Width = Math.Max(0, content.Width - iw - 2);
            }
            else if (ShowCursor && c.index == 0 && cols.Fixed > 0 && r.index == row && r.index >= rows.Fixed)
            {
                int my = rc.Top + rc.Height / 2;
                g.FillPolygon(Brushes.Black, new[] { new Point(rc.Right - 10, my - 4), new Point(rc.Right - 6, my), new Point(rc.Right - 10, my + 4) });
            }
            var value = GetData(r.index, c.index);
            var fore = fx ? Styles.Fixed.ForeColor : hi ? Styles.Highlight.ForeColor : Styles.Normal.ForeColor;
            if (value is bool bv && !fx)
            {
                var cb = new Rectangle(content.Left + (content.Width - 13) / 2, rc.Top + (rc.Height - 13) / 2, 13, 13);
                ControlPaint.DrawCheckBox(g, cb, ButtonState.Flat | (bv ? ButtonState.Checked : ButtonState.Normal));
            }
            else
            {
                string text = GetDataDisplay(r.index, c.index);
                if (r.index == 0 && c.index == sortCol && rows.Fixed > 0) text += sortOrder == SortFlags.Descending ? " \u25BC" : " \u25B2";
                TextRenderer.DrawText(g, text, CellFont(c), content, fore, AlignFlags(c.TextAlign, value) | TextFormatFlags.SingleLine
                    | TextFormatFlags.EndEllipsis | TextFormatFlags.NoPrefix);
            }
            // Every FocusRect value other than None draws the same dotted rectangle here, whereas
            // C1FlexGrid draws the Heavy, Solid, Raised and Inset styles differently.
            if (cursor && FocusRect != FocusRectEnum.None && Focused && !editing) ControlPaint.DrawFocusRectangle(g, Rectangle.FromLTRB(rc.Left, rc.Top, rc.Right - 1, rc.Bottom - 1));
        }

        static TextFormatFlags AlignFlags(TextAlignEnum a, object value)
        {
            int i = (int)a - 1;
            if (i >= 9)
            {
                bool num = value != null && !(value is string) && !(value is bool) && (value is IConvertible cv && cv.GetTypeCode() >= TypeCode.SByte && cv.GetTypeCode() <= TypeCode.Decimal);
                i = (i - 9) + (num ? 6 : 0);
            }
            var h = i / 3 == 0 ? TextFormatFlags.Left : i / 3 == 1 ? TextFormatFlags.HorizontalCenter : TextFormatFlags.Right;
            var v = i % 3 == 0 ? TextFormatFlags.Top : i % 3 == 1 ? TextFormatFlags.VerticalCenter : TextFormatFlags.Bottom;
            return h | v;
        }
        #endregion
    }
}
