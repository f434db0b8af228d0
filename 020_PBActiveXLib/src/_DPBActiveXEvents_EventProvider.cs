/*
 * Lets managed code subscribe to the COM control's outgoing events by turning each add_ and
 * remove_ call into a connection-point Advise or Unadvise. The constructor keeps the control as an
 * IConnectionPointContainer. The first add call runs Init, which looks up the connection point for
 * the events interface and creates the list of sink helpers. Each add creates a fresh sink helper,
 * advises it, and stores the returned cookie and the single handler it carries before appending it
 * to the list. Each remove finds the first helper whose field for that event equals the handler,
 * unadvises its cookie and, if that helper was the last one, releases the connection point so the
 * next add starts over. Every add and remove method locks on this instance while it changes these
 * fields.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Collections;
namespace PBActiveXLib
{
    internal sealed partial class _DPBActiveXEvents_EventProvider : PBActiveXLib._DPBActiveXEvents_Event , System.IDisposable
    {
        //---------------------------------------------------------
        // Member variables.
        
        // Connection point container object.
        private IConnectionPointContainer m_ConnectionPointContainer;
        
        // Array of EventSink helpers.
        private ArrayList m_aEventSinkHelpers;
        
        // Connection point object.
        private IConnectionPoint m_ConnectionPoint;

        //---------------------------------------------------------

        void Init()
        {
            // Called only from the add methods, while the lock is held and m_ConnectionPoint is
            // null, so it runs again after the last handler is removed and both fields have been
            // cleared.
            IConnectionPoint     pCP = null;
            // Interface ID of the outgoing events interface named in the trailing comment; the
            // connection point is looked up by this exact value.
            Guid MGEventsSource = new Guid(0xb03bdcd6, 0x5f89, 0x496d, 0x8f, 0x53, 0xbf, 0xf7, 0xa5, 0xd0, 0x23, 0xd5); // _DPBActiveXEvents
            // The ComTypes FindConnectionPoint returns no HRESULT, so a control that does not
            // expose this interface makes the call throw. The exception passes through the
            // caller's finally and leaves m_ConnectionPoint null, so a later add tries the lookup
            // again.
            m_ConnectionPointContainer.FindConnectionPoint(ref MGEventsSource, out pCP);
            m_ConnectionPoint = (IConnectionPoint)pCP;
            // The list is created only after the lookup succeeds, so both fields are set together
            // here and both are nulled together in the remove methods.
            m_aEventSinkHelpers = new ArrayList();
        }

        //---------------------------------------------------------

        public void add_OnEvent(PBActiveXLib._DPBActiveXEvents_OnEventEventHandler pDelegateVar)
        {
            // Make sure that no other object can change the connection point.
            System.Threading.Monitor.Enter(this);
            // Monitor.Enter sits outside the try, so the finally only calls Exit once the lock is
            // held; an exception from Init, Advise or Add still releases it.
            try
            {
                // If the source interface still doesn't exist, create it.
                if (null == m_ConnectionPoint)
                {
                    // No connection point is looked up until the first handler of any event type
                    // is added.
                    Init();
                }

                // Create new EventSink
                PBActiveXLib._DPBActiveXEvents_SinkHelper SinkHelper = new PBActiveXLib._DPBActiveXEvents_SinkHelper();
                // Receives the cookie Advise returns, which is the only key Unadvise accepts to
                // detach this sink later.
                int Cookie = 0;

                // Each handler gets its own sink and its own Advise, so adding three handlers
                // makes three connections with distinct cookies. If Advise throws, the helper is
                // never stored and the list stays unchanged.
                m_ConnectionPoint.Advise(SinkHelper, out Cookie);
                SinkHelper.m_dwCookie = Cookie;
                // Only this event's field is set on the new helper; the other delegate fields stay
                // null, which lets each remove method skip helpers made for other events.
                SinkHelper.m_OnEventDelegate = pDelegateVar;

                // The list keeps the order of add calls, and remove scans from the front, so among
                // equal handlers the earliest one added is detached first.
                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Matching uses Delegate.Equals, which compares target and method, so a new delegate built
        /// from the same method on the same object still removes the subscription. An unknown
        /// handler, or a call after every sink was released, does nothing.
        /// </summary>
        public void remove_OnEvent(PBActiveXLib._DPBActiveXEvents_OnEventEventHandler pDelegateVar)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                // Null here means either Init never ran or the last sink was removed and the
                // connection point released.
                if (null != m_aEventSinkHelpers)
                {
                    // Find the cookie
                    int Count = m_aEventSinkHelpers.Count;
                    // Count is read once before the loop; that holds because the loop leaves with
                    // break right after its single RemoveAt.
                    for (int i = 0; i < Count; i++)
                    {
                        PBActiveXLib._DPBActiveXEvents_SinkHelper SinkHelper = (PBActiveXLib._DPBActiveXEvents_SinkHelper)m_aEventSinkHelpers[i];
                        
                        // The null check skips helpers made for other events, whose OnEvent field
                        // was never set.
                        if ((null != SinkHelper.m_OnEventDelegate) && (SinkHelper.m_OnEventDelegate.Equals(pDelegateVar)))
                        {
                            // The helper leaves the list before Unadvise, so if Unadvise throws it
                            // is already gone from the list.
                            m_aEventSinkHelpers.RemoveAt(i);

                            // Unadvise the event source.
                            m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);

                            // If there aren't any more event sinks, clean up.
                            if (Count <= 1)
                            {
                                // Count still holds the size from before RemoveAt, so a value of 1
                                // means the list is now empty. Example: with two helpers, the
                                // first removal sees Count 2 and keeps the connection point; the
                                // second sees Count 1 and releases the COM reference.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                // Nulling both fields returns the provider to its starting state,
                                // so the next add call runs Init again.
                                m_aEventSinkHelpers = null;
                            }
                            // Stopping at the first match removes one subscription per call, even
                            // when the same handler was added several times.
                            break;
                        }
                    }

                }
            }
            finally
            {
                // The lock is released even when Unadvise or ReleaseComObject throws.
                System.Threading.Monitor.Exit(this);
            }
        }
        //---------------------------------------------------------

        public void add_OnDisplayTime(_DPBActiveXEvents_OnDisplayTimeEventHandler pDelegateVar)
        {
            // Make sure that no other object can change the connection point.
            System.Threading.Monitor.Enter(this);
            // Same flow as add_OnEvent; the lock covers the lazy Init as well as the Advise and
            // the list append.
            try
            {
                // If the source interface still doesn't exist, create it.
                if (null == m_ConnectionPoint)
                {
                    // The connection point is shared by every event type, so this finds it already
                    // set if a handler for any other event is still attached.
                    Init();
                }

                // Create new EventSink
                PBActiveXLib._DPBActiveXEvents_SinkHelper SinkHelper = new PBActiveXLib._DPBActiveXEvents_SinkHelper();
                int Cookie = 0;

                m_ConnectionPoint.Advise(SinkHelper, out Cookie);
                SinkHelper.m_dwCookie = Cookie;
                // Setting only m_OnDisplayTimeDelegate means only remove_OnDisplayTime can find
                // and detach this helper.
                SinkHelper.m_OnDisplayTimeDelegate = pDelegateVar;

                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Searches the shared list, which mixes helpers of every event type, and matches only on
        /// the OnDisplayTime field.
        /// </summary>
        public void remove_OnDisplayTime(_DPBActiveXEvents_OnDisplayTimeEventHandler pDelegateVar)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (null != m_aEventSinkHelpers)
                {
                    // Find the cookie
                    int Count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < Count; i++)
                    {
                        PBActiveXLib._DPBActiveXEvents_SinkHelper SinkHelper = (PBActiveXLib._DPBActiveXEvents_SinkHelper)m_aEventSinkHelpers[i];
                        
                        if ((null != SinkHelper.m_OnDisplayTimeDelegate) && (SinkHelper.m_OnDisplayTimeDelegate.Equals(pDelegateVar)))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);

                            // Unadvise the event source.
                            m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);

                            // If there aren't any more event sinks, clean up.
                            if (Count <= 1)
                            {
                                // Release depends on the total number of helpers across all
                                // events, not just OnDisplayTime ones, so the connection point
                                // stays alive while any subscription remains.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }

                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        //---------------------------------------------------------

        public void add_OnRecordDate(_DPBActiveXEvents_OnRecordDateEventHandler pDelegateVar)
        {
            // Make sure that no other object can change the connection point.
            System.Threading.Monitor.Enter(this);
            try
            {
                // If the source interface still doesn't exist, create it.
                if (null == m_ConnectionPoint)
                {
                    // Runs Init only when no handler of any event is attached, including right
                    // after the last one was removed.
                    Init();
                }

                // Create new EventSink
                PBActiveXLib._DPBActiveXEvents_SinkHelper SinkHelper = new PBActiveXLib._DPBActiveXEvents_SinkHelper();
                int Cookie = 0;

                m_ConnectionPoint.Advise(SinkHelper, out Cookie);
                SinkHelper.m_dwCookie = Cookie;
                // Stored after Advise succeeds, beside the cookie that later identifies this sink
                // to Unadvise.
                SinkHelper.m_OnRecordDateDelegate = pDelegateVar;

                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Only the OnRecordDate field is compared, so helpers created by other add methods are
        /// never matched here.
        /// </summary>
        public void remove_OnRecordDate(_DPBActiveXEvents_OnRecordDateEventHandler pDelegateVar)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (null != m_aEventSinkHelpers)
                {
                    // Find the cookie
                    int Count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < Count; i++)
                    {
                        PBActiveXLib._DPBActiveXEvents_SinkHelper SinkHelper = (PBActiveXLib._DPBActiveXEvents_SinkHelper)m_aEventSinkHelpers[i];
                        
                        if ((null != SinkHelper.m_OnRecordDateDelegate) && (SinkHelper.m_OnRecordDateDelegate.Equals(pDelegateVar)))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);

                            // Unadvise the event source.
                            m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);

                            // If there aren't any more event sinks, clean up.
                            if (Count <= 1)
                            {
                                // Reached only when this helper was the last in the list; the next
                                // add of any event type looks the connection point up again.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }

                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        //---------------------------------------------------------

        public void add_OnScheduleLog(_DPBActiveXEvents_OnScheduleLogEventHandler pDelegateVar)
        {
            // Make sure that no other object can change the connection point.
            System.Threading.Monitor.Enter(this);
            try
            {
                // If the source interface still doesn't exist, create it.
                if (null == m_ConnectionPoint)
                {
                    Init();
                }

                // Create new EventSink
                PBActiveXLib._DPBActiveXEvents_SinkHelper SinkHelper = new PBActiveXLib._DPBActiveXEvents_SinkHelper();
                int Cookie = 0;

                // A failing Advise leaves no partly registered helper behind: the cookie and
                // delegate are assigned and the helper appended only after Advise returns.
                m_ConnectionPoint.Advise(SinkHelper, out Cookie);
                SinkHelper.m_dwCookie = Cookie;
                // The list keeps this helper reachable until remove_OnScheduleLog detaches it.
                SinkHelper.m_OnScheduleLogDelegate = pDelegateVar;

                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// As with the other remove methods, a handler that was never added leaves the list and the
        /// connection point untouched.
        /// </summary>
        public void remove_OnScheduleLog(_DPBActiveXEvents_OnScheduleLogEventHandler pDelegateVar)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (null != m_aEventSinkHelpers)
                {
                    // Find the cookie
                    int Count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < Count; i++)
                    {
                        PBActiveXLib._DPBActiveXEvents_SinkHelper SinkHelper = (PBActiveXLib._DPBActiveXEvents_SinkHelper)m_aEventSinkHelpers[i];
                        
                        if ((null != SinkHelper.m_OnScheduleLogDelegate) && (SinkHelper.m_OnScheduleLogDelegate.Equals(pDelegateVar)))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);

                            // Unadvise the event source.
                            m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);

                            // If there aren't any more event sinks, clean up.
                            if (Count <= 1)
                            {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                // Cleared together with m_ConnectionPoint, keeping the rule that
                                // the two fields are both null or both set.
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }

                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        //---------------------------------------------------------

        public void add_OnRecordLog(_DPBActiveXEvents_OnRecordLogEventHandler pDelegateVar)
        {
            // Make sure that no other object can change the connection point.
            System.Threading.Monitor.Enter(this);
            try
            {
                // If the source interface still doesn't exist, create it.
                if (null == m_ConnectionPoint)
                {
                    Init();
                }

                // Create new EventSink
                PBActiveXLib._DPBActiveXEvents_SinkHelper SinkHelper = new PBActiveXLib._DPBActiveXEvents_SinkHelper();
                int Cookie = 0;

                // The cookie written to the out parameter is copied into the helper on the next
                // line; without it remove_OnRecordLog could not Unadvise this sink.
                m_ConnectionPoint.Advise(SinkHelper, out Cookie);
                SinkHelper.m_dwCookie = Cookie;
                SinkHelper.m_OnRecordLogDelegate = pDelegateVar;

                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Detaches one OnRecordLog subscription; other event types keep their sinks and the shared
        /// connection point.
        /// </summary>
        public void remove_OnRecordLog(_DPBActiveXEvents_OnRecordLogEventHandler pDelegateVar)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (null != m_aEventSinkHelpers)
                {
                    // Find the cookie
                    int Count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < Count; i++)
                    {
                        PBActiveXLib._DPBActiveXEvents_SinkHelper SinkHelper = (PBActiveXLib._DPBActiveXEvents_SinkHelper)m_aEventSinkHelpers[i];
                        
                        if ((null != SinkHelper.m_OnRecordLogDelegate) && (SinkHelper.m_OnRecordLogDelegate.Equals(pDelegateVar)))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);

                            // Unadvise the event source.
                            m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);

                            // If there aren't any more event sinks, clean up.
                            if (Count <= 1)
                            {
                                // Count includes helpers of every event type, so removing the last
                                // OnRecordLog handler releases nothing while another event still
                                // has one.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }

                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        //---------------------------------------------------------

        public void add_OnEventLog(_DPBActiveXEvents_OnEventLogEventHandler pDelegateVar)
        {
            // Make sure that no other object can change the connection point.
            System.Threading.Monitor.Enter(this);
            try
            {
                // If the source interface still doesn't exist, create it.
                if (null == m_ConnectionPoint)
                {
                    Init();
                }

                // Create new EventSink
                PBActiveXLib._DPBActiveXEvents_SinkHelper SinkHelper = new PBActiveXLib._DPBActiveXEvents_SinkHelper();
                int Cookie = 0;

                m_ConnectionPoint.Advise(SinkHelper, out Cookie);
                SinkHelper.m_dwCookie = Cookie;
                // Only m_OnEventLogDelegate is set; the delegate fields for the other events stay
                // null on this helper.
                SinkHelper.m_OnEventLogDelegate = pDelegateVar;

                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Matching relies on the OnEventLog field being non-null, which is true only for helpers
        /// created by add_OnEventLog.
        /// </summary>
        public void remove_OnEventLog(_DPBActiveXEvents_OnEventLogEventHandler pDelegateVar)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (null != m_aEventSinkHelpers)
                {
                    // Find the cookie
                    int Count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < Count; i++)
                    {
                        PBActiveXLib._DPBActiveXEvents_SinkHelper SinkHelper = (PBActiveXLib._DPBActiveXEvents_SinkHelper)m_aEventSinkHelpers[i];
                        
                        if ((null != SinkHelper.m_OnEventLogDelegate) && (SinkHelper.m_OnEventLogDelegate.Equals(pDelegateVar)))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);

                            // Unadvise the event source.
                            m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);

                            // If there aren't any more event sinks, clean up.
                            if (Count <= 1)
                            {
                                // After this release the list is also dropped, so a later remove
                                // call with any handler finds no list and returns at once.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }

                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        //---------------------------------------------------------

        public void add_OnExportFinish(_DPBActiveXEvents_OnExportFinishEventHandler pDelegateVar)
        {
            // Make sure that no other object can change the connection point.
            System.Threading.Monitor.Enter(this);
            try
            {
                // If the source interface still doesn't exist, create it.
                if (null == m_ConnectionPoint)
                {
                    Init();
                }

                // Create new EventSink
                PBActiveXLib._DPBActiveXEvents_SinkHelper SinkHelper = new PBActiveXLib._DPBActiveXEvents_SinkHelper();
                int Cookie = 0;

                // Advise runs while the lock is held, so no concurrent remove can release the
                // connection point between the null check above and this call.
                m_ConnectionPoint.Advise(SinkHelper, out Cookie);
                SinkHelper.m_dwCookie = Cookie;
                SinkHelper.m_OnExportFinishDelegate = pDelegateVar;

                m_aEventSinkHelpers.Add(SinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// The last remove method follows the same rule: search, RemoveAt, Unadvise, and release
        /// when the list becomes empty.
        /// </summary>
        public void remove_OnExportFinish(_DPBActiveXEvents_OnExportFinishEventHandler pDelegateVar)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (null != m_aEventSinkHelpers)
                {
                    // Find the cookie
                    int Count = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < Count; i++)
                    {
                        PBActiveXLib._DPBActiveXEvents_SinkHelper SinkHelper = (PBActiveXLib._DPBActiveXEvents_SinkHelper)m_aEventSinkHelpers[i];
                        
                        if ((null != SinkHelper.m_OnExportFinishDelegate) && (SinkHelper.m_OnExportFinishDelegate.Equals(pDelegateVar)))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);

                            // Unadvise the event source.
                            m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);

                            // If there aren't any more event sinks, clean up.
                            if (Count <= 1)
                            {
                                // Releasing here drops this provider's reference to the connection
                                // point obtained in Init.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }

                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        //---------------------------------------------------------

        public _DPBActiveXEvents_EventProvider(System.Object pContainer)
        {
            // The cast runs at construction, so an object that does not implement
            // IConnectionPointContainer fails here with InvalidCastException; no connection point
            // is looked up until the first add.
            m_ConnectionPointContainer = (IConnectionPointContainer)pContainer;
        }

        /// <summary>
        /// Dispose takes no lock and does not touch the sink list or the connection point itself.
        /// </summary>
        public void Dispose()
        {
            // Finalize is protected on Object, so it is reached through reflection.
            // MethodInfo.Invoke dispatches virtually, so a finalizer declared on this type runs,
            // not just Object's empty one.
            typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).Invoke(this, null);
            // The finalizer has just run through the call above, so this keeps the GC from running
            // it again for this instance.
            System.GC.SuppressFinalize(this);
        }
    }
}
