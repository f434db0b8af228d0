/*
 * Connects .NET event handlers to a COM object's outgoing event interface. The constructor stores
 * the object as a connection point container. The first add on either event finds the connection
 * point through Init. Each add then registers a new sink helper with Advise and stores its
 * delegate and cookie. Remove finds the first helper holding an equal delegate, unregisters it
 * with its cookie, and releases the connection point once the last helper is gone. Add and remove
 * both lock on the provider itself, so they never interleave.
 */
namespace LVActiveXLib
{
    using System;
    using System.Collections;
    using System.Diagnostics.CodeAnalysis;
    using System.Reflection;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using System.Runtime.CompilerServices;
    using System.Threading;

    internal sealed partial class _DLVActiveXEvents_EventProvider : _DLVActiveXEvents_Event, IDisposable
    {
        /// <summary>
        /// Set only by the constructor; Init needs it to locate the connection point.
        /// </summary>
        private IConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// One sink helper per successful add. It is null until the first add and again after the
        /// last remove.
        /// </summary>
        private ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// Null means not yet connected or fully released, so the next add reconnects through Init.
        /// </summary>
        private IConnectionPoint m_ConnectionPoint;

        public void Dispose()
        {
            // Calls Finalize through reflection, which dispatches to the runtime type's finalizer,
            // so cleanup runs now. SuppressFinalize then keeps the garbage collector from running
            // it a second time.
            typeof(object).GetMethod("Finalize", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(this, null);
            GC.SuppressFinalize(this);
        }

        private void Init()
        {
            IConnectionPoint pCP = null;
            Guid guid = new Guid(new byte[] { 0x73, 0x60, 0xc9, 0x3f, 0x1f, 0x0a, 0x47, 0x46, 0x96, 0x78, 0x7b, 0xa7, 0x2b, 0x49, 0x46, 0xa2 });
            // Asks the container for the connection point matching this event interface's
            // identifier.
            this.m_ConnectionPointContainer.FindConnectionPoint(ref guid, out pCP);
            this.m_ConnectionPoint = (IConnectionPoint) pCP;
            this.m_aEventSinkHelpers = new ArrayList();
        }

        public event _DLVActiveXEvents_OnEventEventHandler OnEvent
        {
            add
            {
                // Holding the lock keeps Init, Advise and the list update together, so two adds
                // cannot both initialise or race on the list.
                Monitor.Enter(this);
                try
                {
                    if (this.m_ConnectionPoint == null)
                    {
                        this.Init();
                    }
                    _DLVActiveXEvents_SinkHelper helper = new _DLVActiveXEvents_SinkHelper();
                    int pdwCookie = 0;
                    // Advise subscribes the helper to the COM source and returns a cookie that
                    // identifies this one subscription. Adding the same delegate twice creates two
                    // separate subscriptions.
                    this.m_ConnectionPoint.Advise(helper, out pdwCookie);
                    // The cookie is kept on the helper because remove must pass it to Unadvise.
                    helper.m_dwCookie = pdwCookie;
                    helper.m_OnEventDelegate = value;
                    this.m_aEventSinkHelpers.Add(helper);
                }
                finally
                {
                    Monitor.Exit(this);
                }
            }
            remove
            {
                Monitor.Enter(this);
                try
                {
                    // A remove before any add, or after everything was released, finds a null list
                    // and does nothing.
                    if (this.m_aEventSinkHelpers != null)
                    {
                        int count = this.m_aEventSinkHelpers.Count;
                        for (int i = 0; i < count; i++)
                        {
                            _DLVActiveXEvents_SinkHelper helper = (_DLVActiveXEvents_SinkHelper) this.m_aEventSinkHelpers[i];
                            // Only helpers set by this event are compared, so a CreateComplete
                            // helper never matches an OnEvent handler.
                            if ((helper.m_OnEventDelegate != null) && helper.m_OnEventDelegate.Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                // The count was taken before RemoveAt, so a count of 1 means the
                                // list is now empty. Releasing the connection point and nulling
                                // both fields makes the next add start over with Init.
                                if (count == 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                // Only the first matching helper is removed. Any duplicate
                                // subscriptions of the same delegate stay active.
                                return;
                            }
                        }
                    }
                }
                finally
                {
                    Monitor.Exit(this);
                }
            }
        }

        public event _DLVActiveXEvents_CreateCompleteEventHandler CreateComplete
        {
            add
            {
                Monitor.Enter(this);
                try
                {
                    if (this.m_ConnectionPoint == null)
                    {
                        this.Init();
                    }
                    _DLVActiveXEvents_SinkHelper helper = new _DLVActiveXEvents_SinkHelper();
                    int pdwCookie = 0;
                    this.m_ConnectionPoint.Advise(helper, out pdwCookie);
                    helper.m_dwCookie = pdwCookie;
                    helper.m_CreateCompleteDelegate = value;
                    this.m_aEventSinkHelpers.Add(helper);
                }
                finally
                {
                    Monitor.Exit(this);
                }
            }
            remove
            {
                Monitor.Enter(this);
                try
                {
                    if (this.m_aEventSinkHelpers != null)
                    {
                        int count = this.m_aEventSinkHelpers.Count;
                        for (int i = 0; i < count; i++)
                        {
                            _DLVActiveXEvents_SinkHelper helper = (_DLVActiveXEvents_SinkHelper) this.m_aEventSinkHelpers[i];
                            // Same matching rule as OnEvent, applied to the CreateComplete
                            // delegate slot.
                            if ((helper.m_CreateCompleteDelegate != null) && helper.m_CreateCompleteDelegate.Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count == 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                return;
                            }
                        }
                    }
                }
                finally
                {
                    Monitor.Exit(this);
                }
            }
        }

        public _DLVActiveXEvents_EventProvider(object container)
        {
            // The cast throws if the object does not expose IConnectionPointContainer, so a bad
            // container fails here instead of at the first add.
            this.m_ConnectionPointContainer = (IConnectionPointContainer) container;
        }
    }
}
