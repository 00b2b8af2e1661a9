// Stand-in for ComponentOne's C1FlexGrid (C1.Win.C1FlexGrid): rows, columns and tree nodes of the grid,
// written on WinForms. Rows and columns include the fixed ones; a node is a row with a tree level.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;

namespace C1.Win.C1FlexGrid
{
    internal class Cell { public object Data; public Image Image; }

    public class Row
    {
        internal readonly C1FlexGrid grid;
        internal readonly Dictionary<Column, Cell> cells = new Dictionary<Column, Cell>();
        internal int index, height = -1, level;
        internal bool visible = true, isNode, collapsed, selected, treeHidden;
        internal object item;
        Node node;
        internal Row(C1FlexGrid g) { grid = g; }

        public int Index => index;
        public object this[int col] { get => grid.GetData(index, col); set => grid.SetData(index, col, value); }
        public object this[string colName] { get => grid.GetData(index, grid.Cols.IndexOf(colName)); set => grid.SetData(index, grid.Cols.IndexOf(colName), value); }
        /// <summary>The list item behind this row when the grid is bound.</summary>
        public object DataSource => item;
        public object UserData { get; set; }
        public bool Visible { get => visible; set { visible = value; grid.LayoutChanged(); } }
        /// <summary>Visible and not inside a collapsed node.</summary>
        public bool IsVisible => grid.IsRowShown(this);
        public bool Selected
        {
            get => selected || (grid.SelectionMode == SelectionModeEnum.Row || grid.SelectionMode == SelectionModeEnum.RowRange) && grid.Selection.IsValid
                  && index >= grid.Selection.TopRow && index <= grid.Selection.BottomRow;
            set { selected = value; grid.Invalidate(); }
        }
        public int Height { get => height; set { height = value; grid.LayoutChanged(); } }
        public int HeightDisplay { get => height < 0 ? grid.Rows.DefaultSize : height; set => Height = value; }
        public bool AllowMerging { get; set; }
        public bool IsNode { get => isNode; set { isNode = value; grid.LayoutChanged(); } }
        public Node Node => isNode ? node ?? (node = new Node(this)) : null;
        /// <summary>Moves this row to position newIndex.</summary>
        public void Move(int newIndex) => grid.Rows.MoveRow(index, newIndex);
    }

    public class RowCollection : IEnumerable
    {
        readonly C1FlexGrid grid;
        internal readonly List<Row> list;
        readonly bool view;
        int fixedCount = 1, defaultSize = 19;
        internal RowCollection(C1FlexGrid g) { grid = g; list = new List<Row>(); }
        RowCollection(C1FlexGrid g, List<Row> rows) { grid = g; list = rows; view = true; }

        public Row this[int index] => list[index];
        public IEnumerator GetEnumerator() => list.ToList().GetEnumerator();
        public int Count
        {
            get => list.Count;
            set
            {
                if (view) throw new NotSupportedException();
                if (value < fixedCount) fixedCount = value;
                if (value < list.Count) list.RemoveRange(value, list.Count - value);
                while (list.Count < value) list.Add(new Row(grid) { index = list.Count });
                grid.RowsChanged();
            }
        }
        public int Fixed { get => view ? 0 : fixedCount; set { fixedCount = value; if (Count < value) Count = value; grid.RowsChanged(); } }
        public int DefaultSize { get => defaultSize; set { defaultSize = value; grid.LayoutChanged(); } }
        /// <summary>The rows selected by the user (ListBox mode) or in the selected row range (Row modes).</summary>
        public RowCollection Selected => new RowCollection(grid, list.Where(r => r.Selected).ToList());

        /// <summary>Appends a node row; its parent is the nearest row above with a lower level.</summary>
        public Node AddNode(int level)
        {
            var r = new Row(grid) { isNode = true, level = level };
            Insert(list.Count, r);
            return r.Node;
        }
        public void Remove(int index) { list.RemoveAt(index); Renumber(index); grid.RowsChanged(); }

        internal void Insert(int index, Row r) { list.Insert(index, r); Renumber(index); grid.RowsChanged(); }
        internal void MoveRow(int from, int to)
        {
            var r = list[from];
            list.RemoveAt(from);
            list.Insert(Math.Min(Math.Max(to, 0), list.Count), r);
            Renumber(Math.Min(from, to));
            grid.RowsChanged();
        }
        internal void Renumber(int from) { for (int i = Math.Max(from, 0); i < list.Count; i++) list[i].index = i; }
    }

    public class Column
    {
        internal readonly C1FlexGrid grid;
        internal int index, width = -1;
        internal bool visible = true, bold;
        internal PropertyDescriptor prop;
        string caption;
        internal Column(C1FlexGrid g) { grid = g; }

        public int Index => index;
        public string Name { get; set; }
        /// <summary>The text of the header row (row 0 when there is a fixed row).</summary>
        public string Caption
        {
            get => grid.Rows.Fixed > 0 ? grid.GetDataDisplay(0, index) : caption;
            set { caption = value; if (grid.Rows.Fixed > 0) grid.SetData(0, index, value); }
        }
        public Type DataType { get; set; }
        /// <summary>Position of the bound property in the data source's item properties, -1 when unbound.</summary>
        public int DataIndex { get; internal set; } = -1;
        public bool Visible { get => visible; set { visible = value; grid.LayoutChanged(); } }
        public bool IsVisible => visible;
        public int Width { get => width; set { width = value; grid.LayoutChanged(); } }
        public int WidthDisplay { get => !visible ? 0 : width < 0 ? grid.Cols.DefaultSize : width; set => Width = value; }
        public TextAlignEnum TextAlign { get; set; } = TextAlignEnum.GeneralCenter;
        public bool AllowMerging { get; set; }
    }

    public class ColumnCollection : IEnumerable
    {
        readonly C1FlexGrid grid;
        internal readonly List<Column> list = new List<Column>();
        int fixedCount = 1, frozen, defaultSize = 75;
        internal ColumnCollection(C1FlexGrid g) { grid = g; }

        public Column this[int index] => list[index];
        /// <summary>The column of that name (case ignored), or null.</summary>
        public Column this[string name] { get { int i = IndexOf(name); return i < 0 ? null : list[i]; } }
        public IEnumerator GetEnumerator() => list.ToList().GetEnumerator();
        public int Count
        {
            get => list.Count;
            set
            {
                if (value < fixedCount) fixedCount = value;
                if (value < list.Count) list.RemoveRange(value, list.Count - value);
                while (list.Count < value) list.Add(new Column(grid));
                Renumber();
                grid.LayoutChanged();
            }
        }
        public int Fixed { get => fixedCount; set { fixedCount = value; if (Count < value) Count = value; grid.LayoutChanged(); } }
        /// <summary>Scrollable columns kept in view at the left, after the fixed ones.</summary>
        public int Frozen { get => frozen; set { frozen = value; grid.LayoutChanged(); } }
        public int DefaultSize { get => defaultSize; set { defaultSize = value; grid.LayoutChanged(); } }
        public int IndexOf(string name) => name == null ? -1 : list.FindIndex(c => string.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase));
        public bool Contains(string name) => IndexOf(name) >= 0;
        public void Move(int from, int to)
        {
            var c = list[from];
            list.RemoveAt(from);
            list.Insert(Math.Min(Math.Max(to, 0), list.Count), c);
            Renumber();
            grid.LayoutChanged();
        }
        internal void Renumber() { for (int i = 0; i < list.Count; i++) list[i].index = i; }
    }

    /// <summary>A node row of the outline tree. Its children are the node rows below it up to the next row on
    /// its own level or above.</summary>
    public class Node
    {
        readonly Row row;
        internal Node(Row r) { row = r; }
        C1FlexGrid Grid => row.grid;

        public Row Row => row;
        public int Level => row.level;
        public Node Parent
        {
            get
            {
                for (int i = row.index - 1; i >= 0; i--)
                {
                    var r = Grid.Rows[i];
                    if (r.isNode && r.level < row.level) return r.Node;
                }
                return null;
            }
        }
        /// <summary>The direct child nodes.</summary>
        public Node[] Nodes
        {
            get
            {
                var res = new List<Node>();
                int min = int.MaxValue;
                for (int i = row.index + 1; i < SubtreeEnd(); i++)
                {
                    var r = Grid.Rows[i];
                    if (!r.isNode) continue;
                    if (r.level <= min) { res.Add(r.Node); min = r.level; }
                }
                return res.ToArray();
            }
        }
        public int Children => Nodes.Length;
        public Node FirstChild => Nodes.FirstOrDefault();
        public bool Expanded
        {
            get => !row.collapsed;
            set
            {
                if (row.collapsed != value) return;
                var e = new RowColEventArgs(row.index, Grid.Tree.Column);
                Grid.OnBeforeCollapse(e);
                if (e.Cancel) return;
                row.collapsed = !value;
                Grid.LayoutChanged();
            }
        }
        /// <summary>Inserts a child node (as first or last child) whose tree cell holds data.</summary>
        public Node AddNode(NodeTypeEnum type, object data)
        {
            var r = new Row(Grid) { isNode = true, level = row.level + 1 };
            // Only FirstChild is told apart. Every other NodeTypeEnum, the sibling kinds included,
            // inserts the new row after this node's subtree as its last child, whereas the library
            // adds a sibling for the sibling kinds.
            Grid.Rows.Insert(type == NodeTypeEnum.FirstChild ? row.index + 1 : SubtreeEnd(), r);
            Grid.SetData(r.index, Math.Max(Grid.Tree.Column, 0), data);
            return r.Node;
        }
        /// <summary>Index of the first row after this node's rows.</summary>
        internal int SubtreeEnd()
        {
            int i = row.index + 1;
            while (i < Grid.Rows.Count && !(Grid.Rows[i].isNode && Grid.Rows[i].level <= row.level)) i++;
            return i;
        }
    }
}
