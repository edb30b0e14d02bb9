namespace FlexCell
{
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    internal sealed class __Grid_SinkHelper : __Grid
    {

public void RowColChange(int Row, int Col)
{
    if(m_RowColChangeDelegate != null)
    { 
        m_RowColChangeDelegate(Row, Col);
        return;
    }
}
        
public __Grid_RowColChangeEventHandler m_RowColChangeDelegate;
/// <summary>
/// Each forwarder does nothing when its delegate is null, so an event with no handler is simply
/// dropped; the mouse handlers receive Button, Shift, X and Y by ref.
/// </summary>
public void MouseUp(ref short Button, ref short Shift, ref float X, ref float Y)
{
    if(m_MouseUpDelegate != null)
    { 
        m_MouseUpDelegate(ref Button, ref Shift, ref X, ref Y);
        return;
    }
}
        
public __Grid_MouseUpEventHandler m_MouseUpDelegate;
public void MouseMove(ref short Button, ref short Shift, ref float X, ref float Y)
{
    if(m_MouseMoveDelegate != null)
    { 
        m_MouseMoveDelegate(ref Button, ref Shift, ref X, ref Y);
        return;
    }
}
        
public __Grid_MouseMoveEventHandler m_MouseMoveDelegate;
public void MouseDown(ref short Button, ref short Shift, ref float X, ref float Y)
{
    if(m_MouseDownDelegate != null)
    { 
        m_MouseDownDelegate(ref Button, ref Shift, ref X, ref Y);
        return;
    }
}
        
public __Grid_MouseDownEventHandler m_MouseDownDelegate;
public void MaskError(int Row, int Col)
{
    if(m_MaskErrorDelegate != null)
    { 
        m_MaskErrorDelegate(Row, Col);
        return;
    }
}
        
public __Grid_MaskErrorEventHandler m_MaskErrorDelegate;
/// <summary>
/// The handler may set Cancel through the ref parameter, and the changed value is passed back to
/// the grid after the call.
/// </summary>
public void LeaveRow(int Row, ref bool Cancel)
{
    if(m_LeaveRowDelegate != null)
    { 
        m_LeaveRowDelegate(Row, ref Cancel);
        return;
    }
}
        
public __Grid_LeaveRowEventHandler m_LeaveRowDelegate;
/// <summary>
/// NewRow, NewCol and Cancel are ref, so a handler can rewrite them and the grid sees the new
/// values once this method returns.
/// </summary>
public void LeaveCell(int Row, int Col, ref int NewRow, ref int NewCol, ref bool Cancel)
{
    if(m_LeaveCellDelegate != null)
    { 
        m_LeaveCellDelegate(Row, Col, ref NewRow, ref NewCol, ref Cancel);
        return;
    }
}
        
public __Grid_LeaveCellEventHandler m_LeaveCellDelegate;
public void KeyUp(ref short KeyCode, ref short Shift)
{
    if(m_KeyUpDelegate != null)
    { 
        m_KeyUpDelegate(ref KeyCode, ref Shift);
        return;
    }
}
        
public __Grid_KeyUpEventHandler m_KeyUpDelegate;
public void KeyPress(ref short KeyAscii)
{
    if(m_KeyPressDelegate != null)
    { 
        m_KeyPressDelegate(ref KeyAscii);
        return;
    }
}
        
public __Grid_KeyPressEventHandler m_KeyPressDelegate;
/// <summary>
/// Only KeyCode is ref; changes a handler makes to Shift stay on this side and are not passed back.
/// </summary>
public void KeyDown(ref short KeyCode, short Shift)
{
    if(m_KeyDownDelegate != null)
    { 
        m_KeyDownDelegate(ref KeyCode, Shift);
        return;
    }
}
        
public __Grid_KeyDownEventHandler m_KeyDownDelegate;
/// <summary>
/// A handler fills Text by ref; if no handler is set, Text and Changed go back to the grid as they
/// came in.
/// </summary>
public void GetCellText(int Row, int Col, ref string Text, ref bool Changed)
{
    if(m_GetCellTextDelegate != null)
    { 
        m_GetCellTextDelegate(Row, Col, ref Text, ref Changed);
        return;
    }
}
        
public __Grid_GetCellTextEventHandler m_GetCellTextDelegate;
public void EnterRow(int Row)
{
    if(m_EnterRowDelegate != null)
    { 
        m_EnterRowDelegate(Row);
        return;
    }
}
        
public __Grid_EnterRowEventHandler m_EnterRowDelegate;
public void EditRow(int Row)
{
    if(m_EditRowDelegate != null)
    { 
        m_EditRowDelegate(Row);
        return;
    }
}
        
public __Grid_EditRowEventHandler m_EditRowDelegate;
public void DblClick()
{
    if(m_DblClickDelegate != null)
    { 
        m_DblClickDelegate();
        return;
    }
}
        
public __Grid_DblClickEventHandler m_DblClickDelegate;
public void ComboClick(short Index)
{
    if(m_ComboClickDelegate != null)
    { 
        m_ComboClickDelegate(Index);
        return;
    }
}
        
public __Grid_ComboClickEventHandler m_ComboClickDelegate;
public void Click()
{
    if(m_ClickDelegate != null)
    { 
        m_ClickDelegate();
        return;
    }
}
        
public __Grid_ClickEventHandler m_ClickDelegate;
public void CellChange(int Row, int Col)
{
    if(m_CellChangeDelegate != null)
    { 
        m_CellChangeDelegate(Row, Col);
        return;
    }
}
        
public __Grid_CellChangeEventHandler m_CellChangeDelegate;
public void ButtonClick(int Row, int Col)
{
    if(m_ButtonClickDelegate != null)
    { 
        m_ButtonClickDelegate(Row, Col);
        return;
    }
}
        
public __Grid_ButtonClickEventHandler m_ButtonClickDelegate;
/// <summary>
/// Connection-point cookie, 0 until advised; it identifies this sink when unadvising, so it must be
/// kept for the sink's lifetime.
/// </summary>
public int m_dwCookie;
        /// <summary>
        /// Every delegate starts null, so no event is forwarded until a handler is assigned.
        /// </summary>
        internal __Grid_SinkHelper()
        {
            m_dwCookie = 0;
            m_RowColChangeDelegate = null;
            m_MouseUpDelegate = null;
            m_MouseMoveDelegate = null;
            m_MouseDownDelegate = null;
            m_MaskErrorDelegate = null;
            m_LeaveRowDelegate = null;
            m_LeaveCellDelegate = null;
            m_KeyUpDelegate = null;
            m_KeyPressDelegate = null;
            m_KeyDownDelegate = null;
            m_GetCellTextDelegate = null;
            m_EnterRowDelegate = null;
            m_EditRowDelegate = null;
            m_DblClickDelegate = null;
            m_ComboClickDelegate = null;
            m_ClickDelegate = null;
            m_CellChangeDelegate = null;
            m_ButtonClickDelegate = null;
        }
    }
}
