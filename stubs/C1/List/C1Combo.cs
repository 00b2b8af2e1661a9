// Stand-in for ComponentOne's C1Combo (C1.Win.C1List), written on WinForms: a text editor with a drop-down
// list of several columns, bound to a list of objects, an array or a DataTable.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace C1.Win.C1List
{
    public enum VisualStyle { Office2010Blue }
    public enum LineStyleEnum { None, Single }
    public enum DropModeEnum { Manual }

    public class Style
    {
        public Color BackColor { get; set; }
        public Color ForeColor { get; set; }
        public Font Font { get; set; }
    }

    public class GridLines { public LineStyleEnum Style { get; set; } }

    public class ColEventArgs : EventArgs
    {
        public ColEventArgs(int colIndex) { ColIndex = colIndex; }
        public int ColIndex { get; }
    }

    public class FetchRowStyleEventArgs : EventArgs
    {
        public FetchRowStyleEventArgs(int row, Style cellStyle) { Row = row; CellStyle = cellStyle; }
        public int Row { get; }
        public Style CellStyle { get; }
    }

    public delegate void ColEventHandler(object sender, ColEventArgs e);
    public delegate void FetchRowStyleEventHandler(object sender, FetchRowStyleEventArgs e);

    public class C1DataColumn
    {
        internal C1Combo Owner;
        public string Caption { get; set; }
        public string DataField { get; set; }
        /// <summary>The value of this column in the current row.</summary>
        public string Text => Owner.Cell(Owner.Row, DataField);
    }

    public class C1DisplayColumn
    {
        internal C1DataColumn Column;
        public string Name => Column.Caption;
        public bool Visible { get; set; } = true;
        public int Width { get; set; }

        /// <summary>Widens the column to its caption and its longest value.</summary>
        public void AutoSize()
        {
            var combo = Column.Owner;
            Width = Enumerable.Range(0, combo.ListCount).Select(r => combo.Cell(r, Column.DataField)).Append(Name)
                .Max(s => TextRenderer.MeasureText(s ?? "", combo.Font).Width) + 8;
        }
    }

    public class Split { public List<C1DisplayColumn> DisplayColumns { get; } = new List<C1DisplayColumn>(); }

    public class C1Combo : Control, ISupportInitialize
    {
        readonly TextBox editor = new TextBox { Dock = DockStyle.Fill };
        readonly DropButton button = new DropButton { Dock = DockStyle.Right, Width = 18 };
        readonly ListView list = new ListView { View = View.Details, FullRowSelect = true, MultiSelect = false, HideSelection = false, VirtualMode = true, Visible = false };
        object source;
        List<object> rows = new List<object>();
        PropertyDescriptor[] fields = new PropertyDescriptor[0];
        int row = -1;
        bool hold, syncing, focusAway;

        public C1Combo()
        {
            Size = new Size(120, 21);
            Controls.Add(editor);
            Controls.Add(button);
            button.Click += (s, e) => { editor.Focus(); if (list.Visible) list.Hide(); else OpenList(); };
            editor.TextChanged += (s, e) => OnTextChanged(e);
            editor.Click += (s, e) => OnClick(e);
            editor.KeyDown += (s, e) => OnEditorKey(e);
            editor.GotFocus += (s, e) => { if (focusAway) focusAway = false; else OnGotFocus(e); };
            editor.LostFocus += (s, e) => { if (list.Visible) { focusAway = true; BeginInvoke((Action)FocusLeft); } else OnLostFocus(e); };
            list.LostFocus += (s, e) => BeginInvoke((Action)FocusLeft);
            list.RetrieveVirtualItem += (s, e) => e.Item = ListItem(e.ItemIndex);
            list.MouseClick += (s, e) => { var it = list.HitTest(e.Location).Item; if (it != null) Pick(it.Index); };
            list.KeyDown += (s, e) => OnEditorKey(e);
            list.ColumnClick += (s, e) => ColHeadClick?.Invoke(this, new ColEventArgs(Columns.IndexOf(((List<C1DisplayColumn>)list.Tag)[e.Column].Column)));
            Splits.Add(new Split());
        }

        public event CancelEventHandler BeforeOpen;
        public event EventHandler RowChange;
        public event EventHandler Change;
        public event ColEventHandler ColHeadClick;
        public event FetchRowStyleEventHandler FetchRowStyle;

        public List<C1DataColumn> Columns { get; } = new List<C1DataColumn>();
        public List<Split> Splits { get; } = new List<Split>();
        public List<Image> Images { get; } = new List<Image>();
        /// <summary>
        /// SelectedStyle, RowDivider and Images are only stored here: the drop-down draws with the
        /// ListView's own selection colours and has no row dividers or cell images, whereas C1Combo
        /// applies them.
        /// </summary>
        public Style SelectedStyle { get; } = new Style();
        public GridLines RowDivider { get; } = new GridLines();
        public string DisplayMember { get; set; }
        public string ValueMember { get; set; }
        public bool FetchRowStyles { get; set; }
        public bool ColumnHeaders { get; set; } = true;
        public int ColumnWidth { get; set; }
        public int DropDownWidth { get; set; }
        public short MaxDropDownItems { get; set; } = 5;
        /// <summary>
        /// AutoDropDown and MatchEntryTimeout are only stored here. Typing never opens the list or
        /// selects a row by its first letters, and a row is taken only when the whole text equals
        /// its display value. C1Combo, by contrast, drops down and matches as the user types.
        /// </summary>
        public bool AutoDropDown { get; set; }
        public char AddItemSeparator { get; set; }
        public string Caption { get; set; }
        public int CaptionHeight { get; set; }
        public int ColumnCaptionHeight { get; set; }
        public int ColumnFooterHeight { get; set; }
        public int ContentHeight { get; set; }
        public int EditorHeight { get; set; }
        public int ItemHeight { get; set; }
        public Color DeadAreaBackColor { get; set; }
        public Color RowSubDividerColor { get; set; }
        public DropModeEnum DropMode { get; set; }
        public long MatchEntryTimeout { get; set; }
        public VisualStyle VisualStyle { get; set; }
        public string PropBag { get; set; }
        public Cursor MouseCursor { get => Cursor; set => Cursor = value; }
        public CharacterCasing CharacterCasing { get => editor.CharacterCasing; set => editor.CharacterCasing = value; }
        public int MaxLength { get => editor.MaxLength; set => editor.MaxLength = value; }
        public Color EditorBackColor { get => editor.BackColor; set => editor.BackColor = value; }
        public Color EditorForeColor { get => editor.ForeColor; set => editor.ForeColor = value; }
        public Font EditorFont { get => editor.Font; set => editor.Font = value; }

        public override string Text { get => editor.Text; set => editor.Text = value ?? ""; }
        public override bool Focused => editor.Focused || base.Focused;
        public new bool Focus() => editor.Focus();
        public int ListCount => rows.Count;
        public int Row { get => row; set => SetRow(value); }
        public int SelectedIndex { get => row; set => SetRow(value); }

        /// <summary>A list of objects (one column per public property), an array of values (one column) or a DataTable.</summary>
        public object DataSource
        {
            get => source;
            set
            {
                source = value;
                // The rows are a copy taken at this moment, so later changes to the bound list or
                // DataTable show only after DataSource is set again, whereas C1Combo follows them
                // through data binding.
                rows = value == null ? new List<object>() : ((IEnumerable)ListBindingHelper.GetList(value)).Cast<object>().ToList();
                var type = value == null ? null : ListBindingHelper.GetListItemType(value);
                fields = type == null || type == typeof(string) || type.IsPrimitive ? new PropertyDescriptor[0]
                    : ListBindingHelper.GetListItemProperties(value).Cast<PropertyDescriptor>().ToArray();
                row = -1;
                if (hold && Columns.Count > 0) return;
                Columns.Clear();
                Splits[0].DisplayColumns.Clear();
                foreach (var name in fields.Length == 0 ? new[] { "Item" } : fields.Select(f => f.Name))
                {
                    var c = new C1DataColumn { Owner = this, Caption = name, DataField = name };
                    Columns.Add(c);
                    Splits[0].DisplayColumns.Add(new C1DisplayColumn { Column = c });
                }
            }
        }

        /// <summary>Keeps the columns (captions, widths, visibility) when a new DataSource is set.</summary>
        public void HoldFields() => hold = true;
        public void ClearItems() { rows.Clear(); row = -1; }

        /// <summary>First row from <paramref name="start"/> whose field (name or caption) equals the text, ignoring case; -1 if none.</summary>
        public int FindStringExact(string text, int start, string field)
        {
            for (int r = Math.Max(start, 0); r < rows.Count; r++)
                if (string.Equals(Cell(r, field), text, StringComparison.OrdinalIgnoreCase)) return r;
            return -1;
        }

        string DisplayField => !string.IsNullOrEmpty(DisplayMember) ? DisplayMember : Columns.FirstOrDefault()?.DataField;

        internal string Cell(int r, string field)
        {
            if (r < 0 || r >= rows.Count) return "";
            if (fields.Length == 0) return Convert.ToString(rows[r]);
            bool Same(string a) => string.Equals(a, field, StringComparison.OrdinalIgnoreCase);
            var f = fields.FirstOrDefault(p => Same(p.Name)) ?? fields.FirstOrDefault(p => p.Name == Columns.FirstOrDefault(c => Same(c.Caption))?.DataField);
            return f == null ? "" : Convert.ToString(f.GetValue(rows[r]));
        }

        void SetRow(int r)
        {
            if (r < 0 || r >= rows.Count) r = -1;
            bool changed = r != row;
            row = r;
            if (r >= 0 || changed)
            {
                syncing = true;
                try { Text = r >= 0 ? Cell(r, DisplayField) : ""; } finally { syncing = false; }
            }
            if (changed) RowChange?.Invoke(this, EventArgs.Empty);
        }

        /// <summary>Text that equals a row's display value makes that row the current one; typed text raises RowChange, text set
        /// by code or a binding does not (a bank name shared by several rows would otherwise overwrite the BLZ and BIC bound beside it).</summary>
        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            Change?.Invoke(this, e);
            if (syncing || string.Equals(Cell(row, DisplayField), Text, StringComparison.OrdinalIgnoreCase)) return;
            int r = FindStringExact(Text, 0, DisplayField);
            if (r < 0) return;
            row = r;
            if (editor.Focused) RowChange?.Invoke(this, EventArgs.Empty);
        }

        void OnEditorKey(KeyEventArgs e)
        {
            if (!list.Visible)
            {
                if (e.KeyCode == Keys.F4 || (e.Alt && e.KeyCode == Keys.Down)) { OpenList(); e.Handled = true; }
                return;
            }
            int cur = list.SelectedIndices.Count > 0 ? list.SelectedIndices[0] : row;
            if (e.KeyCode == Keys.Escape) list.Hide();
            else if (e.KeyCode == Keys.Enter && cur >= 0) Pick(cur);
            else if (e.KeyCode == Keys.Down || e.KeyCode == Keys.Up) Mark(Math.Max(0, Math.Min(rows.Count - 1, cur + (e.KeyCode == Keys.Down ? 1 : -1))));
            else return;
            e.Handled = true;
        }

        /// <summary>Focus gone from both the editor and its open list: the list closes, the combo has lost the focus.</summary>
        void FocusLeft()
        {
            if (!focusAway || editor.Focused || list.Focused) return;
            focusAway = false;
            list.Hide();
            OnLostFocus(EventArgs.Empty);
        }

        /// <summary>Raises BeforeOpen and, unless cancelled, shows the list below the editor (above it when the form
        /// has no room below), as a child of the form.</summary>
        void OpenList()
        {
            var e = new CancelEventArgs();
            BeforeOpen?.Invoke(this, e);
            if (e.Cancel) return;
            var shown = Splits[0].DisplayColumns.Where(d => d.Visible).ToList();
            int width = Math.Max(DropDownWidth, Width);
            list.BeginUpdate();
            list.VirtualListSize = 0;
            list.Columns.Clear();
            foreach (var d in shown)
                list.Columns.Add(d.Name, d.Width > 0 ? d.Width : ColumnWidth > 0 ? ColumnWidth : (width - 20) / Math.Max(shown.Count, 1));
            list.HeaderStyle = ColumnHeaders ? ColumnHeaderStyle.Clickable : ColumnHeaderStyle.None;
            list.VirtualListSize = rows.Count;
            list.Tag = shown;
            list.EndUpdate();
            // Row height comes from the font here and ItemHeight is ignored, while C1Combo sizes
            // its rows by ItemHeight.
            int itemHeight = Font.Height + 4;
            var size = new Size(width, (ColumnHeaders ? itemHeight + 4 : 0) + Math.Max(1, Math.Min(Math.Max((int)MaxDropDownItems, 1), rows.Count)) * itemHeight + 4);
            var form = FindForm();
            if (form == null) return;
            if (list.Parent != form) form.Controls.Add(list);
            var at = form.PointToClient(PointToScreen(new Point(0, Height)));
            if (at.Y + size.Height > form.ClientSize.Height) at.Y -= size.Height + Height;
            list.Bounds = new Rectangle(at, size);
            list.BringToFront();
            list.Show();
            if (row >= 0) Mark(row);
        }

        void Mark(int r)
        {
            if (r < 0 || r >= rows.Count) return;
            list.SelectedIndices.Clear();
            list.SelectedIndices.Add(r);
            list.EnsureVisible(r);
        }

        ListViewItem ListItem(int r)
        {
            var shown = (List<C1DisplayColumn>)list.Tag;
            var item = new ListViewItem(shown.Select(d => Cell(r, d.Column.DataField)).DefaultIfEmpty("").ToArray());
            if (FetchRowStyles)
            {
                var style = new Style { Font = list.Font, BackColor = list.BackColor, ForeColor = list.ForeColor };
                FetchRowStyle?.Invoke(this, new FetchRowStyleEventArgs(r, style));
                item.Font = style.Font;
                item.BackColor = style.BackColor;
                item.ForeColor = style.ForeColor;
            }
            return item;
        }

        void Pick(int r)
        {
            SetRow(r);
            editor.Focus();
            list.Hide();
            editor.SelectAll();
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) list.Dispose();
            base.Dispose(disposing);
        }

        /// <summary>
        /// Both are empty: nothing is deferred until EndInit and PropBag is never read, so a
        /// designer's column layout is not restored, whereas C1Combo loads it from PropBag.
        /// </summary>
        public void BeginInit() { }
        public void EndInit() { }

        /// <summary>The drop-down button; it takes no focus, so the editor keeps it.</summary>
        class DropButton : Button
        {
            public DropButton() { SetStyle(ControlStyles.Selectable, false); }
            protected override void OnPaint(PaintEventArgs e) => ControlPaint.DrawComboButton(e.Graphics, ClientRectangle, ButtonState.Normal);
        }
    }
}
