// Own code: the wrapper class and the event argument classes that the ActiveX import of VSFlex7DAO (AxVSFlex7DAO.cs)
// names but lacks. The wrapper is a managed control hosting the VSFlexGrid stand-in (stubs/Com/VSFlex7DAO), since
// Mono's AxHost can't make a window; GetOcx() returns the hosted grid.
using System.ComponentModel;
using System.Windows.Forms;

namespace AxVSFlex7DAO
{
    /// <summary>
    /// A Windows Forms control that puts a VSFlexGrid inside itself and exposes some of its members
    /// by direct delegation. It keeps no grid state of its own, so every read returns what the grid
    /// currently reports. The ISupportInitialize members are empty, so a designer's
    /// BeginInit/EndInit pair batches nothing, and each property set between them reaches the grid
    /// at once.
    /// </summary>
    public class AxVSFlexGrid : Control, ISupportInitialize
    {
        /// <summary>
        /// Created with the wrapper and docked to Fill, so the grid covers the wrapper's client
        /// area and resizes with it. Because it is readonly, it is the one instance that GetOcx and
        /// every forwarding member reach for the wrapper's whole life.
        /// </summary>
        readonly VSFlex7DAO.VSFlexGrid ocx = new VSFlex7DAO.VSFlexGrid { Dock = DockStyle.Fill };

        /// <summary>
        /// Adding the grid as a child is what makes it visible and laid out. The forwarding members
        /// work on it either way.
        /// </summary>
        public AxVSFlexGrid() { Controls.Add(ocx); }

        /// <summary>
        /// A plain auto-property: a value assigned here is only stored and returned, never passed
        /// on to the grid.
        /// </summary>
        public AxHost.State OcxState { get; set; }
        /// <summary>
        /// Returns the hosted grid typed as object. Callers cast it to VSFlex7DAO.VSFlexGrid to
        /// reach grid members that this wrapper does not forward.
        /// </summary>
        public object GetOcx() => ocx;
        public void BeginInit() { }
        public void EndInit() { }

        /// <summary>
        /// Each property here forwards both get and set to the grid's property of the same name, so
        /// any checks or side effects belong to the grid, not the wrapper.
        /// </summary>
        public int FixedRows { get => ocx.FixedRows; set => ocx.FixedRows = value; }
        public int FixedCols { get => ocx.FixedCols; set => ocx.FixedCols = value; }
        public int Rows { get => ocx.Rows; set => ocx.Rows = value; }
        public int Cols { get => ocx.Cols; set => ocx.Cols = value; }
        public VSFlex7DAO.MergeSettings MergeCells { get => ocx.MergeCells; set => ocx.MergeCells = value; }
        public VSFlex7DAO.OutlineBarSettings OutlineBar { get => ocx.OutlineBar; set => ocx.OutlineBar = value; }
        public int OutlineCol { get => ocx.OutlineCol; set => ocx.OutlineCol = value; }
        /// <summary>
        /// When fixedCells is omitted, null is passed on to the grid's LoadGrid.
        /// </summary>
        public void LoadGrid(string fileName, VSFlex7DAO.SaveLoadSettings loadWhat, object fixedCells = null) => ocx.LoadGrid(fileName, loadWhat, fixedCells);
        /// <summary>
        /// These set_ and get_ methods have the shape of indexed COM property accessors: the first
        /// argument picks the column or row, and p is the value. The index is passed through
        /// unchecked, so any range handling happens in the grid.
        /// </summary>
        public void set_ColKey(int col, string p) => ocx.set_ColKey(col, p);
        public void set_MergeCol(int col, bool p) => ocx.set_MergeCol(col, p);
        public void set_ColHidden(int col, bool p) => ocx.set_ColHidden(col, p);
        public bool get_ColHidden(int col) => ocx.get_ColHidden(col);
        public void set_ColAlignment(int col, VSFlex7DAO.AlignmentSettings p) => ocx.set_ColAlignment(col, p);
        public void set_ColWidth(int col, int p) => ocx.set_ColWidth(col, p);
        public void set_ColDataType(int col, VSFlex7DAO.DataTypeSettings p) => ocx.set_ColDataType(col, p);
        public void set_ColFormat(int col, string p) => ocx.set_ColFormat(col, p);
        public void set_RowHidden(int row, bool p) => ocx.set_RowHidden(row, p);
        public bool get_RowHidden(int row) => ocx.get_RowHidden(row);
        public void set_RowHeight(int row, int p) => ocx.set_RowHeight(row, p);
        public void set_MergeRow(int row, bool p) => ocx.set_MergeRow(row, p);
        public void set_IsSubtotal(int row, bool p) => ocx.set_IsSubtotal(row, p);
        public void set_RowOutlineLevel(int row, short p) => ocx.set_RowOutlineLevel(row, p);
        public void set_IsSelected(int row, bool p) => ocx.set_IsSelected(row, p);
        /// <summary>
        /// setting chooses which cell property is written, (row1, col1) and (row2, col2) are the
        /// corners of the cell range, and p is passed on unchanged as the value.
        /// </summary>
        public void set_Cell(VSFlex7DAO.CellPropertySettings setting, int row1, int col1, int row2, int col2, object p) => ocx.set_Cell(setting, row1, col1, row2, col2, p);
    }

    /// <summary>
    /// The event argument classes here declare no members, so a handler that receives one has
    /// nothing to read from it. They only give each grid event a distinct type.
    /// </summary>
    public class _IVSFlexGridEvents_AfterCollapseEvent { }
    public class _IVSFlexGridEvents_AfterEditEvent { }
    public class _IVSFlexGridEvents_AfterMoveColumnEvent { }
    public class _IVSFlexGridEvents_AfterMoveRowEvent { }
    public class _IVSFlexGridEvents_AfterRowColChangeEvent { }
    public class _IVSFlexGridEvents_AfterScrollEvent { }
    public class _IVSFlexGridEvents_AfterSelChangeEvent { }
    public class _IVSFlexGridEvents_AfterSortEvent { }
    public class _IVSFlexGridEvents_AfterUserResizeEvent { }
    public class _IVSFlexGridEvents_BeforeCollapseEvent { }
    public class _IVSFlexGridEvents_BeforeDataRefreshEvent { }
    public class _IVSFlexGridEvents_BeforeEditEvent { }
    public class _IVSFlexGridEvents_BeforeMouseDownEvent { }
    public class _IVSFlexGridEvents_BeforeMoveColumnEvent { }
    public class _IVSFlexGridEvents_BeforeMoveRowEvent { }
    public class _IVSFlexGridEvents_BeforePageBreakEvent { }
    public class _IVSFlexGridEvents_BeforeRowColChangeEvent { }
    public class _IVSFlexGridEvents_BeforeScrollEvent { }
    public class _IVSFlexGridEvents_BeforeScrollTipEvent { }
    public class _IVSFlexGridEvents_BeforeSelChangeEvent { }
    public class _IVSFlexGridEvents_BeforeSortEvent { }
    public class _IVSFlexGridEvents_BeforeUserResizeEvent { }
    public class _IVSFlexGridEvents_CellButtonClickEvent { }
    public class _IVSFlexGridEvents_CellChangedEvent { }
    public class _IVSFlexGridEvents_ComboCloseUpEvent { }
    public class _IVSFlexGridEvents_ComboDropDownEvent { }
    public class _IVSFlexGridEvents_CompareEvent { }
    public class _IVSFlexGridEvents_DrawCellEvent { }
    public class _IVSFlexGridEvents_ErrorEvent { }
    public class _IVSFlexGridEvents_FilterDataEvent { }
    public class _IVSFlexGridEvents_GetHeaderRowEvent { }
    public class _IVSFlexGridEvents_KeyDownEvent { }
    public class _IVSFlexGridEvents_KeyDownEditEvent { }
    public class _IVSFlexGridEvents_KeyPressEvent { }
    public class _IVSFlexGridEvents_KeyPressEditEvent { }
    public class _IVSFlexGridEvents_KeyUpEvent { }
    public class _IVSFlexGridEvents_KeyUpEditEvent { }
    public class _IVSFlexGridEvents_MouseDownEvent { }
    public class _IVSFlexGridEvents_MouseMoveEvent { }
    public class _IVSFlexGridEvents_MouseUpEvent { }
    public class _IVSFlexGridEvents_OLECompleteDragEvent { }
    public class _IVSFlexGridEvents_OLEDragDropEvent { }
    public class _IVSFlexGridEvents_OLEDragOverEvent { }
    public class _IVSFlexGridEvents_OLEGiveFeedbackEvent { }
    public class _IVSFlexGridEvents_OLESetCustomDataObjectEvent { }
    public class _IVSFlexGridEvents_OLESetDataEvent { }
    public class _IVSFlexGridEvents_OLEStartDragEvent { }
    public class _IVSFlexGridEvents_SetupEditStyleEvent { }
    public class _IVSFlexGridEvents_SetupEditWindowEvent { }
    public class _IVSFlexGridEvents_StartEditEvent { }
    public class _IVSFlexGridEvents_StartPageEvent { }
    public class _IVSFlexGridEvents_ValidateEditEvent { }
}
