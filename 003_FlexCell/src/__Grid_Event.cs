/*
 * Declares the grid's events three ways: as the __Grid dispinterface the grid calls, as one
 * delegate per event, and as the __Grid_Event interface that ComEventInterface ties to
 * __Grid_EventProvider. An event keeps the same parameter list in each form. Parameters passed by
 * ref let a handler's change reach the grid, as with Cancel, which lets a handler refuse a move.
 */
namespace FlexCell
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// The grid's source (event) interface; __Grid_SinkHelper implements it and the grid calls it.
    /// </summary>
    [ComImport, Guid("06C63637-9DE9-4B17-99C4-6F6C4E998E08"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface __Grid
    {
        void RowColChange(int Row, int Col);
        void MouseUp(ref short Button, ref short Shift, ref float X, ref float Y);
        void MouseMove(ref short Button, ref short Shift, ref float X, ref float Y);
        void MouseDown(ref short Button, ref short Shift, ref float X, ref float Y);
        void MaskError(int Row, int Col);
        /// <summary>
        /// Cancel is passed by ref, so a value set by the handler goes back to the grid. LeaveCell
        /// below does the same and also passes NewRow and NewCol by ref.
        /// </summary>
        void LeaveRow(int Row, ref bool Cancel);
        /// <summary>
        /// The tests see a refused move, with SelectCell returning false, when a cell holding an
        /// unknown part number or a duplicate field name is left.
        /// </summary>
        void LeaveCell(int Row, int Col, ref int NewRow, ref int NewCol, ref bool Cancel);
        void KeyUp(ref short KeyCode, ref short Shift);
        /// <summary>
        /// KeyAscii is passed by ref, so a handler can replace the key, and the grid reads the new
        /// value back.
        /// </summary>
        void KeyPress(ref short KeyAscii);
        /// <summary>
        /// Shift arrives by value here but by ref in KeyUp. The delegates below keep that
        /// difference, so a handler written for one cannot be attached to the other.
        /// </summary>
        void KeyDown(ref short KeyCode, short Shift);
        /// <summary>
        /// Text and Changed are both passed by ref, so a handler can hand text back along with a
        /// flag.
        /// </summary>
        void GetCellText(int Row, int Col, ref string Text, ref bool Changed);
        void EnterRow(int Row);
        void EditRow(int Row);
        void DblClick();
        void ComboClick(short Index);
        void Click();
        void CellChange(int Row, int Col);
        /// <summary>
        /// Row and Col name the button cell that was clicked, such as row 2, column 5 in
        /// Demo1Tests.
        /// </summary>
        void ButtonClick(int Row, int Col);
    }

    /// <summary>
    /// Each delegate matches the __Grid member of the same name parameter for parameter, including
    /// ref modifiers and short types.
    /// </summary>
    public delegate void __Grid_RowColChangeEventHandler(int Row, int Col);
    public delegate void __Grid_MouseUpEventHandler(ref short Button, ref short Shift, ref float X, ref float Y);
    public delegate void __Grid_MouseMoveEventHandler(ref short Button, ref short Shift, ref float X, ref float Y);
    public delegate void __Grid_MouseDownEventHandler(ref short Button, ref short Shift, ref float X, ref float Y);
    public delegate void __Grid_MaskErrorEventHandler(int Row, int Col);
    public delegate void __Grid_LeaveRowEventHandler(int Row, ref bool Cancel);
    public delegate void __Grid_LeaveCellEventHandler(int Row, int Col, ref int NewRow, ref int NewCol, ref bool Cancel);
    public delegate void __Grid_KeyUpEventHandler(ref short KeyCode, ref short Shift);
    public delegate void __Grid_KeyPressEventHandler(ref short KeyAscii);
    public delegate void __Grid_KeyDownEventHandler(ref short KeyCode, short Shift);
    public delegate void __Grid_GetCellTextEventHandler(int Row, int Col, ref string Text, ref bool Changed);
    public delegate void __Grid_EnterRowEventHandler(int Row);
    public delegate void __Grid_EditRowEventHandler(int Row);
    public delegate void __Grid_DblClickEventHandler();
    public delegate void __Grid_ComboClickEventHandler(short Index);
    public delegate void __Grid_ClickEventHandler();
    public delegate void __Grid_CellChangeEventHandler(int Row, int Col);
    public delegate void __Grid_ButtonClickEventHandler(int Row, int Col);

    /// <summary>
    /// The grid's events as .NET events; a subscription is handed to __Grid_EventProvider, which
    /// advises a sink helper on the grid's __Grid connection point.
    /// </summary>
    [ComEventInterface(typeof(__Grid), typeof(__Grid_EventProvider)), ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface __Grid_Event
    {
        /// <summary>
        /// Each event name matches a __Grid member. Adding a handler reaches an add_X method of
        /// __Grid_EventProvider through its explicit implementations.
        /// </summary>
        event __Grid_RowColChangeEventHandler RowColChange;
        event __Grid_MouseUpEventHandler MouseUp;
        event __Grid_MouseMoveEventHandler MouseMove;
        event __Grid_MouseDownEventHandler MouseDown;
        event __Grid_MaskErrorEventHandler MaskError;
        event __Grid_LeaveRowEventHandler LeaveRow;
        event __Grid_LeaveCellEventHandler LeaveCell;
        event __Grid_KeyUpEventHandler KeyUp;
        event __Grid_KeyPressEventHandler KeyPress;
        event __Grid_KeyDownEventHandler KeyDown;
        event __Grid_GetCellTextEventHandler GetCellText;
        event __Grid_EnterRowEventHandler EnterRow;
        event __Grid_EditRowEventHandler EditRow;
        event __Grid_DblClickEventHandler DblClick;
        event __Grid_ComboClickEventHandler ComboClick;
        event __Grid_ClickEventHandler Click;
        event __Grid_CellChangeEventHandler CellChange;
        event __Grid_ButtonClickEventHandler ButtonClick;
    }
}
