/*
 * Bridges a COM object's connection-point events to .NET delegates. The constructor stores the
 * object as an IConnectionPointContainer. The first add_ call runs Init, which looks up one
 * connection point by interface GUID and creates a list of sink helpers shared by all events.
 * Every add_ call, whatever the event, advises a new _DLightWeightOcxEvents_SinkHelper that holds
 * just that one delegate, and keeps the returned cookie on it. Every remove_ call unadvises the
 * first helper whose delegate of that kind equals the handler, and releases the connection point
 * once the last helper of any event is gone; all of this runs under a lock on the instance.
 */
namespace LightWeightOcxLib
{
    using System;
    using System.Collections;
    using System.Reflection;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using System.Security.Permissions;
    using Microsoft.Win32;

    internal sealed partial class _DLightWeightOcxEvents_EventProvider : _DLightWeightOcxEvents_Event, IDisposable
    {
        #region CodeGenLocals
        #pragma warning disable 0169

        /// <summary>
        /// Set once by the constructor and kept after the connection point is released, so Init can
        /// query it again later.
        /// </summary>
        private IConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// Holds helpers for every event kind together, one per successful add_ call; it is null
        /// before the first add_ and again after the last helper is removed, which is what the
        /// remove_ methods test for.
        /// </summary>
        private ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// Null means no subscription is live; each add_ method checks this to decide whether Init
        /// must run first.
        /// </summary>
        private IConnectionPoint m_ConnectionPoint;

        #pragma warning restore 0169
        #endregion CodeGenLocals

        /// <summary>
        /// Looks up the connection point and starts an empty helper list. It is called only under
        /// the instance lock when m_ConnectionPoint is null, and it replaces any earlier list.
        /// </summary>
        private void Init()
        {
            IConnectionPoint pICP = null;
            Guid g = new Guid("81A84304-1B6D-4C6E-9658-7B6F27E05C89");
            // FindConnectionPoint selects the container's connection point by this interface
            // identifier.
            m_ConnectionPointContainer.FindConnectionPoint(ref g, out pICP);
            m_ConnectionPoint = (IConnectionPoint)pICP;
            m_aEventSinkHelpers = new ArrayList();
        }

        /// <summary>
        /// Subscribes handler. Each call, even with a handler that was already added, makes its own
        /// helper and its own Advise, so adding the same delegate twice gives two separate
        /// subscriptions with two cookies.
        /// </summary>
        public void add_OnConnectionLoss(_DLightWeightOcxEvents_OnConnectionLossEventHandler handler)
        {
            // The lock covers Init, Advise and the list update, so concurrent add_ and remove_
            // calls see the connection point and the list change together.
            lock(this)
            {
                if (m_ConnectionPoint == null) Init();

                _DLightWeightOcxEvents_SinkHelper helper = new _DLightWeightOcxEvents_SinkHelper();
		        Int32 nCookie;

                // Advise registers the helper with the COM object and returns the cookie for this
                // subscription; if it throws, the helper never reaches the list.
                m_ConnectionPoint.Advise(helper, out nCookie);

		        // The cookie stays on the helper because Unadvise in the remove_ methods needs it.
		        helper.m_dwCookie = nCookie;
		        // Only this event's delegate is set, so this helper can be matched only by
		        // remove_OnConnectionLoss.
		        helper.m_OnConnectionLossDelegate = handler;

		        m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Unsubscribes the first helper whose connection-loss delegate equals handler. A handler
        /// with no match, or a call before any add_, changes nothing.
        /// </summary>
        public void remove_OnConnectionLoss(_DLightWeightOcxEvents_OnConnectionLossEventHandler handler)
        {
            lock(this)
            {
                // A null list means nothing was added or the last helper was already removed; in
                // both cases the connection point is null as well.
                if (m_aEventSinkHelpers == null) return;

                // length counts the helpers of all event kinds and is taken before the removal.
                Int32 length = m_aEventSinkHelpers.Count;
                for (Int32 i = 0; i < length; i++)
                {
                    _DLightWeightOcxEvents_SinkHelper helper = (_DLightWeightOcxEvents_SinkHelper)m_aEventSinkHelpers[i];
                    // Delegate Equals compares target and method, so a separately created delegate
                    // for the same method and target also matches. Helpers made for other events
                    // have this field null and are skipped.
                    if ((helper.m_OnConnectionLossDelegate != null) && (helper.m_OnConnectionLossDelegate.Equals(handler)))
                    {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                        // The connection point is released only when the removed helper was the
                        // last one. With three helpers of any events, length is 3 and the point
                        // stays; with one, length is 1, both fields become null, and the next add_
                        // runs Init again.
                        if (length <= 1)
                        {
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        // Stopping at the first match removes one subscription per call. It also
                        // keeps the loop from indexing past the shortened list.
                        break;
                    }
                }
            }
        }

        /// <summary>
        /// Same steps as add_OnConnectionLoss, with handler stored in the archive-status slot of a
        /// new helper.
        /// </summary>
        public void add_ArchiveStatusEvent(_DLightWeightOcxEvents_ArchiveStatusEventEventHandler handler)
        {
            lock(this)
            {
                if (m_ConnectionPoint == null) Init();

                _DLightWeightOcxEvents_SinkHelper helper = new _DLightWeightOcxEvents_SinkHelper();
		        Int32 nCookie;

                m_ConnectionPoint.Advise(helper, out nCookie);

		        helper.m_dwCookie = nCookie;
		        helper.m_ArchiveStatusEventDelegate = handler;

		        m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Matches on the archive-status delegate only, but whether the connection point is
        /// released still depends on the helper count across all events.
        /// </summary>
        public void remove_ArchiveStatusEvent(_DLightWeightOcxEvents_ArchiveStatusEventEventHandler handler)
        {
            lock(this)
            {
                if (m_aEventSinkHelpers == null) return;

                Int32 length = m_aEventSinkHelpers.Count;
                for (Int32 i = 0; i < length; i++)
                {
                    _DLightWeightOcxEvents_SinkHelper helper = (_DLightWeightOcxEvents_SinkHelper)m_aEventSinkHelpers[i];
                    if ((helper.m_ArchiveStatusEventDelegate != null) && (helper.m_ArchiveStatusEventDelegate.Equals(handler)))
                    {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                        if (length <= 1)
                        {
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
        }

        /// <summary>
        /// Same steps as the other add_ methods, storing handler as the helper's event-search-data
        /// delegate.
        /// </summary>
        public void add_EventSearchData(_DLightWeightOcxEvents_EventSearchDataEventHandler handler)
        {
            lock(this)
            {
                if (m_ConnectionPoint == null) Init();

                _DLightWeightOcxEvents_SinkHelper helper = new _DLightWeightOcxEvents_SinkHelper();
		        Int32 nCookie;

                m_ConnectionPoint.Advise(helper, out nCookie);

		        helper.m_dwCookie = nCookie;
		        helper.m_EventSearchDataDelegate = handler;

		        m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Matches on the event-search-data delegate; at most one helper is removed per call.
        /// </summary>
        public void remove_EventSearchData(_DLightWeightOcxEvents_EventSearchDataEventHandler handler)
        {
            lock(this)
            {
                if (m_aEventSinkHelpers == null) return;

                Int32 length = m_aEventSinkHelpers.Count;
                for (Int32 i = 0; i < length; i++)
                {
                    _DLightWeightOcxEvents_SinkHelper helper = (_DLightWeightOcxEvents_SinkHelper)m_aEventSinkHelpers[i];
                    if ((helper.m_EventSearchDataDelegate != null) && (helper.m_EventSearchDataDelegate.Equals(handler)))
                    {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                        if (length <= 1)
                        {
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
        }

        /// <summary>
        /// Same steps as the other add_ methods, storing handler as the helper's upload-status
        /// delegate.
        /// </summary>
        public void add_UploadStatus(_DLightWeightOcxEvents_UploadStatusEventHandler handler)
        {
            lock(this)
            {
                if (m_ConnectionPoint == null) Init();

                _DLightWeightOcxEvents_SinkHelper helper = new _DLightWeightOcxEvents_SinkHelper();
		        Int32 nCookie;

                m_ConnectionPoint.Advise(helper, out nCookie);

		        helper.m_dwCookie = nCookie;
		        helper.m_UploadStatusDelegate = handler;

		        m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Matches on the upload-status delegate; removing the last helper of any kind releases the
        /// connection point.
        /// </summary>
        public void remove_UploadStatus(_DLightWeightOcxEvents_UploadStatusEventHandler handler)
        {
            lock(this)
            {
                if (m_aEventSinkHelpers == null) return;

                Int32 length = m_aEventSinkHelpers.Count;
                for (Int32 i = 0; i < length; i++)
                {
                    _DLightWeightOcxEvents_SinkHelper helper = (_DLightWeightOcxEvents_SinkHelper)m_aEventSinkHelpers[i];
                    if ((helper.m_UploadStatusDelegate != null) && (helper.m_UploadStatusDelegate.Equals(handler)))
                    {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                        if (length <= 1)
                        {
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
        }

        /// <summary>
        /// Same steps as the other add_ methods, storing handler as the helper's capture-frame
        /// delegate.
        /// </summary>
        public void add_CaptureFrame(_DLightWeightOcxEvents_CaptureFrameEventHandler handler)
        {
            lock(this)
            {
                if (m_ConnectionPoint == null) Init();

                _DLightWeightOcxEvents_SinkHelper helper = new _DLightWeightOcxEvents_SinkHelper();
		        Int32 nCookie;

                m_ConnectionPoint.Advise(helper, out nCookie);

		        helper.m_dwCookie = nCookie;
		        helper.m_CaptureFrameDelegate = handler;

		        m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Matches on the capture-frame delegate; without a match the list and connection point are
        /// left untouched.
        /// </summary>
        public void remove_CaptureFrame(_DLightWeightOcxEvents_CaptureFrameEventHandler handler)
        {
            lock(this)
            {
                if (m_aEventSinkHelpers == null) return;

                Int32 length = m_aEventSinkHelpers.Count;
                for (Int32 i = 0; i < length; i++)
                {
                    _DLightWeightOcxEvents_SinkHelper helper = (_DLightWeightOcxEvents_SinkHelper)m_aEventSinkHelpers[i];
                    if ((helper.m_CaptureFrameDelegate != null) && (helper.m_CaptureFrameDelegate.Equals(handler)))
                    {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                        if (length <= 1)
                        {
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
        }

        /// <summary>
        /// Same steps as the other add_ methods, storing handler as the helper's GPS-info delegate.
        /// </summary>
        public void add_GetGPSInfo(_DLightWeightOcxEvents_GetGPSInfoEventHandler handler)
        {
            lock(this)
            {
                if (m_ConnectionPoint == null) Init();

                _DLightWeightOcxEvents_SinkHelper helper = new _DLightWeightOcxEvents_SinkHelper();
		        Int32 nCookie;

                m_ConnectionPoint.Advise(helper, out nCookie);

		        helper.m_dwCookie = nCookie;
		        helper.m_GetGPSInfoDelegate = handler;

		        m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Matches on the GPS-info delegate; a call when the list is null returns at once.
        /// </summary>
        public void remove_GetGPSInfo(_DLightWeightOcxEvents_GetGPSInfoEventHandler handler)
        {
            lock(this)
            {
                if (m_aEventSinkHelpers == null) return;

                Int32 length = m_aEventSinkHelpers.Count;
                for (Int32 i = 0; i < length; i++)
                {
                    _DLightWeightOcxEvents_SinkHelper helper = (_DLightWeightOcxEvents_SinkHelper)m_aEventSinkHelpers[i];
                    if ((helper.m_GetGPSInfoDelegate != null) && (helper.m_GetGPSInfoDelegate.Equals(handler)))
                    {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                        if (length <= 1)
                        {
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
        }

        /// <summary>
        /// Same steps as the other add_ methods, storing handler as the helper's frame-time
        /// delegate.
        /// </summary>
        public void add_GetFrameTime(_DLightWeightOcxEvents_GetFrameTimeEventHandler handler)
        {
            lock(this)
            {
                if (m_ConnectionPoint == null) Init();

                _DLightWeightOcxEvents_SinkHelper helper = new _DLightWeightOcxEvents_SinkHelper();
		        Int32 nCookie;

                m_ConnectionPoint.Advise(helper, out nCookie);

		        helper.m_dwCookie = nCookie;
		        helper.m_GetFrameTimeDelegate = handler;

		        m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Matches on the frame-time delegate, using the same shared count rule for releasing the
        /// connection point.
        /// </summary>
        public void remove_GetFrameTime(_DLightWeightOcxEvents_GetFrameTimeEventHandler handler)
        {
            lock(this)
            {
                if (m_aEventSinkHelpers == null) return;

                Int32 length = m_aEventSinkHelpers.Count;
                for (Int32 i = 0; i < length; i++)
                {
                    _DLightWeightOcxEvents_SinkHelper helper = (_DLightWeightOcxEvents_SinkHelper)m_aEventSinkHelpers[i];
                    if ((helper.m_GetFrameTimeDelegate != null) && (helper.m_GetFrameTimeDelegate.Equals(handler)))
                    {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                        if (length <= 1)
                        {
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
        }

        /// <summary>
        /// Only stores the container; no connection point is looked up until the first add_ call.
        /// </summary>
        public _DLightWeightOcxEvents_EventProvider(Object container)
	    {
            // The cast throws InvalidCastException if container does not support
            // IConnectionPointContainer.
            m_ConnectionPointContainer = (IConnectionPointContainer)container;
        }

        /// <summary>
        /// Runs the instance's non-public Finalize method through reflection.
        /// </summary>
        public void Dispose()
        {
            GetType().GetMethod("Finalize", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(this, null);
            // Suppressing finalization stops the garbage collector from running Finalize a second
            // time after Dispose has already invoked it.
            GC.SuppressFinalize(this);
        }
    }
} // LightWeightOcxLib
