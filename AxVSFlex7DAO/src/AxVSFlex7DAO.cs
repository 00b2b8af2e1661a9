#pragma warning disable 1591

namespace AxVSFlex7DAO
{


    /// <summary>
    /// Every delegate here returns void, so a handler cannot pass a value back through its return.
    /// Anything it must report has to travel through members of the e object. When several handlers
    /// are combined into one delegate instance, they run in the order they were subscribed. An
    /// exception thrown by one stops the handlers after it.
    /// </summary>
    public delegate void _IVSFlexGridEvents_AfterCollapseEventHandler(object sender, _IVSFlexGridEvents_AfterCollapseEvent e);
    public delegate void _IVSFlexGridEvents_AfterEditEventHandler(object sender, _IVSFlexGridEvents_AfterEditEvent e);
    public delegate void _IVSFlexGridEvents_AfterMoveColumnEventHandler(object sender, _IVSFlexGridEvents_AfterMoveColumnEvent e);
    public delegate void _IVSFlexGridEvents_AfterMoveRowEventHandler(object sender, _IVSFlexGridEvents_AfterMoveRowEvent e);
    public delegate void _IVSFlexGridEvents_AfterRowColChangeEventHandler(object sender, _IVSFlexGridEvents_AfterRowColChangeEvent e);
    public delegate void _IVSFlexGridEvents_AfterScrollEventHandler(object sender, _IVSFlexGridEvents_AfterScrollEvent e);
    public delegate void _IVSFlexGridEvents_AfterSelChangeEventHandler(object sender, _IVSFlexGridEvents_AfterSelChangeEvent e);
    public delegate void _IVSFlexGridEvents_AfterSortEventHandler(object sender, _IVSFlexGridEvents_AfterSortEvent e);
    public delegate void _IVSFlexGridEvents_AfterUserResizeEventHandler(object sender, _IVSFlexGridEvents_AfterUserResizeEvent e);
    /// <summary>
    /// Every After name above has a Before partner with the same suffix, such as AfterCollapse and
    /// BeforeCollapse. BeforeDataRefresh, BeforeMouseDown, BeforePageBreak and BeforeScrollTip have
    /// no partner. Each member of a pair still has its own argument type, so one method can serve
    /// both only if its e parameter is a common base of the two types, such as object.
    /// </summary>
    public delegate void _IVSFlexGridEvents_BeforeCollapseEventHandler(object sender, _IVSFlexGridEvents_BeforeCollapseEvent e);
    public delegate void _IVSFlexGridEvents_BeforeDataRefreshEventHandler(object sender, _IVSFlexGridEvents_BeforeDataRefreshEvent e);
    public delegate void _IVSFlexGridEvents_BeforeEditEventHandler(object sender, _IVSFlexGridEvents_BeforeEditEvent e);
    public delegate void _IVSFlexGridEvents_BeforeMouseDownEventHandler(object sender, _IVSFlexGridEvents_BeforeMouseDownEvent e);
    public delegate void _IVSFlexGridEvents_BeforeMoveColumnEventHandler(object sender, _IVSFlexGridEvents_BeforeMoveColumnEvent e);
    public delegate void _IVSFlexGridEvents_BeforeMoveRowEventHandler(object sender, _IVSFlexGridEvents_BeforeMoveRowEvent e);
    public delegate void _IVSFlexGridEvents_BeforePageBreakEventHandler(object sender, _IVSFlexGridEvents_BeforePageBreakEvent e);
    public delegate void _IVSFlexGridEvents_BeforeRowColChangeEventHandler(object sender, _IVSFlexGridEvents_BeforeRowColChangeEvent e);
    public delegate void _IVSFlexGridEvents_BeforeScrollEventHandler(object sender, _IVSFlexGridEvents_BeforeScrollEvent e);
    public delegate void _IVSFlexGridEvents_BeforeScrollTipEventHandler(object sender, _IVSFlexGridEvents_BeforeScrollTipEvent e);
    public delegate void _IVSFlexGridEvents_BeforeSelChangeEventHandler(object sender, _IVSFlexGridEvents_BeforeSelChangeEvent e);
    public delegate void _IVSFlexGridEvents_BeforeSortEventHandler(object sender, _IVSFlexGridEvents_BeforeSortEvent e);
    public delegate void _IVSFlexGridEvents_BeforeUserResizeEventHandler(object sender, _IVSFlexGridEvents_BeforeUserResizeEvent e);
    public delegate void _IVSFlexGridEvents_CellButtonClickEventHandler(object sender, _IVSFlexGridEvents_CellButtonClickEvent e);
    public delegate void _IVSFlexGridEvents_CellChangedEventHandler(object sender, _IVSFlexGridEvents_CellChangedEvent e);
    public delegate void _IVSFlexGridEvents_ComboCloseUpEventHandler(object sender, _IVSFlexGridEvents_ComboCloseUpEvent e);
    public delegate void _IVSFlexGridEvents_ComboDropDownEventHandler(object sender, _IVSFlexGridEvents_ComboDropDownEvent e);
    public delegate void _IVSFlexGridEvents_CompareEventHandler(object sender, _IVSFlexGridEvents_CompareEvent e);
    public delegate void _IVSFlexGridEvents_DrawCellEventHandler(object sender, _IVSFlexGridEvents_DrawCellEvent e);
    public delegate void _IVSFlexGridEvents_ErrorEventHandler(object sender, _IVSFlexGridEvents_ErrorEvent e);
    public delegate void _IVSFlexGridEvents_FilterDataEventHandler(object sender, _IVSFlexGridEvents_FilterDataEvent e);
    public delegate void _IVSFlexGridEvents_GetHeaderRowEventHandler(object sender, _IVSFlexGridEvents_GetHeaderRowEvent e);
    /// <summary>
    /// KeyDown and KeyDownEdit have the same shape apart from the argument type, and so do the
    /// KeyPress and KeyUp pairs below. Delegate types never convert into one another, even with
    /// identical signatures. A method group converts to either type, but an instance of one cannot
    /// be assigned to a variable of the other without wrapping it in a new delegate.
    /// </summary>
    public delegate void _IVSFlexGridEvents_KeyDownEventHandler(object sender, _IVSFlexGridEvents_KeyDownEvent e);
    public delegate void _IVSFlexGridEvents_KeyDownEditEventHandler(object sender, _IVSFlexGridEvents_KeyDownEditEvent e);
    public delegate void _IVSFlexGridEvents_KeyPressEventHandler(object sender, _IVSFlexGridEvents_KeyPressEvent e);
    public delegate void _IVSFlexGridEvents_KeyPressEditEventHandler(object sender, _IVSFlexGridEvents_KeyPressEditEvent e);
    public delegate void _IVSFlexGridEvents_KeyUpEventHandler(object sender, _IVSFlexGridEvents_KeyUpEvent e);
    public delegate void _IVSFlexGridEvents_KeyUpEditEventHandler(object sender, _IVSFlexGridEvents_KeyUpEditEvent e);
    /// <summary>
    /// These mouse delegates are separate types from BeforeMouseDown above, so a handler variable
    /// typed as one cannot hold the other, even though each method has the same two-parameter
    /// shape.
    /// </summary>
    public delegate void _IVSFlexGridEvents_MouseDownEventHandler(object sender, _IVSFlexGridEvents_MouseDownEvent e);
    public delegate void _IVSFlexGridEvents_MouseMoveEventHandler(object sender, _IVSFlexGridEvents_MouseMoveEvent e);
    public delegate void _IVSFlexGridEvents_MouseUpEventHandler(object sender, _IVSFlexGridEvents_MouseUpEvent e);
    /// <summary>
    /// The seven OLE-prefixed delegates follow the same pattern as the rest. Their only difference
    /// from one another is the argument class, and that class alone decides which event a handler
    /// fits.
    /// </summary>
    public delegate void _IVSFlexGridEvents_OLECompleteDragEventHandler(object sender, _IVSFlexGridEvents_OLECompleteDragEvent e);
    public delegate void _IVSFlexGridEvents_OLEDragDropEventHandler(object sender, _IVSFlexGridEvents_OLEDragDropEvent e);
    public delegate void _IVSFlexGridEvents_OLEDragOverEventHandler(object sender, _IVSFlexGridEvents_OLEDragOverEvent e);
    public delegate void _IVSFlexGridEvents_OLEGiveFeedbackEventHandler(object sender, _IVSFlexGridEvents_OLEGiveFeedbackEvent e);
    public delegate void _IVSFlexGridEvents_OLESetCustomDataObjectEventHandler(object sender, _IVSFlexGridEvents_OLESetCustomDataObjectEvent e);
    public delegate void _IVSFlexGridEvents_OLESetDataEventHandler(object sender, _IVSFlexGridEvents_OLESetDataEvent e);
    public delegate void _IVSFlexGridEvents_OLEStartDragEventHandler(object sender, _IVSFlexGridEvents_OLEStartDragEvent e);
    public delegate void _IVSFlexGridEvents_SetupEditStyleEventHandler(object sender, _IVSFlexGridEvents_SetupEditStyleEvent e);
    public delegate void _IVSFlexGridEvents_SetupEditWindowEventHandler(object sender, _IVSFlexGridEvents_SetupEditWindowEvent e);
    public delegate void _IVSFlexGridEvents_StartEditEventHandler(object sender, _IVSFlexGridEvents_StartEditEvent e);
    public delegate void _IVSFlexGridEvents_StartPageEventHandler(object sender, _IVSFlexGridEvents_StartPageEvent e);
    /// <summary>
    /// In every declaration here, the delegate's name is its argument type's name with Handler
    /// appended. A new entry that keeps this pattern can be matched to its argument class by name
    /// alone.
    /// </summary>
    public delegate void _IVSFlexGridEvents_ValidateEditEventHandler(object sender, _IVSFlexGridEvents_ValidateEditEvent e);
}

#pragma warning restore 1591
