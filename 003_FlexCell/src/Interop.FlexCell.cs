/*
 * Connects .NET delegates to a COM grid's outgoing event interface, and declares COM-imported
 * enums and classes for the same control. `__Grid_EventProvider` is built from the grid object,
 * which is cast to a connection point container. The first `add_` call looks up the one connection
 * point for the event interface. After that, each registered handler gets its own
 * `__Grid_SinkHelper`, advised separately and kept in a shared list with its cookie. Every add and
 * remove runs under a lock on the provider. Removing the last remaining helper drops both the
 * connection point and the list, so the next add looks them up again.
 */
namespace FlexCell
{
    using System;

    internal sealed partial class __Grid_EventProvider : __Grid_Event, IDisposable
    {
        // This guy holds a reference to our sink helper objects. It is used to lookup the
        // helper associated with an event.
        System.Runtime.InteropServices.UCOMIConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// Holds one sink helper per registered handler, across all event kinds. Index order is
        /// registration order. It is null before the first `Init` and again after the last helper
        /// is removed, which every remove method checks before reading it.
        /// </summary>
        System.Collections.ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// Both the cached connection point for the event interface and the "initialized" flag:
        /// every add method calls `Init` while this is null, and a remove that empties the list
        /// resets it to null.
        /// </summary>
        System.Runtime.InteropServices.UCOMIConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Lazily resolves the connection point and starts a fresh helper list. It is only called
        /// under the provider lock, from an add method that found `m_ConnectionPoint` null. It
        /// needs `m_ConnectionPointContainer` set by the constructor first. If
        /// `FindConnectionPoint` throws, the list is never created and the exception reaches the
        /// caller of the add method.
        /// </summary>
        private void Init()
        {
            // The interface ID of the event interface, given as the 16 raw bytes the
            // `Guid(byte[])` constructor requires. It must match the interface the sink helpers
            // implement, or the lookup or the later `Advise` fails.
            System.Guid IID___Grid_Event =
                new System.Guid
                (
                    new byte[]
                    {
                        55, 54, 198, 6, 233, 157, 23, 75, 153, 196, 111, 108, 78, 153,
                        142, 8
                    }
                );
            // Asks the grid for the connection point of that event interface.
            m_ConnectionPointContainer.FindConnectionPoint(ref IID___Grid_Event, out m_ConnectionPoint);
            // Assigned after the lookup, so a re-initialisation after a full release starts with
            // an empty list instead of reusing stale helpers.
            m_aEventSinkHelpers = new System.Collections.ArrayList();
        }
        #region __Grid_RowColChangeEventHandler
        /// <summary>
        /// Subscribes one RowColChange handler by creating and advising a dedicated sink helper.
        /// Adding the same delegate twice creates two helpers with two cookies, so the grid holds
        /// two advises for it. All other add methods follow exactly this sequence, differing only
        /// in which delegate field they fill.
        /// </summary>
        public void add_RowColChange(__Grid_RowColChangeEventHandler handler)
        {
            // Locking on the provider serializes every add and remove, so `Init`, the
            // `Advise`/`Unadvise` calls and the list updates cannot interleave across threads.
            System.Threading.Monitor.Enter(this);
            try
            {
                // True on the first subscription of any kind, and again after a remove has
                // released everything.
                if (m_ConnectionPoint == null)
                    Init();
                // A new helper per handler is what lets remove methods find the exact cookie to
                // unadvise for one delegate without touching the others.
                __Grid_SinkHelper helper = new __Grid_SinkHelper();
                // `Advise` registers the helper with the grid and returns a cookie that identifies
                // this one connection. If it throws, the helper is never stored and the `finally`
                // still releases the lock.
                m_ConnectionPoint.Advise(helper, out int cookie);
                helper.m_dwCookie = cookie;
                // Only this one delegate field is set on the helper; the other event fields stay
                // null, which is why remove methods null-check before calling `Equals`.
                helper.m_RowColChangeDelegate = handler;
                // Appended only after a successful `Advise`, so every helper in the list has a
                // valid cookie.
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Unsubscribes one RowColChange handler. It scans the shared list for the first helper
        /// whose RowColChange delegate equals the argument, removes it from the list and unadvises
        /// its cookie. A handler that was never added, or a call made before any add, leaves
        /// everything unchanged.
        /// </summary>
        public void remove_RowColChange(__Grid_RowColChangeEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                int index;
                // A null list (never initialised, or already released) gives a count of 0, so the
                // loop is skipped and nothing else is dereferenced.
                int cnt = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                for (index = 0; index < cnt; index++)
                {
                    __Grid_SinkHelper helper = (__Grid_SinkHelper)m_aEventSinkHelpers[index];
                    // Delegate `Equals` matches on the same target object and method, so a newly
                    // created delegate for the same instance method still finds the stored one.
                    if ((helper.m_RowColChangeDelegate != null) && helper.m_RowColChangeDelegate.Equals(handler))
                    {
                        // Removing while iterating by index is acceptable here only because the
                        // loop breaks right after, so no shifted element is ever read.
                        m_aEventSinkHelpers.RemoveAt(index);
                        // Uses the cookie saved at add time so that only this handler's connection
                        // is dropped.
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        // Release all if this is the last delegate
                        if (cnt <= 1)
                        {
                            // `cnt` is the count taken before `RemoveAt`. For example, if one
                            // RowColChange and one MouseUp helper are registered, removing the
                            // RowColChange handler sees `cnt` = 2 and keeps the connection.
                            // Removing the MouseUp handler afterwards sees `cnt` = 1 and releases
                            // both fields.
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        // Stops after the first match: a delegate added twice needs two remove
                        // calls to drop both advises.
                        break;
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        #endregion

        #region __Grid_MouseUpEventHandler
        /// <summary>
        /// Subscribes a MouseUp handler through the same lazy-init, advise and store sequence as
        /// the other add methods, storing the delegate in the helper's MouseUp slot.
        /// </summary>
        public void add_MouseUp(__Grid_MouseUpEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                    Init();
                __Grid_SinkHelper helper = new __Grid_SinkHelper();
                m_ConnectionPoint.Advise(helper, out int cookie);
                helper.m_dwCookie = cookie;
                // The MouseUp slot is the only one filled on this helper, so remove calls for
                // other event kinds skip it during their scan.
                helper.m_MouseUpDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Removes the first helper whose MouseUp delegate equals `handler`, unadvising its cookie.
        /// The connection is released only if that helper was the last one in the shared list.
        /// </summary>
        public void remove_MouseUp(__Grid_MouseUpEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                int index;
                int cnt = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                for (index = 0; index < cnt; index++)
                {
                    __Grid_SinkHelper helper = (__Grid_SinkHelper)m_aEventSinkHelpers[index];
                    // Helpers created for other events have a null MouseUp slot and are passed
                    // over here.
                    if ((helper.m_MouseUpDelegate != null) && helper.m_MouseUpDelegate.Equals(handler))
                    {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        // Release all if this is the last delegate
                        if (cnt <= 1)
                        {
                            // The fields are cleared only when the removed helper was the sole
                            // entry; with other helpers still advised the connection point must
                            // stay, because their cookies are still in use.
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        #endregion

        #region __Grid_MouseMoveEventHandler
        /// <summary>
        /// Subscribes a MouseMove handler with its own helper and cookie; as with every add, the
        /// first call of any kind triggers `Init`.
        /// </summary>
        public void add_MouseMove(__Grid_MouseMoveEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                    Init();
                __Grid_SinkHelper helper = new __Grid_SinkHelper();
                m_ConnectionPoint.Advise(helper, out int cookie);
                helper.m_dwCookie = cookie;
                // MouseMove is the slot the matching remove method compares against.
                helper.m_MouseMoveDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Removes the first MouseMove registration equal to `handler`; non-matching or missing
        /// handlers make the call a no-op.
        /// </summary>
        public void remove_MouseMove(__Grid_MouseMoveEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                int index;
                int cnt = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                for (index = 0; index < cnt; index++)
                {
                    __Grid_SinkHelper helper = (__Grid_SinkHelper)m_aEventSinkHelpers[index];
                    // A null slot means the helper belongs to another event kind.
                    if ((helper.m_MouseMoveDelegate != null) && helper.m_MouseMoveDelegate.Equals(handler))
                    {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        // Release all if this is the last delegate
                        if (cnt <= 1)
                        {
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        #endregion

        #region __Grid_MouseDownEventHandler
        /// <summary>
        /// Subscribes a MouseDown handler; repeated adds of the same delegate produce separate
        /// helpers and separate advises.
        /// </summary>
        public void add_MouseDown(__Grid_MouseDownEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                    Init();
                __Grid_SinkHelper helper = new __Grid_SinkHelper();
                m_ConnectionPoint.Advise(helper, out int cookie);
                helper.m_dwCookie = cookie;
                // The delegate lands in the MouseDown slot, and only that slot is compared by
                // remove_MouseDown.
                helper.m_MouseDownDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Removes one MouseDown registration by delegate equality and unadvises it, releasing the
        /// connection if the list had only that entry.
        /// </summary>
        public void remove_MouseDown(__Grid_MouseDownEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                int index;
                int cnt = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                for (index = 0; index < cnt; index++)
                {
                    __Grid_SinkHelper helper = (__Grid_SinkHelper)m_aEventSinkHelpers[index];
                    if ((helper.m_MouseDownDelegate != null) && helper.m_MouseDownDelegate.Equals(handler))
                    {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        // Release all if this is the last delegate
                        if (cnt <= 1)
                        {
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        #endregion

        #region __Grid_MaskErrorEventHandler
        /// <summary>
        /// Subscribes a MaskError handler through a new advised helper, added to the shared list
        /// after the cookie is stored.
        /// </summary>
        public void add_MaskError(__Grid_MaskErrorEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                    Init();
                __Grid_SinkHelper helper = new __Grid_SinkHelper();
                m_ConnectionPoint.Advise(helper, out int cookie);
                helper.m_dwCookie = cookie;
                helper.m_MaskErrorDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Removes the first helper whose MaskError slot equals `handler`. A null list gives a
        /// count of zero, so the call is harmless before any subscription.
        /// </summary>
        public void remove_MaskError(__Grid_MaskErrorEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                int index;
                int cnt = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                for (index = 0; index < cnt; index++)
                {
                    __Grid_SinkHelper helper = (__Grid_SinkHelper)m_aEventSinkHelpers[index];
                    if ((helper.m_MaskErrorDelegate != null) && helper.m_MaskErrorDelegate.Equals(handler))
                    {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        // Release all if this is the last delegate
                        if (cnt <= 1)
                        {
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        #endregion

        #region __Grid_LeaveRowEventHandler
        /// <summary>
        /// Subscribes a LeaveRow handler; the provider lock also protects the lazy `Init` call from
        /// running twice concurrently.
        /// </summary>
        public void add_LeaveRow(__Grid_LeaveRowEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                    Init();
                __Grid_SinkHelper helper = new __Grid_SinkHelper();
                m_ConnectionPoint.Advise(helper, out int cookie);
                helper.m_dwCookie = cookie;
                helper.m_LeaveRowDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Removes one LeaveRow registration; later duplicates of the same delegate stay advised.
        /// </summary>
        public void remove_LeaveRow(__Grid_LeaveRowEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                int index;
                int cnt = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                for (index = 0; index < cnt; index++)
                {
                    __Grid_SinkHelper helper = (__Grid_SinkHelper)m_aEventSinkHelpers[index];
                    if ((helper.m_LeaveRowDelegate != null) && helper.m_LeaveRowDelegate.Equals(handler))
                    {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        // Release all if this is the last delegate
                        if (cnt <= 1)
                        {
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        #endregion

        #region __Grid_LeaveCellEventHandler
        /// <summary>
        /// Subscribes a LeaveCell handler using the connection point shared by all event kinds.
        /// </summary>
        public void add_LeaveCell(__Grid_LeaveCellEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                    Init();
                __Grid_SinkHelper helper = new __Grid_SinkHelper();
                m_ConnectionPoint.Advise(helper, out int cookie);
                helper.m_dwCookie = cookie;
                helper.m_LeaveCellDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Removes the first LeaveCell helper equal to `handler`, dropping its advise by cookie.
        /// </summary>
        public void remove_LeaveCell(__Grid_LeaveCellEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                int index;
                int cnt = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                for (index = 0; index < cnt; index++)
                {
                    __Grid_SinkHelper helper = (__Grid_SinkHelper)m_aEventSinkHelpers[index];
                    if ((helper.m_LeaveCellDelegate != null) && helper.m_LeaveCellDelegate.Equals(handler))
                    {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        // Release all if this is the last delegate
                        if (cnt <= 1)
                        {
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        #endregion

        #region __Grid_KeyUpEventHandler
        /// <summary>
        /// Subscribes a KeyUp handler; an `Advise` failure leaves the list unchanged.
        /// </summary>
        public void add_KeyUp(__Grid_KeyUpEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                    Init();
                __Grid_SinkHelper helper = new __Grid_SinkHelper();
                m_ConnectionPoint.Advise(helper, out int cookie);
                helper.m_dwCookie = cookie;
                helper.m_KeyUpDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Removes one KeyUp registration; with `cnt` = 1 the connection point and list are
        /// released afterwards.
        /// </summary>
        public void remove_KeyUp(__Grid_KeyUpEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                int index;
                int cnt = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                for (index = 0; index < cnt; index++)
                {
                    __Grid_SinkHelper helper = (__Grid_SinkHelper)m_aEventSinkHelpers[index];
                    if ((helper.m_KeyUpDelegate != null) && helper.m_KeyUpDelegate.Equals(handler))
                    {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        // Release all if this is the last delegate
                        if (cnt <= 1)
                        {
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        #endregion

        #region __Grid_KeyPressEventHandler
        /// <summary>
        /// Subscribes a KeyPress handler by storing it in a fresh helper's KeyPress slot.
        /// </summary>
        public void add_KeyPress(__Grid_KeyPressEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                    Init();
                __Grid_SinkHelper helper = new __Grid_SinkHelper();
                m_ConnectionPoint.Advise(helper, out int cookie);
                helper.m_dwCookie = cookie;
                helper.m_KeyPressDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Removes the first KeyPress helper whose delegate equals `handler`.
        /// </summary>
        public void remove_KeyPress(__Grid_KeyPressEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                int index;
                int cnt = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                for (index = 0; index < cnt; index++)
                {
                    __Grid_SinkHelper helper = (__Grid_SinkHelper)m_aEventSinkHelpers[index];
                    if ((helper.m_KeyPressDelegate != null) && helper.m_KeyPressDelegate.Equals(handler))
                    {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        // Release all if this is the last delegate
                        if (cnt <= 1)
                        {
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        #endregion

        #region __Grid_KeyDownEventHandler
        /// <summary>
        /// Subscribes a KeyDown handler; each such call adds one more advise on the shared
        /// connection point.
        /// </summary>
        public void add_KeyDown(__Grid_KeyDownEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                    Init();
                __Grid_SinkHelper helper = new __Grid_SinkHelper();
                m_ConnectionPoint.Advise(helper, out int cookie);
                helper.m_dwCookie = cookie;
                helper.m_KeyDownDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Removes one KeyDown registration and unadvises it with its saved cookie.
        /// </summary>
        public void remove_KeyDown(__Grid_KeyDownEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                int index;
                int cnt = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                for (index = 0; index < cnt; index++)
                {
                    __Grid_SinkHelper helper = (__Grid_SinkHelper)m_aEventSinkHelpers[index];
                    if ((helper.m_KeyDownDelegate != null) && helper.m_KeyDownDelegate.Equals(handler))
                    {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        // Release all if this is the last delegate
                        if (cnt <= 1)
                        {
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        #endregion

        #region __Grid_GetCellTextEventHandler
        /// <summary>
        /// Subscribes a GetCellText handler through the same per-handler helper sequence.
        /// </summary>
        public void add_GetCellText(__Grid_GetCellTextEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                    Init();
                __Grid_SinkHelper helper = new __Grid_SinkHelper();
                m_ConnectionPoint.Advise(helper, out int cookie);
                helper.m_dwCookie = cookie;
                helper.m_GetCellTextDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Removes the first GetCellText helper equal to `handler`; other event kinds' helpers are
        /// left alone.
        /// </summary>
        public void remove_GetCellText(__Grid_GetCellTextEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                int index;
                int cnt = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                for (index = 0; index < cnt; index++)
                {
                    __Grid_SinkHelper helper = (__Grid_SinkHelper)m_aEventSinkHelpers[index];
                    if ((helper.m_GetCellTextDelegate != null) && helper.m_GetCellTextDelegate.Equals(handler))
                    {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        // Release all if this is the last delegate
                        if (cnt <= 1)
                        {
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        #endregion

        #region __Grid_EnterRowEventHandler
        /// <summary>
        /// Subscribes an EnterRow handler with its own advised helper.
        /// </summary>
        public void add_EnterRow(__Grid_EnterRowEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                    Init();
                __Grid_SinkHelper helper = new __Grid_SinkHelper();
                m_ConnectionPoint.Advise(helper, out int cookie);
                helper.m_dwCookie = cookie;
                helper.m_EnterRowDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Removes one EnterRow registration; if no helper matches, the loop ends without changes.
        /// </summary>
        public void remove_EnterRow(__Grid_EnterRowEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                int index;
                int cnt = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                for (index = 0; index < cnt; index++)
                {
                    __Grid_SinkHelper helper = (__Grid_SinkHelper)m_aEventSinkHelpers[index];
                    if ((helper.m_EnterRowDelegate != null) && helper.m_EnterRowDelegate.Equals(handler))
                    {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        // Release all if this is the last delegate
                        if (cnt <= 1)
                        {
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        #endregion

        #region __Grid_EditRowEventHandler
        /// <summary>
        /// Subscribes an EditRow handler; the helper is listed only after its cookie is set.
        /// </summary>
        public void add_EditRow(__Grid_EditRowEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                    Init();
                __Grid_SinkHelper helper = new __Grid_SinkHelper();
                m_ConnectionPoint.Advise(helper, out int cookie);
                helper.m_dwCookie = cookie;
                helper.m_EditRowDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Removes the first EditRow helper whose delegate equals `handler`, releasing everything
        /// if it was the only helper.
        /// </summary>
        public void remove_EditRow(__Grid_EditRowEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                int index;
                int cnt = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                for (index = 0; index < cnt; index++)
                {
                    __Grid_SinkHelper helper = (__Grid_SinkHelper)m_aEventSinkHelpers[index];
                    if ((helper.m_EditRowDelegate != null) && helper.m_EditRowDelegate.Equals(handler))
                    {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        // Release all if this is the last delegate
                        if (cnt <= 1)
                        {
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        #endregion

        #region __Grid_DblClickEventHandler
        /// <summary>
        /// Subscribes a DblClick handler through a newly advised helper.
        /// </summary>
        public void add_DblClick(__Grid_DblClickEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                    Init();
                __Grid_SinkHelper helper = new __Grid_SinkHelper();
                m_ConnectionPoint.Advise(helper, out int cookie);
                helper.m_dwCookie = cookie;
                helper.m_DblClickDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Removes one DblClick registration by delegate equality.
        /// </summary>
        public void remove_DblClick(__Grid_DblClickEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                int index;
                int cnt = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                for (index = 0; index < cnt; index++)
                {
                    __Grid_SinkHelper helper = (__Grid_SinkHelper)m_aEventSinkHelpers[index];
                    if ((helper.m_DblClickDelegate != null) && helper.m_DblClickDelegate.Equals(handler))
                    {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        // Release all if this is the last delegate
                        if (cnt <= 1)
                        {
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        #endregion

        #region __Grid_ComboClickEventHandler
        /// <summary>
        /// Subscribes a ComboClick handler; like every add, it runs `Init` first if the connection
        /// point is null.
        /// </summary>
        public void add_ComboClick(__Grid_ComboClickEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                    Init();
                __Grid_SinkHelper helper = new __Grid_SinkHelper();
                m_ConnectionPoint.Advise(helper, out int cookie);
                helper.m_dwCookie = cookie;
                helper.m_ComboClickDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Removes the first ComboClick helper equal to `handler` and drops its advise.
        /// </summary>
        public void remove_ComboClick(__Grid_ComboClickEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                int index;
                int cnt = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                for (index = 0; index < cnt; index++)
                {
                    __Grid_SinkHelper helper = (__Grid_SinkHelper)m_aEventSinkHelpers[index];
                    if ((helper.m_ComboClickDelegate != null) && helper.m_ComboClickDelegate.Equals(handler))
                    {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        // Release all if this is the last delegate
                        if (cnt <= 1)
                        {
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        #endregion

        #region __Grid_ClickEventHandler
        /// <summary>
        /// Subscribes a Click handler with a dedicated helper and cookie.
        /// </summary>
        public void add_Click(__Grid_ClickEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                    Init();
                __Grid_SinkHelper helper = new __Grid_SinkHelper();
                m_ConnectionPoint.Advise(helper, out int cookie);
                helper.m_dwCookie = cookie;
                helper.m_ClickDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Removes one Click registration; duplicates need repeated calls.
        /// </summary>
        public void remove_Click(__Grid_ClickEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                int index;
                int cnt = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                for (index = 0; index < cnt; index++)
                {
                    __Grid_SinkHelper helper = (__Grid_SinkHelper)m_aEventSinkHelpers[index];
                    if ((helper.m_ClickDelegate != null) && helper.m_ClickDelegate.Equals(handler))
                    {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        // Release all if this is the last delegate
                        if (cnt <= 1)
                        {
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        #endregion

        #region __Grid_CellChangeEventHandler
        /// <summary>
        /// Subscribes a CellChange handler by filling the CellChange slot of a new helper.
        /// </summary>
        public void add_CellChange(__Grid_CellChangeEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                    Init();
                __Grid_SinkHelper helper = new __Grid_SinkHelper();
                m_ConnectionPoint.Advise(helper, out int cookie);
                helper.m_dwCookie = cookie;
                helper.m_CellChangeDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Removes the first CellChange helper whose delegate equals `handler`.
        /// </summary>
        public void remove_CellChange(__Grid_CellChangeEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                int index;
                int cnt = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                for (index = 0; index < cnt; index++)
                {
                    __Grid_SinkHelper helper = (__Grid_SinkHelper)m_aEventSinkHelpers[index];
                    if ((helper.m_CellChangeDelegate != null) && helper.m_CellChangeDelegate.Equals(handler))
                    {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        // Release all if this is the last delegate
                        if (cnt <= 1)
                        {
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        #endregion

        #region __Grid_ButtonClickEventHandler
        /// <summary>
        /// Subscribes a ButtonClick handler through the same advise-and-store sequence.
        /// </summary>
        public void add_ButtonClick(__Grid_ButtonClickEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                    Init();
                __Grid_SinkHelper helper = new __Grid_SinkHelper();
                m_ConnectionPoint.Advise(helper, out int cookie);
                helper.m_dwCookie = cookie;
                helper.m_ButtonClickDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Removes one ButtonClick registration and unadvises its cookie.
        /// </summary>
        public void remove_ButtonClick(__Grid_ButtonClickEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                int index;
                int cnt = (m_aEventSinkHelpers == null) ? 0 : m_aEventSinkHelpers.Count;
                for (index = 0; index < cnt; index++)
                {
                    __Grid_SinkHelper helper = (__Grid_SinkHelper)m_aEventSinkHelpers[index];
                    if ((helper.m_ButtonClickDelegate != null) && helper.m_ButtonClickDelegate.Equals(handler))
                    {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        // Release all if this is the last delegate
                        if (cnt <= 1)
                        {
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        // Leaves the loop, so the count of 1 cached before `RemoveAt` is never
                        // compared against the shorter list.
                        break;
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        #endregion

        #region ctor, dispose

        /// <summary>
        /// Stores only the container. No connection point is looked up until the first add call, so
        /// a provider with no subscribers never touches the event interface.
        /// </summary>
        public __Grid_EventProvider(object container)
        {
            // The cast throws `InvalidCastException` at construction if the object is not a
            // connection point container, before any event lookup is attempted.
            m_ConnectionPointContainer = (System.Runtime.InteropServices.UCOMIConnectionPointContainer)container;
        }
        #endregion
        /// <summary>
        /// Runs the `Finalize` method that reflection resolves for this type, then turns off
        /// finalization so the garbage collector does not run it a second time.
        /// </summary>
        public void Dispose()
        {
            // `NonPublic | Instance` is needed because `Finalize` is protected, and C# code cannot
            // call it directly.
            typeof(__Grid_EventProvider)
                .GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic)
                .Invoke(this, null);
            // Called after the explicit `Finalize` so the same cleanup is not queued again for the
            // finalizer thread.
            System.GC.SuppressFinalize(this);
        }
    }
}
namespace FlexCell
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// Contains an enumerated type that specifies cell alignment.
    /// </summary>
    [Guid("BA5EBD7A-2BDB-4903-BDC6-47D80ACE549E")]
    public enum AlignmentConstants
    {
        /// <summary>
        /// Values are horizontal × 4 + vertical, with horizontal General 0, Left 1, Center 2, Right
        /// 3 and vertical General 0, Top 1, Center 2, Bottom 3.
        /// </summary>
        cellGeneralGeneral = 0,
        cellGeneralTop = 1,
        cellGeneralCenter = 2,
        cellGeneralBottom = 3,
        /// <summary>
        /// Left × 4 + General = 1 × 4 + 0 = 4, the first value of the Left group.
        /// </summary>
        cellLeftGeneral = 4,
        cellLeftTop = 5,
        cellLeftCenter = 6,
        cellLeftBottom = 7,
        cellCenterGeneral = 8,
        cellCenterTop = 9,
        /// <summary>
        /// Center horizontal and Center vertical give 2 × 4 + 2 = 10.
        /// </summary>
        cellCenterCenter = 10,
        cellCenterBottom = 11,
        cellRightGeneral = 12,
        cellRightTop = 13,
        /// <summary>
        /// Right × 4 + Center = 3 × 4 + 2 = 14.
        /// </summary>
        cellRightCenter = 14,
        /// <summary>
        /// The largest value, 3 × 4 + 3 = 15, so valid alignments fit in the range 0–15.
        /// </summary>
        cellRightBottom = 15
    }

    /// <summary>
    /// Specifies the appearance of controls and several kind of Grid elements. 
    /// </summary>
    [Guid("832FCCB9-A669-42BE-AA14-113888D82EDA")]
    public enum AppearanceConstants
    {
        /// <summary>
        /// Zero, so a default-initialised `AppearanceConstants` value is `Flat`.
        /// </summary>
        Flat = 0,
        /// <summary>
        /// The only other value; the enum has exactly two members.
        /// </summary>
        ThreeD = 1
    }

    /// <summary>
    /// A COM-imported class: `ComImport` with this GUID makes `new CellClass()` create the COM
    /// object, and `ClassInterfaceType.None` means no class interface is generated. Its members
    /// reach that object through the runtime instead of managed bodies.
    /// </summary>
    [Guid("0966400C-E59F-4C54-9926-663553A3C2B8"), ClassInterface(ClassInterfaceType.None), ComImport]
    public class CellClass : Cell, _Cell
    {
        // Methods
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030012)]
        public virtual extern void SetFocus();
        /// <summary>
        /// `InternalCall` tells the runtime to route the call to the COM object; the dispatch ID
        /// identifies the member on the COM interface.
        /// </summary>
        [DispId(0x60030013), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void EnsureVisible();
        /// <summary>
        /// `ImageKey` is marshalled as a BSTR and passed in only.
        /// </summary>
        [DispId(0x60030015), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void SetImage([MarshalAs(UnmanagedType.BStr), In] string ImageKey);
        /// <summary>
        /// Declared `extern` with no body, so the getter and setter are provided by the runtime for
        /// this COM-imported type.
        /// </summary>
        public virtual extern string Text { get; set; }
        /// <summary>
        /// Read-only here: only a getter is declared, returning the font as the OLE `StdFont` type.
        /// </summary>
        public virtual extern stdole.StdFont Font { get; }

    }

    /// <summary>
    /// The COM-imported chart class. As with `CellClass`, `new ChartClass()` creates the COM object
    /// with this GUID, and both methods are forwarded to it.
    /// </summary>
    [Guid("52EF9A70-A6BC-4E1B-86A4-96AB24F27459"), ClassInterface(ClassInterfaceType.None), ComImport]
    public class ChartClass : Chart, _Chart
    {
        // Methods
        [DispId(0x60030016), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void SetDataSource([In] int FirstRow, [In] int FirstCol, [In] int LastRow, [In] int LastCol);
        /// <summary>
        /// The colour is passed as an unsigned 32-bit value marked as an OLE_COLOR, and `Series`
        /// selects which series receives it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030017)]
        public virtual extern void SetSeriesColor([In] int Series, [In, ComAliasName("stdole.OLE_COLOR")] uint Color);
    }

}
