/*
 * Completes __Grid_EventProvider by implementing __Grid_Event explicitly and by detaching its sink
 * helpers when it is cleaned up. Each event accessor calls the add_X or remove_X method of the
 * same class, so each event's subscription logic sits in that one method pair. The cleanup reads
 * and clears m_ConnectionPoint and m_aEventSinkHelpers, and it holds the lock on this while it
 * changes them.
 */
namespace FlexCell
{
    /// <summary>
    /// The rest of the provider: each __Grid_Event event hands on to its add_X and remove_X method.
    /// </summary>
    internal sealed partial class __Grid_EventProvider
    {
        /// <summary>
        /// Explicit implementations make these events reachable only through the __Grid_Event
        /// interface, not as members of the provider class itself.
        /// </summary>
        event __Grid_RowColChangeEventHandler __Grid_Event.RowColChange { add { add_RowColChange(value); } remove { remove_RowColChange(value); } }
        event __Grid_MouseUpEventHandler __Grid_Event.MouseUp { add { add_MouseUp(value); } remove { remove_MouseUp(value); } }
        event __Grid_MouseMoveEventHandler __Grid_Event.MouseMove { add { add_MouseMove(value); } remove { remove_MouseMove(value); } }
        event __Grid_MouseDownEventHandler __Grid_Event.MouseDown { add { add_MouseDown(value); } remove { remove_MouseDown(value); } }
        event __Grid_MaskErrorEventHandler __Grid_Event.MaskError { add { add_MaskError(value); } remove { remove_MaskError(value); } }
        event __Grid_LeaveRowEventHandler __Grid_Event.LeaveRow { add { add_LeaveRow(value); } remove { remove_LeaveRow(value); } }
        event __Grid_LeaveCellEventHandler __Grid_Event.LeaveCell { add { add_LeaveCell(value); } remove { remove_LeaveCell(value); } }
        event __Grid_KeyUpEventHandler __Grid_Event.KeyUp { add { add_KeyUp(value); } remove { remove_KeyUp(value); } }
        event __Grid_KeyPressEventHandler __Grid_Event.KeyPress { add { add_KeyPress(value); } remove { remove_KeyPress(value); } }
        event __Grid_KeyDownEventHandler __Grid_Event.KeyDown { add { add_KeyDown(value); } remove { remove_KeyDown(value); } }
        event __Grid_GetCellTextEventHandler __Grid_Event.GetCellText { add { add_GetCellText(value); } remove { remove_GetCellText(value); } }
        event __Grid_EnterRowEventHandler __Grid_Event.EnterRow { add { add_EnterRow(value); } remove { remove_EnterRow(value); } }
        event __Grid_EditRowEventHandler __Grid_Event.EditRow { add { add_EditRow(value); } remove { remove_EditRow(value); } }
        event __Grid_DblClickEventHandler __Grid_Event.DblClick { add { add_DblClick(value); } remove { remove_DblClick(value); } }
        event __Grid_ComboClickEventHandler __Grid_Event.ComboClick { add { add_ComboClick(value); } remove { remove_ComboClick(value); } }
        event __Grid_ClickEventHandler __Grid_Event.Click { add { add_Click(value); } remove { remove_Click(value); } }
        event __Grid_CellChangeEventHandler __Grid_Event.CellChange { add { add_CellChange(value); } remove { remove_CellChange(value); } }
        event __Grid_ButtonClickEventHandler __Grid_Event.ButtonClick { add { add_ButtonClick(value); } remove { remove_ButtonClick(value); } }

        /// <summary>
        /// Unadvises every sink helper still listed, then drops the connection point and the list.
        /// Dispose runs it through reflection.
        /// </summary>
        ~__Grid_EventProvider()
        {
            // Enter comes before try, so if taking the lock threw, the finally would not call Exit
            // on a lock that was never taken.
            System.Threading.Monitor.Enter(this);
            try
            {
                // The first run sets the connection point to null, so a later run skips the loop
                // and unadvises nothing a second time.
                if (m_ConnectionPoint != null)
                {
                    // Unadvise takes the cookie that identifies one advised connection, so each
                    // listed helper is detached and the grid stops calling it.
                    foreach (__Grid_SinkHelper helper in m_aEventSinkHelpers)
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                    // Both fields are cleared together, leaving no connection point or helper list
                    // for a later call to release.
                    m_ConnectionPoint = null;
                    m_aEventSinkHelpers = null;
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
    }
}
