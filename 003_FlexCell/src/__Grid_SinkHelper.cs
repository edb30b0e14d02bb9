namespace FlexCell
{
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    internal sealed class __Grid_SinkHelper : __Grid
    {

public void RowColChange(int b, int c)
{
    if(m_RowColChangeDelegate != null)
    { 
        m_RowColChangeDelegate(b, c);
        return;
    }
}
        
public __Grid_RowColChangeEventHandler m_RowColChangeDelegate;
/// <summary>
/// Each forwarder does nothing when its delegate is null, so an event with no handler is simply
/// dropped; the mouse handlers receive b, c, d and e by ref.
/// </summary>
public void MouseUp(ref short b, ref short c, ref float d, ref float e)
{
    if(m_MouseUpDelegate != null)
    { 
        m_MouseUpDelegate(ref b, ref c, ref d, ref e);
        return;
    }
}
        
public __Grid_MouseUpEventHandler m_MouseUpDelegate;
public void MouseMove(ref short b, ref short c, ref float d, ref float e)
{
    if(m_MouseMoveDelegate != null)
    { 
        m_MouseMoveDelegate(ref b, ref c, ref d, ref e);
        return;
    }
}
        
public __Grid_MouseMoveEventHandler m_MouseMoveDelegate;
public void MouseDown(ref short b, ref short c, ref float d, ref float e)
{
    if(m_MouseDownDelegate != null)
    { 
        m_MouseDownDelegate(ref b, ref c, ref d, ref e);
        return;
    }
}
        
public __Grid_MouseDownEventHandler m_MouseDownDelegate;
public void MaskError(int b, int c)
{
    if(m_MaskErrorDelegate != null)
    { 
        m_MaskErrorDelegate(b, c);
        return;
    }
}
        
public __Grid_MaskErrorEventHandler m_MaskErrorDelegate;
/// <summary>
/// The handler may set c through the ref parameter, and the changed value is passed back to the
/// grid after the call.
/// </summary>
public void LeaveRow(int b, ref bool c)
{
    if(m_LeaveRowDelegate != null)
    { 
        m_LeaveRowDelegate(b, ref c);
        return;
    }
}
        
public __Grid_LeaveRowEventHandler m_LeaveRowDelegate;
/// <summary>
/// d, e and f are ref, so a handler can rewrite them and the grid sees the new values once this
/// method returns.
/// </summary>
public void LeaveCell(int b, int c, ref int d, ref int e, ref bool f)
{
    if(m_LeaveCellDelegate != null)
    { 
        m_LeaveCellDelegate(b, c, ref d, ref e, ref f);
        return;
    }
}
        
public __Grid_LeaveCellEventHandler m_LeaveCellDelegate;
public void KeyUp(ref short b, ref short c)
{
    if(m_KeyUpDelegate != null)
    { 
        m_KeyUpDelegate(ref b, ref c);
        return;
    }
}
        
public __Grid_KeyUpEventHandler m_KeyUpDelegate;
public void KeyPress(ref short b)
{
    if(m_KeyPressDelegate != null)
    { 
        m_KeyPressDelegate(ref b);
        return;
    }
}
        
public __Grid_KeyPressEventHandler m_KeyPressDelegate;
/// <summary>
/// Only b is ref; changes a handler makes to c stay on this side and are not passed back.
/// </summary>
public void KeyDown(ref short b, short c)
{
    if(m_KeyDownDelegate != null)
    { 
        m_KeyDownDelegate(ref b, c);
        return;
    }
}
        
public __Grid_KeyDownEventHandler m_KeyDownDelegate;
/// <summary>
/// A handler fills d by ref; if no handler is set, d and e go back to the grid as they came in.
/// </summary>
public void GetCellText(int b, int c, ref string d, ref bool e)
{
    if(m_GetCellTextDelegate != null)
    { 
        m_GetCellTextDelegate(b, c, ref d, ref e);
        return;
    }
}
        
public __Grid_GetCellTextEventHandler m_GetCellTextDelegate;
public void EnterRow(int b)
{
    if(m_EnterRowDelegate != null)
    { 
        m_EnterRowDelegate(b);
        return;
    }
}
        
public __Grid_EnterRowEventHandler m_EnterRowDelegate;
public void EditRow(int b)
{
    if(m_EditRowDelegate != null)
    { 
        m_EditRowDelegate(b);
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
public void ComboClick(short b)
{
    if(m_ComboClickDelegate != null)
    { 
        m_ComboClickDelegate(b);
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
public void CellChange(int b, int c)
{
    if(m_CellChangeDelegate != null)
    { 
        m_CellChangeDelegate(b, c);
        return;
    }
}
        
public __Grid_CellChangeEventHandler m_CellChangeDelegate;
public void ButtonClick(int b, int c)
{
    if(m_ButtonClickDelegate != null)
    { 
        m_ButtonClickDelegate(b, c);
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
