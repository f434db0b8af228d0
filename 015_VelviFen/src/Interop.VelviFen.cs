/*
 * Routes subscriptions for the _DElneTec3Events event set to a COM connection point. Each add_
 * accessor wraps its delegate in a new _DElneTec3Events_SinkHelper, passes that helper to
 * IConnectionPoint.Advise, and keeps it, with its cookie, in one shared list. Each remove_
 * accessor finds the first helper whose field for that event equals the given delegate, drops it
 * from the list and calls Unadvise with its cookie. The connection point is looked up lazily
 * through Init on the first add. When the last helper of any event kind is removed, the connection
 * point and the list are released, so a later add starts over. All accessors lock on the instance,
 * so list changes and the lookup happen one at a time.
 */
namespace VelviFen
{
    using System;
    using System.Collections;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;

    internal sealed partial class _DElneTec3Events_EventProvider : _DElneTec3Events_Event, IDisposable
    {
        /// <summary>
        /// Set once by the constructor from the object it is given. Init asks it for the connection
        /// point each time the provider goes from no subscribers to one.
        /// </summary>
        private IConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// Holds one helper per successful add, across all event kinds, in subscription order. It
        /// is null before the first add and again after the last removal, in step with
        /// m_ConnectionPoint. Each helper carries the one delegate it was created for and the
        /// Advise cookie needed to undo it.
        /// </summary>
        private ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// Non-null exactly while m_aEventSinkHelpers is non-null. Every add checks it to decide
        /// whether Init must run first, and the removal that empties the list releases it and sets
        /// it back to null.
        /// </summary>
        private IConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Looks up the connection point for the outgoing interface whose identifier is built from
        /// the byte array, then starts an empty helper list. It is called only from the add
        /// accessors, under the lock, when m_ConnectionPoint is null. If FindConnectionPoint
        /// throws, neither field is assigned, so the next add retries the lookup.
        /// </summary>
        private void Init()
        {
            IConnectionPoint point1;
            // The Guid(byte[]) constructor needs exactly 16 bytes. The resulting value is the
            // interface identifier that FindConnectionPoint matches against, so changing any byte
            // looks up a different interface.
            Guid guid1 = new Guid(new byte[]
            {
                0x1b, 0x9b, 0x13, 0x37, 0x44, 0x25, 0x29, 0x48, 0xb1, 0xf7, 0x90, 0x33, 0xbc, 0x30, 30, 0x91
            });
            // FindConnectionPoint returns the point through an out parameter. The point is stored
            // before the list is created, so both fields become non-null within this one call.
            this.m_ConnectionPointContainer.FindConnectionPoint(ref guid1, out point1);
            this.m_ConnectionPoint = (IConnectionPoint)point1;
            // A new list is made on each Init, so helpers from an earlier cycle of subscribing and
            // unsubscribing never carry over.
            this.m_aEventSinkHelpers = new ArrayList();
        }

        /// <summary>
        /// Subscribes a handler: creates a helper dedicated to this one delegate, advises it on the
        /// connection point and records it. Every call advises a new sink. N handlers, even the
        /// same delegate added twice, therefore mean N separate Advise registrations and N list
        /// entries.
        /// </summary>
        public void add_OnHttpRequestResponse(_DElneTec3Events_OnHttpRequestResponseEventHandler value)
        {
            // Locking the instance makes the null check, Init and the list append one step with
            // respect to other add and remove calls on this provider.
            lock (this)
            {
                // Null here means either no add has run yet or the last subscriber was removed. In
                // both cases Init rebuilds the connection point and the list.
                if (null == this.m_ConnectionPoint)
                {
                    this.Init();
                }
                // A new helper is made for each call and helpers are never reused, so each carries
                // exactly one cookie and one delegate.
                _DElneTec3Events_SinkHelper helper1 = new _DElneTec3Events_SinkHelper();
                int num1 = 0;
                // Advise is called before the delegate is stored or the helper is listed. If it
                // throws, the helper is dropped and the list is unchanged.
                this.m_ConnectionPoint.Advise(helper1, out num1);
                // The cookie is kept on the helper because Unadvise in the remove accessors needs
                // it to cancel exactly this registration.
                helper1.m_dwCookie = num1;
                // Only this event's field is set on the helper. That is how the remove accessors
                // tell apart helpers for different events in the shared list.
                helper1.m_OnHttpRequestResponseDelegate = value;
                // The helper is appended only after Advise succeeded and both fields were set, so
                // every listed helper has a cookie that Unadvise can use.
                this.m_aEventSinkHelpers.Add(helper1);
            }
        }

        /// <summary>
        /// Unsubscribes a handler by searching the shared list, in order, for the first helper
        /// whose OnHttpRequestResponse field equals value, then unadvising that helper. A delegate
        /// that was never added, or a call made while the list is null, does nothing. If the same
        /// delegate was added twice, one call removes only the earlier of the two.
        /// </summary>
        public void remove_OnHttpRequestResponse(_DElneTec3Events_OnHttpRequestResponseEventHandler value)
        {
            lock (this)
            {
                // The list is null when nothing is subscribed, including after the last removal
                // tore the connection down.
                if (this.m_aEventSinkHelpers != null)
                {
                    // num1 is the count before removal. The loop breaks right after any RemoveAt,
                    // so this stale count is never used to index past the end.
                    int num1 = this.m_aEventSinkHelpers.Count;
                    int num2 = 0;
                    // Guards the do-while, whose body would otherwise run once and index an empty
                    // list.
                    if (0 < num1)
                    {
                        do
                        {
                            // The cast holds for entries added by the add accessors, which only
                            // append _DElneTec3Events_SinkHelper objects.
                            _DElneTec3Events_SinkHelper helper1 = (_DElneTec3Events_SinkHelper)this.m_aEventSinkHelpers[num2];
                            // Delegate equality compares target and method, so an equal but
                            // separately created delegate also matches. The null test skips
                            // helpers whose OnHttpRequestResponse field is unset.
                            if ((helper1.m_OnHttpRequestResponseDelegate != null) && helper1.m_OnHttpRequestResponseDelegate.Equals(value))
                            {
                                // The helper leaves the list before Unadvise runs, so if Unadvise
                                // throws, the helper is already gone from the list.
                                this.m_aEventSinkHelpers.RemoveAt(num2);
                                this.m_ConnectionPoint.Unadvise(helper1.m_dwCookie);
                                // This compares the count taken before removal: a num1 of 1 means
                                // the list is now empty. Example: with one OnHttpRequestResponse
                                // and one OnReboot subscriber, num1 is 2 here and the connection
                                // point stays. Removing the remaining subscriber later sees num1
                                // of 1 and tears down.
                                if (num1 <= 1)
                                {
                                    // Releases this runtime wrapper's reference to the connection
                                    // point. The field must not be used after this, which is why
                                    // it is nulled next.
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    // Nulling the list too keeps both fields null together, so the
                                    // next add sees m_ConnectionPoint null and calls Init.
                                    this.m_aEventSinkHelpers = null;
                                }
                                // Stops after the first match, so at most one subscription is
                                // removed per call.
                                break;
                            }
                            // Reached only when the current helper did not match. The while test
                            // ends the search once all num1 entries have been checked.
                            num2++;
                        }
                        while (num2 < num1);
                    }
                }
            }
        }

        /// <summary>
        /// Subscribes an OnMultiRtspStrmLoss handler through its own helper and Advise cookie.
        /// Because the list is shared, a subscriber here keeps the connection point alive for every
        /// other event too. It is released only once no helper of any kind remains.
        /// </summary>
        public void add_OnMultiRtspStrmLoss(_DElneTec3Events_OnMultiRtspStrmLossEventHandler value)
        {
            lock (this)
            {
                if (null == this.m_ConnectionPoint)
                {
                    this.Init();
                }
                _DElneTec3Events_SinkHelper helper1 = new _DElneTec3Events_SinkHelper();
                int num1 = 0;
                this.m_ConnectionPoint.Advise(helper1, out num1);
                helper1.m_dwCookie = num1;
                helper1.m_OnMultiRtspStrmLossDelegate = value;
                this.m_aEventSinkHelpers.Add(helper1);
            }
        }

        /// <summary>
        /// Removes the first helper whose OnMultiRtspStrmLoss delegate equals value. Example: the
        /// list holds [MultiRtsp A, PlaybackEnd B, MultiRtsp A], so num1 is 3. The match is at
        /// index 0, it is removed and unadvised, and the later copy of A stays subscribed.
        /// </summary>
        public void remove_OnMultiRtspStrmLoss(_DElneTec3Events_OnMultiRtspStrmLossEventHandler value)
        {
            lock (this)
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int num1 = this.m_aEventSinkHelpers.Count;
                    int num2 = 0;
                    if (0 < num1)
                    {
                        do
                        {
                            _DElneTec3Events_SinkHelper helper1 = (_DElneTec3Events_SinkHelper)this.m_aEventSinkHelpers[num2];
                            if ((helper1.m_OnMultiRtspStrmLossDelegate != null) && helper1.m_OnMultiRtspStrmLossDelegate.Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(num2);
                                this.m_ConnectionPoint.Unadvise(helper1.m_dwCookie);
                                if (num1 <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            num2++;
                        }
                        while (num2 < num1);
                    }
                }
            }
        }

        /// <summary>
        /// Registers an OnPlaybackEnd handler. If this is the first subscription on the provider,
        /// or the first after everything was removed, Init runs first and performs the connection
        /// point lookup, so errors from that lookup surface from this call.
        /// </summary>
        public void add_OnPlaybackEnd(_DElneTec3Events_OnPlaybackEndEventHandler value)
        {
            lock (this)
            {
                if (null == this.m_ConnectionPoint)
                {
                    this.Init();
                }
                _DElneTec3Events_SinkHelper helper1 = new _DElneTec3Events_SinkHelper();
                int num1 = 0;
                this.m_ConnectionPoint.Advise(helper1, out num1);
                helper1.m_dwCookie = num1;
                helper1.m_OnPlaybackEndDelegate = value;
                this.m_aEventSinkHelpers.Add(helper1);
            }
        }

        /// <summary>
        /// Searches only the OnPlaybackEnd field of each helper. A delegate that was added under a
        /// different event is not found here, because the add accessors store each delegate only in
        /// the field for the event it was added under.
        /// </summary>
        public void remove_OnPlaybackEnd(_DElneTec3Events_OnPlaybackEndEventHandler value)
        {
            lock (this)
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int num1 = this.m_aEventSinkHelpers.Count;
                    int num2 = 0;
                    if (0 < num1)
                    {
                        do
                        {
                            _DElneTec3Events_SinkHelper helper1 = (_DElneTec3Events_SinkHelper)this.m_aEventSinkHelpers[num2];
                            if ((helper1.m_OnPlaybackEndDelegate != null) && helper1.m_OnPlaybackEndDelegate.Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(num2);
                                this.m_ConnectionPoint.Unadvise(helper1.m_dwCookie);
                                if (num1 <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            num2++;
                        }
                        while (num2 < num1);
                    }
                }
            }
        }

        /// <summary>
        /// Adds an OnVideoInfo subscription. The helper is appended to the end of the list, so
        /// removal searches find older subscriptions of an equal delegate before newer ones.
        /// </summary>
        public void add_OnVideoInfo(_DElneTec3Events_OnVideoInfoEventHandler value)
        {
            lock (this)
            {
                if (null == this.m_ConnectionPoint)
                {
                    this.Init();
                }
                _DElneTec3Events_SinkHelper helper1 = new _DElneTec3Events_SinkHelper();
                int num1 = 0;
                this.m_ConnectionPoint.Advise(helper1, out num1);
                helper1.m_dwCookie = num1;
                helper1.m_OnVideoInfoDelegate = value;
                this.m_aEventSinkHelpers.Add(helper1);
            }
        }

        /// <summary>
        /// With an empty or null list the loop body never runs. Example: after the only subscriber
        /// of any kind was removed, the list is null and this call returns at once without touching
        /// the connection point.
        /// </summary>
        public void remove_OnVideoInfo(_DElneTec3Events_OnVideoInfoEventHandler value)
        {
            lock (this)
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int num1 = this.m_aEventSinkHelpers.Count;
                    int num2 = 0;
                    if (0 < num1)
                    {
                        do
                        {
                            _DElneTec3Events_SinkHelper helper1 = (_DElneTec3Events_SinkHelper)this.m_aEventSinkHelpers[num2];
                            if ((helper1.m_OnVideoInfoDelegate != null) && helper1.m_OnVideoInfoDelegate.Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(num2);
                                this.m_ConnectionPoint.Unadvise(helper1.m_dwCookie);
                                if (num1 <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            num2++;
                        }
                        while (num2 < num1);
                    }
                }
            }
        }

        /// <summary>
        /// Advises a new helper for OnConnectionLoss. The 0 assigned to num1 is overwritten by
        /// Advise through the out parameter, and only the returned value is stored as the cookie.
        /// </summary>
        public void add_OnConnectionLoss(_DElneTec3Events_OnConnectionLossEventHandler value)
        {
            lock (this)
            {
                if (null == this.m_ConnectionPoint)
                {
                    this.Init();
                }
                _DElneTec3Events_SinkHelper helper1 = new _DElneTec3Events_SinkHelper();
                int num1 = 0;
                this.m_ConnectionPoint.Advise(helper1, out num1);
                helper1.m_dwCookie = num1;
                helper1.m_OnConnectionLossDelegate = value;
                this.m_aEventSinkHelpers.Add(helper1);
            }
        }

        /// <summary>
        /// Finds the OnConnectionLoss helper, drops it from the list and cancels its registration
        /// by cookie. Teardown depends on the whole list: if 3 helpers exist before this call, num1
        /// is 3 and the connection point survives with 2 left.
        /// </summary>
        public void remove_OnConnectionLoss(_DElneTec3Events_OnConnectionLossEventHandler value)
        {
            lock (this)
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int num1 = this.m_aEventSinkHelpers.Count;
                    int num2 = 0;
                    if (0 < num1)
                    {
                        do
                        {
                            _DElneTec3Events_SinkHelper helper1 = (_DElneTec3Events_SinkHelper)this.m_aEventSinkHelpers[num2];
                            if ((helper1.m_OnConnectionLossDelegate != null) && helper1.m_OnConnectionLossDelegate.Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(num2);
                                this.m_ConnectionPoint.Unadvise(helper1.m_dwCookie);
                                if (num1 <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            num2++;
                        }
                        while (num2 < num1);
                    }
                }
            }
        }

        /// <summary>
        /// Registers an OnReboot handler under the instance lock. Concurrent adds on different
        /// threads therefore cannot both see a null connection point and run Init twice.
        /// </summary>
        public void add_OnReboot(_DElneTec3Events_OnRebootEventHandler value)
        {
            lock (this)
            {
                if (null == this.m_ConnectionPoint)
                {
                    this.Init();
                }
                _DElneTec3Events_SinkHelper helper1 = new _DElneTec3Events_SinkHelper();
                int num1 = 0;
                this.m_ConnectionPoint.Advise(helper1, out num1);
                helper1.m_dwCookie = num1;
                helper1.m_OnRebootDelegate = value;
                this.m_aEventSinkHelpers.Add(helper1);
            }
        }

        /// <summary>
        /// Removes one OnReboot subscription. A null value matches no helper: helpers with an unset
        /// field are skipped, and a non-null delegate never equals null.
        /// </summary>
        public void remove_OnReboot(_DElneTec3Events_OnRebootEventHandler value)
        {
            lock (this)
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int num1 = this.m_aEventSinkHelpers.Count;
                    int num2 = 0;
                    if (0 < num1)
                    {
                        do
                        {
                            _DElneTec3Events_SinkHelper helper1 = (_DElneTec3Events_SinkHelper)this.m_aEventSinkHelpers[num2];
                            if ((helper1.m_OnRebootDelegate != null) && helper1.m_OnRebootDelegate.Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(num2);
                                this.m_ConnectionPoint.Unadvise(helper1.m_dwCookie);
                                if (num1 <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            num2++;
                        }
                        while (num2 < num1);
                    }
                }
            }
        }

        /// <summary>
        /// Adds an OnIPChange subscription. The helper created here is what the connection point
        /// receives as the sink. It is kept in the list, so the provider holds a reference to it
        /// until removal.
        /// </summary>
        public void add_OnIPChange(_DElneTec3Events_OnIPChangeEventHandler value)
        {
            lock (this)
            {
                if (null == this.m_ConnectionPoint)
                {
                    this.Init();
                }
                _DElneTec3Events_SinkHelper helper1 = new _DElneTec3Events_SinkHelper();
                int num1 = 0;
                this.m_ConnectionPoint.Advise(helper1, out num1);
                helper1.m_dwCookie = num1;
                helper1.m_OnIPChangeDelegate = value;
                this.m_aEventSinkHelpers.Add(helper1);
            }
        }

        /// <summary>
        /// Cancels one OnIPChange subscription by cookie. Example: two helpers with cookies 5 and 7
        /// hold equal delegates. This call removes the earlier one and unadvises cookie 5, leaving
        /// 7 registered.
        /// </summary>
        public void remove_OnIPChange(_DElneTec3Events_OnIPChangeEventHandler value)
        {
            lock (this)
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int num1 = this.m_aEventSinkHelpers.Count;
                    int num2 = 0;
                    if (0 < num1)
                    {
                        do
                        {
                            _DElneTec3Events_SinkHelper helper1 = (_DElneTec3Events_SinkHelper)this.m_aEventSinkHelpers[num2];
                            if ((helper1.m_OnIPChangeDelegate != null) && helper1.m_OnIPChangeDelegate.Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(num2);
                                this.m_ConnectionPoint.Unadvise(helper1.m_dwCookie);
                                if (num1 <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            num2++;
                        }
                        while (num2 < num1);
                    }
                }
            }
        }

        /// <summary>
        /// Creates and advises an OnUpgrade helper. A failure inside Init or Advise propagates to
        /// the caller with the list unchanged, so a retry starts from the same state.
        /// </summary>
        public void add_OnUpgrade(_DElneTec3Events_OnUpgradeEventHandler value)
        {
            lock (this)
            {
                if (null == this.m_ConnectionPoint)
                {
                    this.Init();
                }
                _DElneTec3Events_SinkHelper helper1 = new _DElneTec3Events_SinkHelper();
                int num1 = 0;
                this.m_ConnectionPoint.Advise(helper1, out num1);
                helper1.m_dwCookie = num1;
                helper1.m_OnUpgradeDelegate = value;
                this.m_aEventSinkHelpers.Add(helper1);
            }
        }

        /// <summary>
        /// Searches for the matching OnUpgrade delegate. The count is read once before the loop,
        /// and the loop exits either on the first match or after checking index num1 - 1.
        /// </summary>
        public void remove_OnUpgrade(_DElneTec3Events_OnUpgradeEventHandler value)
        {
            lock (this)
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int num1 = this.m_aEventSinkHelpers.Count;
                    int num2 = 0;
                    if (0 < num1)
                    {
                        do
                        {
                            _DElneTec3Events_SinkHelper helper1 = (_DElneTec3Events_SinkHelper)this.m_aEventSinkHelpers[num2];
                            if ((helper1.m_OnUpgradeDelegate != null) && helper1.m_OnUpgradeDelegate.Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(num2);
                                this.m_ConnectionPoint.Unadvise(helper1.m_dwCookie);
                                if (num1 <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            num2++;
                        }
                        while (num2 < num1);
                    }
                }
            }
        }

        /// <summary>
        /// Wraps the OnAlarmMotion delegate in its own helper. Helpers are never shared between
        /// events or handlers, so each Advise call here adds exactly one registration on the
        /// connection point.
        /// </summary>
        public void add_OnAlarmMotion(_DElneTec3Events_OnAlarmMotionEventHandler value)
        {
            lock (this)
            {
                if (null == this.m_ConnectionPoint)
                {
                    this.Init();
                }
                _DElneTec3Events_SinkHelper helper1 = new _DElneTec3Events_SinkHelper();
                int num1 = 0;
                this.m_ConnectionPoint.Advise(helper1, out num1);
                helper1.m_dwCookie = num1;
                helper1.m_OnAlarmMotionDelegate = value;
                this.m_aEventSinkHelpers.Add(helper1);
            }
        }

        /// <summary>
        /// Removes the first equal OnAlarmMotion subscription. Example: the list holds only
        /// [AlarmMotion X], so num1 is 1. X matches at index 0 and is removed and unadvised, then
        /// the connection point is released and both fields become null.
        /// </summary>
        public void remove_OnAlarmMotion(_DElneTec3Events_OnAlarmMotionEventHandler value)
        {
            lock (this)
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int num1 = this.m_aEventSinkHelpers.Count;
                    int num2 = 0;
                    if (0 < num1)
                    {
                        do
                        {
                            _DElneTec3Events_SinkHelper helper1 = (_DElneTec3Events_SinkHelper)this.m_aEventSinkHelpers[num2];
                            if ((helper1.m_OnAlarmMotionDelegate != null) && helper1.m_OnAlarmMotionDelegate.Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(num2);
                                this.m_ConnectionPoint.Unadvise(helper1.m_dwCookie);
                                if (num1 <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            num2++;
                        }
                        while (num2 < num1);
                    }
                }
            }
        }

        /// <summary>
        /// Subscribes a MouseDown handler. The add accessors keep no state besides the shared list,
        /// so adding the same delegate to MouseDown and to another event creates two independent
        /// helpers.
        /// </summary>
        public void add_MouseDown(_DElneTec3Events_MouseDownEventHandler value)
        {
            lock (this)
            {
                if (null == this.m_ConnectionPoint)
                {
                    this.Init();
                }
                _DElneTec3Events_SinkHelper helper1 = new _DElneTec3Events_SinkHelper();
                int num1 = 0;
                this.m_ConnectionPoint.Advise(helper1, out num1);
                helper1.m_dwCookie = num1;
                helper1.m_MouseDownDelegate = value;
                this.m_aEventSinkHelpers.Add(helper1);
            }
        }

        /// <summary>
        /// Undoes one MouseDown subscription. If value was never added, the loop checks all num1
        /// helpers, finds none, and leaves the list and connection point as they were.
        /// </summary>
        public void remove_MouseDown(_DElneTec3Events_MouseDownEventHandler value)
        {
            lock (this)
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int num1 = this.m_aEventSinkHelpers.Count;
                    int num2 = 0;
                    if (0 < num1)
                    {
                        do
                        {
                            _DElneTec3Events_SinkHelper helper1 = (_DElneTec3Events_SinkHelper)this.m_aEventSinkHelpers[num2];
                            if ((helper1.m_MouseDownDelegate != null) && helper1.m_MouseDownDelegate.Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(num2);
                                this.m_ConnectionPoint.Unadvise(helper1.m_dwCookie);
                                if (num1 <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            num2++;
                        }
                        while (num2 < num1);
                    }
                }
            }
        }

        /// <summary>
        /// Registers an OnSettingChange handler. Init runs only when m_ConnectionPoint is null, so
        /// after the first add, later adds reuse the same connection point and only grow the list.
        /// </summary>
        public void add_OnSettingChange(_DElneTec3Events_OnSettingChangeEventHandler value)
        {
            lock (this)
            {
                if (null == this.m_ConnectionPoint)
                {
                    this.Init();
                }
                _DElneTec3Events_SinkHelper helper1 = new _DElneTec3Events_SinkHelper();
                int num1 = 0;
                this.m_ConnectionPoint.Advise(helper1, out num1);
                helper1.m_dwCookie = num1;
                helper1.m_OnSettingChangeDelegate = value;
                this.m_aEventSinkHelpers.Add(helper1);
            }
        }

        /// <summary>
        /// Looks up the OnSettingChange helper by delegate equality, not by reference. Two
        /// delegates built from the same method on the same target count as equal here.
        /// </summary>
        public void remove_OnSettingChange(_DElneTec3Events_OnSettingChangeEventHandler value)
        {
            lock (this)
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int num1 = this.m_aEventSinkHelpers.Count;
                    int num2 = 0;
                    if (0 < num1)
                    {
                        do
                        {
                            _DElneTec3Events_SinkHelper helper1 = (_DElneTec3Events_SinkHelper)this.m_aEventSinkHelpers[num2];
                            if ((helper1.m_OnSettingChangeDelegate != null) && helper1.m_OnSettingChangeDelegate.Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(num2);
                                this.m_ConnectionPoint.Unadvise(helper1.m_dwCookie);
                                if (num1 <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            num2++;
                        }
                        while (num2 < num1);
                    }
                }
            }
        }

        /// <summary>
        /// Adds an OnUserSettingChange subscription with its own cookie. The cookie and then the
        /// delegate are set after Advise returns, before the helper joins the list.
        /// </summary>
        public void add_OnUserSettingChange(_DElneTec3Events_OnUserSettingChangeEventHandler value)
        {
            lock (this)
            {
                if (null == this.m_ConnectionPoint)
                {
                    this.Init();
                }
                _DElneTec3Events_SinkHelper helper1 = new _DElneTec3Events_SinkHelper();
                int num1 = 0;
                this.m_ConnectionPoint.Advise(helper1, out num1);
                helper1.m_dwCookie = num1;
                helper1.m_OnUserSettingChangeDelegate = value;
                this.m_aEventSinkHelpers.Add(helper1);
            }
        }

        /// <summary>
        /// Removes one OnUserSettingChange subscription. Example: the list holds [SettingChange S,
        /// UserSettingChange U], so num1 is 2. Index 0 does not match, U matches at index 1 and is
        /// removed, and the connection point stays because num1 was 2.
        /// </summary>
        public void remove_OnUserSettingChange(_DElneTec3Events_OnUserSettingChangeEventHandler value)
        {
            lock (this)
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int num1 = this.m_aEventSinkHelpers.Count;
                    int num2 = 0;
                    if (0 < num1)
                    {
                        do
                        {
                            _DElneTec3Events_SinkHelper helper1 = (_DElneTec3Events_SinkHelper)this.m_aEventSinkHelpers[num2];
                            if ((helper1.m_OnUserSettingChangeDelegate != null) && helper1.m_OnUserSettingChangeDelegate.Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(num2);
                                this.m_ConnectionPoint.Unadvise(helper1.m_dwCookie);
                                if (num1 <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            num2++;
                        }
                        while (num2 < num1);
                    }
                }
            }
        }

        /// <summary>
        /// Subscribes an OnFileOpenFail handler. All add accessors share the lock on this instance
        /// with the remove accessors, so a removal that releases the connection point cannot
        /// interleave with this add's use of it.
        /// </summary>
        public void add_OnFileOpenFail(_DElneTec3Events_OnFileOpenFailEventHandler value)
        {
            lock (this)
            {
                if (null == this.m_ConnectionPoint)
                {
                    this.Init();
                }
                _DElneTec3Events_SinkHelper helper1 = new _DElneTec3Events_SinkHelper();
                int num1 = 0;
                this.m_ConnectionPoint.Advise(helper1, out num1);
                helper1.m_dwCookie = num1;
                helper1.m_OnFileOpenFailDelegate = value;
                this.m_aEventSinkHelpers.Add(helper1);
            }
        }

        /// <summary>
        /// Drops the first OnFileOpenFail helper equal to value and unadvises its cookie. The
        /// caller must pass a delegate equal to the one it added; a different method or target
        /// leaves the subscription in place.
        /// </summary>
        public void remove_OnFileOpenFail(_DElneTec3Events_OnFileOpenFailEventHandler value)
        {
            lock (this)
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int num1 = this.m_aEventSinkHelpers.Count;
                    int num2 = 0;
                    if (0 < num1)
                    {
                        do
                        {
                            _DElneTec3Events_SinkHelper helper1 = (_DElneTec3Events_SinkHelper)this.m_aEventSinkHelpers[num2];
                            if ((helper1.m_OnFileOpenFailDelegate != null) && helper1.m_OnFileOpenFailDelegate.Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(num2);
                                this.m_ConnectionPoint.Unadvise(helper1.m_dwCookie);
                                if (num1 <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            num2++;
                        }
                        while (num2 < num1);
                    }
                }
            }
        }

        /// <summary>
        /// Advises a new helper for OnFileWriteFail and appends it. After a teardown the list is a
        /// new object, so this helper becomes the first entry of that new list.
        /// </summary>
        public void add_OnFileWriteFail(_DElneTec3Events_OnFileWriteFailEventHandler value)
        {
            lock (this)
            {
                if (null == this.m_ConnectionPoint)
                {
                    this.Init();
                }
                _DElneTec3Events_SinkHelper helper1 = new _DElneTec3Events_SinkHelper();
                int num1 = 0;
                this.m_ConnectionPoint.Advise(helper1, out num1);
                helper1.m_dwCookie = num1;
                helper1.m_OnFileWriteFailDelegate = value;
                this.m_aEventSinkHelpers.Add(helper1);
            }
        }

        /// <summary>
        /// Removes one OnFileWriteFail subscription. Example: five helpers exist before the call
        /// and the match is at index 3. num2 counts 0, 1, 2, 3, RemoveAt(3) leaves four, and the
        /// connection point is kept since num1 was 5.
        /// </summary>
        public void remove_OnFileWriteFail(_DElneTec3Events_OnFileWriteFailEventHandler value)
        {
            lock (this)
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int num1 = this.m_aEventSinkHelpers.Count;
                    int num2 = 0;
                    if (0 < num1)
                    {
                        do
                        {
                            _DElneTec3Events_SinkHelper helper1 = (_DElneTec3Events_SinkHelper)this.m_aEventSinkHelpers[num2];
                            if ((helper1.m_OnFileWriteFailDelegate != null) && helper1.m_OnFileWriteFailDelegate.Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(num2);
                                this.m_ConnectionPoint.Unadvise(helper1.m_dwCookie);
                                if (num1 <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            num2++;
                        }
                        while (num2 < num1);
                    }
                }
            }
        }

        /// <summary>
        /// Registers an OnDiskNotEnough handler. Nothing here checks for an existing equal
        /// delegate, so repeated adds of one handler stack up as separate registrations, each
        /// needing its own removal.
        /// </summary>
        public void add_OnDiskNotEnough(_DElneTec3Events_OnDiskNotEnoughEventHandler value)
        {
            lock (this)
            {
                if (null == this.m_ConnectionPoint)
                {
                    this.Init();
                }
                _DElneTec3Events_SinkHelper helper1 = new _DElneTec3Events_SinkHelper();
                int num1 = 0;
                this.m_ConnectionPoint.Advise(helper1, out num1);
                helper1.m_dwCookie = num1;
                helper1.m_OnDiskNotEnoughDelegate = value;
                this.m_aEventSinkHelpers.Add(helper1);
            }
        }

        /// <summary>
        /// Unadvises one OnDiskNotEnough helper. When the list held only this helper, the
        /// connection point wrapper is released inside the same lock, before any later add can
        /// observe it.
        /// </summary>
        public void remove_OnDiskNotEnough(_DElneTec3Events_OnDiskNotEnoughEventHandler value)
        {
            lock (this)
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int num1 = this.m_aEventSinkHelpers.Count;
                    int num2 = 0;
                    if (0 < num1)
                    {
                        do
                        {
                            _DElneTec3Events_SinkHelper helper1 = (_DElneTec3Events_SinkHelper)this.m_aEventSinkHelpers[num2];
                            if ((helper1.m_OnDiskNotEnoughDelegate != null) && helper1.m_OnDiskNotEnoughDelegate.Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(num2);
                                this.m_ConnectionPoint.Unadvise(helper1.m_dwCookie);
                                if (num1 <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            num2++;
                        }
                        while (num2 < num1);
                    }
                }
            }
        }

        /// <summary>
        /// Subscribes an OnNotifySD handler. The helper is recorded both on the connection point,
        /// via Advise, and in the list, and the remove accessor undoes both.
        /// </summary>
        public void add_OnNotifySD(_DElneTec3Events_OnNotifySDEventHandler value)
        {
            lock (this)
            {
                if (null == this.m_ConnectionPoint)
                {
                    this.Init();
                }
                _DElneTec3Events_SinkHelper helper1 = new _DElneTec3Events_SinkHelper();
                int num1 = 0;
                this.m_ConnectionPoint.Advise(helper1, out num1);
                helper1.m_dwCookie = num1;
                helper1.m_OnNotifySDDelegate = value;
                this.m_aEventSinkHelpers.Add(helper1);
            }
        }

        /// <summary>
        /// Searches for an equal OnNotifySD delegate. The search walks the whole shared list, so
        /// its cost grows with the total number of subscriptions of every kind, not just OnNotifySD
        /// ones.
        /// </summary>
        public void remove_OnNotifySD(_DElneTec3Events_OnNotifySDEventHandler value)
        {
            lock (this)
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int num1 = this.m_aEventSinkHelpers.Count;
                    int num2 = 0;
                    if (0 < num1)
                    {
                        do
                        {
                            _DElneTec3Events_SinkHelper helper1 = (_DElneTec3Events_SinkHelper)this.m_aEventSinkHelpers[num2];
                            if ((helper1.m_OnNotifySDDelegate != null) && helper1.m_OnNotifySDDelegate.Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(num2);
                                this.m_ConnectionPoint.Unadvise(helper1.m_dwCookie);
                                if (num1 <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            num2++;
                        }
                        while (num2 < num1);
                    }
                }
            }
        }

        /// <summary>
        /// Registers an OnManualRecordAutoStop handler. The delegate is attached to the helper
        /// after Advise returns, so the helper is already an advised sink before its delegate field
        /// is filled.
        /// </summary>
        public void add_OnManualRecordAutoStop(_DElneTec3Events_OnManualRecordAutoStopEventHandler value)
        {
            lock (this)
            {
                if (null == this.m_ConnectionPoint)
                {
                    this.Init();
                }
                _DElneTec3Events_SinkHelper helper1 = new _DElneTec3Events_SinkHelper();
                int num1 = 0;
                this.m_ConnectionPoint.Advise(helper1, out num1);
                helper1.m_dwCookie = num1;
                helper1.m_OnManualRecordAutoStopDelegate = value;
                this.m_aEventSinkHelpers.Add(helper1);
            }
        }

        /// <summary>
        /// Removes the earliest equal OnManualRecordAutoStop subscription. Example: one such
        /// subscription plus one OnFanFail subscription gives num1 of 2. The match is removed, one
        /// helper remains, and the connection point is kept for the OnFanFail subscriber.
        /// </summary>
        public void remove_OnManualRecordAutoStop(_DElneTec3Events_OnManualRecordAutoStopEventHandler value)
        {
            lock (this)
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int num1 = this.m_aEventSinkHelpers.Count;
                    int num2 = 0;
                    if (0 < num1)
                    {
                        do
                        {
                            _DElneTec3Events_SinkHelper helper1 = (_DElneTec3Events_SinkHelper)this.m_aEventSinkHelpers[num2];
                            if ((helper1.m_OnManualRecordAutoStopDelegate != null) && helper1.m_OnManualRecordAutoStopDelegate.Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(num2);
                                this.m_ConnectionPoint.Unadvise(helper1.m_dwCookie);
                                if (num1 <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            num2++;
                        }
                        while (num2 < num1);
                    }
                }
            }
        }

        /// <summary>
        /// Adds an OnAudioInAutoStop subscription. The Advise cookie stored on the helper is the
        /// only link the provider keeps to this registration on the connection point.
        /// </summary>
        public void add_OnAudioInAutoStop(_DElneTec3Events_OnAudioInAutoStopEventHandler value)
        {
            lock (this)
            {
                if (null == this.m_ConnectionPoint)
                {
                    this.Init();
                }
                _DElneTec3Events_SinkHelper helper1 = new _DElneTec3Events_SinkHelper();
                int num1 = 0;
                this.m_ConnectionPoint.Advise(helper1, out num1);
                helper1.m_dwCookie = num1;
                helper1.m_OnAudioInAutoStopDelegate = value;
                this.m_aEventSinkHelpers.Add(helper1);
            }
        }

        /// <summary>
        /// Finds and unadvises the OnAudioInAutoStop helper whose delegate equals value. A null
        /// list, a search with no match and a non-matching value all return without error.
        /// </summary>
        public void remove_OnAudioInAutoStop(_DElneTec3Events_OnAudioInAutoStopEventHandler value)
        {
            lock (this)
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int num1 = this.m_aEventSinkHelpers.Count;
                    int num2 = 0;
                    if (0 < num1)
                    {
                        do
                        {
                            _DElneTec3Events_SinkHelper helper1 = (_DElneTec3Events_SinkHelper)this.m_aEventSinkHelpers[num2];
                            if ((helper1.m_OnAudioInAutoStopDelegate != null) && helper1.m_OnAudioInAutoStopDelegate.Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(num2);
                                this.m_ConnectionPoint.Unadvise(helper1.m_dwCookie);
                                if (num1 <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            num2++;
                        }
                        while (num2 < num1);
                    }
                }
            }
        }

        /// <summary>
        /// Subscribes an OnWmLBtnUp handler by creating, advising and listing a new helper, all
        /// while holding the instance lock.
        /// </summary>
        public void add_OnWmLBtnUp(_DElneTec3Events_OnWmLBtnUpEventHandler value)
        {
            lock (this)
            {
                if (null == this.m_ConnectionPoint)
                {
                    this.Init();
                }
                _DElneTec3Events_SinkHelper helper1 = new _DElneTec3Events_SinkHelper();
                int num1 = 0;
                this.m_ConnectionPoint.Advise(helper1, out num1);
                helper1.m_dwCookie = num1;
                helper1.m_OnWmLBtnUpDelegate = value;
                this.m_aEventSinkHelpers.Add(helper1);
            }
        }

        /// <summary>
        /// Removes one OnWmLBtnUp subscription. The match uses the OnWmLBtnUp field only, so
        /// removing here never affects a MouseDown or DblClick helper.
        /// </summary>
        public void remove_OnWmLBtnUp(_DElneTec3Events_OnWmLBtnUpEventHandler value)
        {
            lock (this)
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int num1 = this.m_aEventSinkHelpers.Count;
                    int num2 = 0;
                    if (0 < num1)
                    {
                        do
                        {
                            _DElneTec3Events_SinkHelper helper1 = (_DElneTec3Events_SinkHelper)this.m_aEventSinkHelpers[num2];
                            if ((helper1.m_OnWmLBtnUpDelegate != null) && helper1.m_OnWmLBtnUpDelegate.Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(num2);
                                this.m_ConnectionPoint.Unadvise(helper1.m_dwCookie);
                                if (num1 <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            num2++;
                        }
                        while (num2 < num1);
                    }
                }
            }
        }

        /// <summary>
        /// Registers an OnEKB200Msg handler. If the connection point was released by an earlier
        /// removal, Init looks it up again from the container kept since construction.
        /// </summary>
        public void add_OnEKB200Msg(_DElneTec3Events_OnEKB200MsgEventHandler value)
        {
            lock (this)
            {
                if (null == this.m_ConnectionPoint)
                {
                    this.Init();
                }
                _DElneTec3Events_SinkHelper helper1 = new _DElneTec3Events_SinkHelper();
                int num1 = 0;
                this.m_ConnectionPoint.Advise(helper1, out num1);
                helper1.m_dwCookie = num1;
                helper1.m_OnEKB200MsgDelegate = value;
                this.m_aEventSinkHelpers.Add(helper1);
            }
        }

        /// <summary>
        /// Unsubscribes one OnEKB200Msg handler. Example: the list holds only [EKB200Msg E], so
        /// num1 is 1. After RemoveAt and Unadvise the wrapper is released, and a later
        /// add_OnEKB200Msg will call Init again.
        /// </summary>
        public void remove_OnEKB200Msg(_DElneTec3Events_OnEKB200MsgEventHandler value)
        {
            lock (this)
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int num1 = this.m_aEventSinkHelpers.Count;
                    int num2 = 0;
                    if (0 < num1)
                    {
                        do
                        {
                            _DElneTec3Events_SinkHelper helper1 = (_DElneTec3Events_SinkHelper)this.m_aEventSinkHelpers[num2];
                            if ((helper1.m_OnEKB200MsgDelegate != null) && helper1.m_OnEKB200MsgDelegate.Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(num2);
                                this.m_ConnectionPoint.Unadvise(helper1.m_dwCookie);
                                if (num1 <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            num2++;
                        }
                        while (num2 < num1);
                    }
                }
            }
        }

        /// <summary>
        /// Adds an OnUpnpDeviceList subscription. Each successful add raises the list count by one,
        /// and each removal that finds a match lowers it by one.
        /// </summary>
        public void add_OnUpnpDeviceList(_DElneTec3Events_OnUpnpDeviceListEventHandler value)
        {
            lock (this)
            {
                if (null == this.m_ConnectionPoint)
                {
                    this.Init();
                }
                _DElneTec3Events_SinkHelper helper1 = new _DElneTec3Events_SinkHelper();
                int num1 = 0;
                this.m_ConnectionPoint.Advise(helper1, out num1);
                helper1.m_dwCookie = num1;
                helper1.m_OnUpnpDeviceListDelegate = value;
                this.m_aEventSinkHelpers.Add(helper1);
            }
        }

        /// <summary>
        /// Searches from index 0 upward and removes at the matched index, so entries after it shift
        /// down by one. Because the loop stops there, the shift never causes an entry to be
        /// skipped.
        /// </summary>
        public void remove_OnUpnpDeviceList(_DElneTec3Events_OnUpnpDeviceListEventHandler value)
        {
            lock (this)
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int num1 = this.m_aEventSinkHelpers.Count;
                    int num2 = 0;
                    if (0 < num1)
                    {
                        do
                        {
                            _DElneTec3Events_SinkHelper helper1 = (_DElneTec3Events_SinkHelper)this.m_aEventSinkHelpers[num2];
                            if ((helper1.m_OnUpnpDeviceListDelegate != null) && helper1.m_OnUpnpDeviceListDelegate.Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(num2);
                                this.m_ConnectionPoint.Unadvise(helper1.m_dwCookie);
                                if (num1 <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            num2++;
                        }
                        while (num2 < num1);
                    }
                }
            }
        }

        /// <summary>
        /// Subscribes an OnNevioAskOverWrite handler with its own helper and cookie. The accessor
        /// returns once the helper is listed.
        /// </summary>
        public void add_OnNevioAskOverWrite(_DElneTec3Events_OnNevioAskOverWriteEventHandler value)
        {
            lock (this)
            {
                if (null == this.m_ConnectionPoint)
                {
                    this.Init();
                }
                _DElneTec3Events_SinkHelper helper1 = new _DElneTec3Events_SinkHelper();
                int num1 = 0;
                this.m_ConnectionPoint.Advise(helper1, out num1);
                helper1.m_dwCookie = num1;
                helper1.m_OnNevioAskOverWriteDelegate = value;
                this.m_aEventSinkHelpers.Add(helper1);
            }
        }

        /// <summary>
        /// Unadvises one OnNevioAskOverWrite helper. Example: the list holds [A, B], both for this
        /// event with equal delegates. Index 0 matches, so A is removed and unadvised while B stays
        /// advised, and a second call is needed to remove B.
        /// </summary>
        public void remove_OnNevioAskOverWrite(_DElneTec3Events_OnNevioAskOverWriteEventHandler value)
        {
            lock (this)
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int num1 = this.m_aEventSinkHelpers.Count;
                    int num2 = 0;
                    if (0 < num1)
                    {
                        do
                        {
                            _DElneTec3Events_SinkHelper helper1 = (_DElneTec3Events_SinkHelper)this.m_aEventSinkHelpers[num2];
                            if ((helper1.m_OnNevioAskOverWriteDelegate != null) && helper1.m_OnNevioAskOverWriteDelegate.Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(num2);
                                this.m_ConnectionPoint.Unadvise(helper1.m_dwCookie);
                                if (num1 <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            num2++;
                        }
                        while (num2 < num1);
                    }
                }
            }
        }

        /// <summary>
        /// Registers an OnProbeDeviceResponse handler. Advise takes the helper as a plain object,
        /// and the connection point decides whether to accept it as a sink; a refusal surfaces as
        /// an exception from Advise.
        /// </summary>
        public void add_OnProbeDeviceResponse(_DElneTec3Events_OnProbeDeviceResponseEventHandler value)
        {
            lock (this)
            {
                if (null == this.m_ConnectionPoint)
                {
                    this.Init();
                }
                _DElneTec3Events_SinkHelper helper1 = new _DElneTec3Events_SinkHelper();
                int num1 = 0;
                this.m_ConnectionPoint.Advise(helper1, out num1);
                helper1.m_dwCookie = num1;
                helper1.m_OnProbeDeviceResponseDelegate = value;
                this.m_aEventSinkHelpers.Add(helper1);
            }
        }

        /// <summary>
        /// Removes one OnProbeDeviceResponse subscription. Matching uses Equals on the stored
        /// delegate, so the exact instance passed to add need not be reused as long as the one
        /// passed here is equal.
        /// </summary>
        public void remove_OnProbeDeviceResponse(_DElneTec3Events_OnProbeDeviceResponseEventHandler value)
        {
            lock (this)
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int num1 = this.m_aEventSinkHelpers.Count;
                    int num2 = 0;
                    if (0 < num1)
                    {
                        do
                        {
                            _DElneTec3Events_SinkHelper helper1 = (_DElneTec3Events_SinkHelper)this.m_aEventSinkHelpers[num2];
                            if ((helper1.m_OnProbeDeviceResponseDelegate != null) && helper1.m_OnProbeDeviceResponseDelegate.Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(num2);
                                this.m_ConnectionPoint.Unadvise(helper1.m_dwCookie);
                                if (num1 <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            num2++;
                        }
                        while (num2 < num1);
                    }
                }
            }
        }

        /// <summary>
        /// Adds an OnAutoTrack subscription. The provider itself is never advised, only helpers
        /// are, one per subscription, so the provider's job here is keeping track of cookies.
        /// </summary>
        public void add_OnAutoTrack(_DElneTec3Events_OnAutoTrackEventHandler value)
        {
            lock (this)
            {
                if (null == this.m_ConnectionPoint)
                {
                    this.Init();
                }
                _DElneTec3Events_SinkHelper helper1 = new _DElneTec3Events_SinkHelper();
                int num1 = 0;
                this.m_ConnectionPoint.Advise(helper1, out num1);
                helper1.m_dwCookie = num1;
                helper1.m_OnAutoTrackDelegate = value;
                this.m_aEventSinkHelpers.Add(helper1);
            }
        }

        /// <summary>
        /// Cancels one OnAutoTrack subscription. Example: three helpers exist and the only
        /// OnAutoTrack one is last. num2 advances 0, 1, 2, the match at 2 is removed, and two
        /// helpers remain, keeping the connection point.
        /// </summary>
        public void remove_OnAutoTrack(_DElneTec3Events_OnAutoTrackEventHandler value)
        {
            lock (this)
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int num1 = this.m_aEventSinkHelpers.Count;
                    int num2 = 0;
                    if (0 < num1)
                    {
                        do
                        {
                            _DElneTec3Events_SinkHelper helper1 = (_DElneTec3Events_SinkHelper)this.m_aEventSinkHelpers[num2];
                            if ((helper1.m_OnAutoTrackDelegate != null) && helper1.m_OnAutoTrackDelegate.Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(num2);
                                this.m_ConnectionPoint.Unadvise(helper1.m_dwCookie);
                                if (num1 <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            num2++;
                        }
                        while (num2 < num1);
                    }
                }
            }
        }

        /// <summary>
        /// Subscribes an OnVideoLoss handler. The lock is held across the Advise call, so other add
        /// and remove calls on this provider wait until the connection point returns.
        /// </summary>
        public void add_OnVideoLoss(_DElneTec3Events_OnVideoLossEventHandler value)
        {
            lock (this)
            {
                if (null == this.m_ConnectionPoint)
                {
                    this.Init();
                }
                _DElneTec3Events_SinkHelper helper1 = new _DElneTec3Events_SinkHelper();
                int num1 = 0;
                this.m_ConnectionPoint.Advise(helper1, out num1);
                helper1.m_dwCookie = num1;
                helper1.m_OnVideoLossDelegate = value;
                this.m_aEventSinkHelpers.Add(helper1);
            }
        }

        /// <summary>
        /// Removes one OnVideoLoss subscription. Unadvise is called with the cookie Advise returned
        /// for that same helper, so other registrations on the connection point are unaffected.
        /// </summary>
        public void remove_OnVideoLoss(_DElneTec3Events_OnVideoLossEventHandler value)
        {
            lock (this)
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int num1 = this.m_aEventSinkHelpers.Count;
                    int num2 = 0;
                    if (0 < num1)
                    {
                        do
                        {
                            _DElneTec3Events_SinkHelper helper1 = (_DElneTec3Events_SinkHelper)this.m_aEventSinkHelpers[num2];
                            if ((helper1.m_OnVideoLossDelegate != null) && helper1.m_OnVideoLossDelegate.Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(num2);
                                this.m_ConnectionPoint.Unadvise(helper1.m_dwCookie);
                                if (num1 <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            num2++;
                        }
                        while (num2 < num1);
                    }
                }
            }
        }

        /// <summary>
        /// Registers an OnAskCloseStream handler. The helper list keeps each helper referenced from
        /// managed code for as long as it stays subscribed.
        /// </summary>
        public void add_OnAskCloseStream(_DElneTec3Events_OnAskCloseStreamEventHandler value)
        {
            lock (this)
            {
                if (null == this.m_ConnectionPoint)
                {
                    this.Init();
                }
                _DElneTec3Events_SinkHelper helper1 = new _DElneTec3Events_SinkHelper();
                int num1 = 0;
                this.m_ConnectionPoint.Advise(helper1, out num1);
                helper1.m_dwCookie = num1;
                helper1.m_OnAskCloseStreamDelegate = value;
                this.m_aEventSinkHelpers.Add(helper1);
            }
        }

        /// <summary>
        /// Drops the first OnAskCloseStream helper equal to value. Example: the list holds
        /// [AskCloseStream C, PingResult P], so num1 is 2. C matches at index 0, P moves to index
        /// 0, and the loop stops.
        /// </summary>
        public void remove_OnAskCloseStream(_DElneTec3Events_OnAskCloseStreamEventHandler value)
        {
            lock (this)
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int num1 = this.m_aEventSinkHelpers.Count;
                    int num2 = 0;
                    if (0 < num1)
                    {
                        do
                        {
                            _DElneTec3Events_SinkHelper helper1 = (_DElneTec3Events_SinkHelper)this.m_aEventSinkHelpers[num2];
                            if ((helper1.m_OnAskCloseStreamDelegate != null) && helper1.m_OnAskCloseStreamDelegate.Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(num2);
                                this.m_ConnectionPoint.Unadvise(helper1.m_dwCookie);
                                if (num1 <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            num2++;
                        }
                        while (num2 < num1);
                    }
                }
            }
        }

        /// <summary>
        /// Adds an OnPingResult subscription. Every add appends a new entry, so list order records
        /// the order of subscription across all events.
        /// </summary>
        public void add_OnPingResult(_DElneTec3Events_OnPingResultEventHandler value)
        {
            lock (this)
            {
                if (null == this.m_ConnectionPoint)
                {
                    this.Init();
                }
                _DElneTec3Events_SinkHelper helper1 = new _DElneTec3Events_SinkHelper();
                int num1 = 0;
                this.m_ConnectionPoint.Advise(helper1, out num1);
                helper1.m_dwCookie = num1;
                helper1.m_OnPingResultDelegate = value;
                this.m_aEventSinkHelpers.Add(helper1);
            }
        }

        /// <summary>
        /// Unsubscribes one OnPingResult handler. The teardown test uses the count read before the
        /// loop, so it reflects the list as it was when the search began.
        /// </summary>
        public void remove_OnPingResult(_DElneTec3Events_OnPingResultEventHandler value)
        {
            lock (this)
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int num1 = this.m_aEventSinkHelpers.Count;
                    int num2 = 0;
                    if (0 < num1)
                    {
                        do
                        {
                            _DElneTec3Events_SinkHelper helper1 = (_DElneTec3Events_SinkHelper)this.m_aEventSinkHelpers[num2];
                            if ((helper1.m_OnPingResultDelegate != null) && helper1.m_OnPingResultDelegate.Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(num2);
                                this.m_ConnectionPoint.Unadvise(helper1.m_dwCookie);
                                if (num1 <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            num2++;
                        }
                        while (num2 < num1);
                    }
                }
            }
        }

        /// <summary>
        /// Registers a DblClick handler. Init is skipped whenever a connection point is already
        /// held, so the lookup happens once each time subscribing starts from empty.
        /// </summary>
        public void add_DblClick(_DElneTec3Events_DblClickEventHandler value)
        {
            lock (this)
            {
                if (null == this.m_ConnectionPoint)
                {
                    this.Init();
                }
                _DElneTec3Events_SinkHelper helper1 = new _DElneTec3Events_SinkHelper();
                int num1 = 0;
                this.m_ConnectionPoint.Advise(helper1, out num1);
                helper1.m_dwCookie = num1;
                helper1.m_DblClickDelegate = value;
                this.m_aEventSinkHelpers.Add(helper1);
            }
        }

        /// <summary>
        /// Removes one DblClick subscription. Example: two DblClick helpers hold different
        /// delegates D1 and D2. Removing D2 skips index 0 and removes index 1, and the connection
        /// point is kept since num1 was 2.
        /// </summary>
        public void remove_DblClick(_DElneTec3Events_DblClickEventHandler value)
        {
            lock (this)
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int num1 = this.m_aEventSinkHelpers.Count;
                    int num2 = 0;
                    if (0 < num1)
                    {
                        do
                        {
                            _DElneTec3Events_SinkHelper helper1 = (_DElneTec3Events_SinkHelper)this.m_aEventSinkHelpers[num2];
                            if ((helper1.m_DblClickDelegate != null) && helper1.m_DblClickDelegate.Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(num2);
                                this.m_ConnectionPoint.Unadvise(helper1.m_dwCookie);
                                if (num1 <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            num2++;
                        }
                        while (num2 < num1);
                    }
                }
            }
        }

        /// <summary>
        /// Adds an OnRtspStreamLoss subscription. It is independent of OnMultiRtspStrmLoss
        /// subscriptions, since each uses its own helper field and delegate type.
        /// </summary>
        public void add_OnRtspStreamLoss(_DElneTec3Events_OnRtspStreamLossEventHandler value)
        {
            lock (this)
            {
                if (null == this.m_ConnectionPoint)
                {
                    this.Init();
                }
                _DElneTec3Events_SinkHelper helper1 = new _DElneTec3Events_SinkHelper();
                int num1 = 0;
                this.m_ConnectionPoint.Advise(helper1, out num1);
                helper1.m_dwCookie = num1;
                helper1.m_OnRtspStreamLossDelegate = value;
                this.m_aEventSinkHelpers.Add(helper1);
            }
        }

        /// <summary>
        /// Finds the OnRtspStreamLoss helper for value and unadvises it. A second call with the
        /// same value, after the only matching helper is gone, finds nothing and returns.
        /// </summary>
        public void remove_OnRtspStreamLoss(_DElneTec3Events_OnRtspStreamLossEventHandler value)
        {
            lock (this)
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int num1 = this.m_aEventSinkHelpers.Count;
                    int num2 = 0;
                    if (0 < num1)
                    {
                        do
                        {
                            _DElneTec3Events_SinkHelper helper1 = (_DElneTec3Events_SinkHelper)this.m_aEventSinkHelpers[num2];
                            if ((helper1.m_OnRtspStreamLossDelegate != null) && helper1.m_OnRtspStreamLossDelegate.Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(num2);
                                this.m_ConnectionPoint.Unadvise(helper1.m_dwCookie);
                                if (num1 <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            num2++;
                        }
                        while (num2 < num1);
                    }
                }
            }
        }

        /// <summary>
        /// Subscribes an OnGetJpgfile4MotionRet handler through a newly advised helper appended to
        /// the shared list.
        /// </summary>
        public void add_OnGetJpgfile4MotionRet(_DElneTec3Events_OnGetJpgfile4MotionRetEventHandler value)
        {
            lock (this)
            {
                if (null == this.m_ConnectionPoint)
                {
                    this.Init();
                }
                _DElneTec3Events_SinkHelper helper1 = new _DElneTec3Events_SinkHelper();
                int num1 = 0;
                this.m_ConnectionPoint.Advise(helper1, out num1);
                helper1.m_dwCookie = num1;
                helper1.m_OnGetJpgfile4MotionRetDelegate = value;
                this.m_aEventSinkHelpers.Add(helper1);
            }
        }

        /// <summary>
        /// Removes one OnGetJpgfile4MotionRet subscription. Example: the list holds [X, Y, Z] and
        /// only Z matches. Three comparisons run, Z is removed, and the connection point stays with
        /// two helpers.
        /// </summary>
        public void remove_OnGetJpgfile4MotionRet(_DElneTec3Events_OnGetJpgfile4MotionRetEventHandler value)
        {
            lock (this)
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int num1 = this.m_aEventSinkHelpers.Count;
                    int num2 = 0;
                    if (0 < num1)
                    {
                        do
                        {
                            _DElneTec3Events_SinkHelper helper1 = (_DElneTec3Events_SinkHelper)this.m_aEventSinkHelpers[num2];
                            if ((helper1.m_OnGetJpgfile4MotionRetDelegate != null) && helper1.m_OnGetJpgfile4MotionRetDelegate.Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(num2);
                                this.m_ConnectionPoint.Unadvise(helper1.m_dwCookie);
                                if (num1 <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            num2++;
                        }
                        while (num2 < num1);
                    }
                }
            }
        }

        /// <summary>
        /// Registers an OnRecStatus handler. The connection point field is read after Init, so on
        /// the first add it refers to the point just found.
        /// </summary>
        public void add_OnRecStatus(_DElneTec3Events_OnRecStatusEventHandler value)
        {
            lock (this)
            {
                if (null == this.m_ConnectionPoint)
                {
                    this.Init();
                }
                _DElneTec3Events_SinkHelper helper1 = new _DElneTec3Events_SinkHelper();
                int num1 = 0;
                this.m_ConnectionPoint.Advise(helper1, out num1);
                helper1.m_dwCookie = num1;
                helper1.m_OnRecStatusDelegate = value;
                this.m_aEventSinkHelpers.Add(helper1);
            }
        }

        /// <summary>
        /// Unadvises the first OnRecStatus helper equal to value. Other helpers keep their cookies,
        /// and those that followed it shift down by one position.
        /// </summary>
        public void remove_OnRecStatus(_DElneTec3Events_OnRecStatusEventHandler value)
        {
            lock (this)
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int num1 = this.m_aEventSinkHelpers.Count;
                    int num2 = 0;
                    if (0 < num1)
                    {
                        do
                        {
                            _DElneTec3Events_SinkHelper helper1 = (_DElneTec3Events_SinkHelper)this.m_aEventSinkHelpers[num2];
                            if ((helper1.m_OnRecStatusDelegate != null) && helper1.m_OnRecStatusDelegate.Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(num2);
                                this.m_ConnectionPoint.Unadvise(helper1.m_dwCookie);
                                if (num1 <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            num2++;
                        }
                        while (num2 < num1);
                    }
                }
            }
        }

        /// <summary>
        /// Adds an OnWheelZoom subscription. The connection point is created on demand and held
        /// until all subscriptions of every event are removed.
        /// </summary>
        public void add_OnWheelZoom(_DElneTec3Events_OnWheelZoomEventHandler value)
        {
            lock (this)
            {
                if (null == this.m_ConnectionPoint)
                {
                    this.Init();
                }
                _DElneTec3Events_SinkHelper helper1 = new _DElneTec3Events_SinkHelper();
                int num1 = 0;
                this.m_ConnectionPoint.Advise(helper1, out num1);
                helper1.m_dwCookie = num1;
                helper1.m_OnWheelZoomDelegate = value;
                this.m_aEventSinkHelpers.Add(helper1);
            }
        }

        /// <summary>
        /// Removes one OnWheelZoom subscription. Example: the list holds only [W] and W equals
        /// value, so num1 is 1. W is removed and unadvised, Marshal.ReleaseComObject runs, and both
        /// fields are reset to null.
        /// </summary>
        public void remove_OnWheelZoom(_DElneTec3Events_OnWheelZoomEventHandler value)
        {
            lock (this)
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int num1 = this.m_aEventSinkHelpers.Count;
                    int num2 = 0;
                    if (0 < num1)
                    {
                        do
                        {
                            _DElneTec3Events_SinkHelper helper1 = (_DElneTec3Events_SinkHelper)this.m_aEventSinkHelpers[num2];
                            if ((helper1.m_OnWheelZoomDelegate != null) && helper1.m_OnWheelZoomDelegate.Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(num2);
                                this.m_ConnectionPoint.Unadvise(helper1.m_dwCookie);
                                if (num1 <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            num2++;
                        }
                        while (num2 < num1);
                    }
                }
            }
        }

        /// <summary>
        /// Subscribes an OnDebugInfo handler. The remove accessor needs the helper's cookie, so the
        /// helper is listed only after the cookie is stored.
        /// </summary>
        public void add_OnDebugInfo(_DElneTec3Events_OnDebugInfoEventHandler value)
        {
            lock (this)
            {
                if (null == this.m_ConnectionPoint)
                {
                    this.Init();
                }
                _DElneTec3Events_SinkHelper helper1 = new _DElneTec3Events_SinkHelper();
                int num1 = 0;
                this.m_ConnectionPoint.Advise(helper1, out num1);
                helper1.m_dwCookie = num1;
                helper1.m_OnDebugInfoDelegate = value;
                this.m_aEventSinkHelpers.Add(helper1);
            }
        }

        /// <summary>
        /// Searches for the OnDebugInfo delegate equal to value. Helpers whose OnDebugInfo field is
        /// unset are passed over by the null check.
        /// </summary>
        public void remove_OnDebugInfo(_DElneTec3Events_OnDebugInfoEventHandler value)
        {
            lock (this)
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int num1 = this.m_aEventSinkHelpers.Count;
                    int num2 = 0;
                    if (0 < num1)
                    {
                        do
                        {
                            _DElneTec3Events_SinkHelper helper1 = (_DElneTec3Events_SinkHelper)this.m_aEventSinkHelpers[num2];
                            if ((helper1.m_OnDebugInfoDelegate != null) && helper1.m_OnDebugInfoDelegate.Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(num2);
                                this.m_ConnectionPoint.Unadvise(helper1.m_dwCookie);
                                if (num1 <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            num2++;
                        }
                        while (num2 < num1);
                    }
                }
            }
        }

        /// <summary>
        /// Registers an OnPlaybackStatus handler, kept separate from OnPlaybackEnd ones: each has
        /// its own helper field and is removed only through its own accessor.
        /// </summary>
        public void add_OnPlaybackStatus(_DElneTec3Events_OnPlaybackStatusEventHandler value)
        {
            lock (this)
            {
                if (null == this.m_ConnectionPoint)
                {
                    this.Init();
                }
                _DElneTec3Events_SinkHelper helper1 = new _DElneTec3Events_SinkHelper();
                int num1 = 0;
                this.m_ConnectionPoint.Advise(helper1, out num1);
                helper1.m_dwCookie = num1;
                helper1.m_OnPlaybackStatusDelegate = value;
                this.m_aEventSinkHelpers.Add(helper1);
            }
        }

        /// <summary>
        /// Removes one OnPlaybackStatus subscription. Example: four helpers exist and value is not
        /// among them. num2 runs from 0 to 3, the while test fails at 4, and nothing is removed or
        /// unadvised.
        /// </summary>
        public void remove_OnPlaybackStatus(_DElneTec3Events_OnPlaybackStatusEventHandler value)
        {
            lock (this)
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int num1 = this.m_aEventSinkHelpers.Count;
                    int num2 = 0;
                    if (0 < num1)
                    {
                        do
                        {
                            _DElneTec3Events_SinkHelper helper1 = (_DElneTec3Events_SinkHelper)this.m_aEventSinkHelpers[num2];
                            if ((helper1.m_OnPlaybackStatusDelegate != null) && helper1.m_OnPlaybackStatusDelegate.Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(num2);
                                this.m_ConnectionPoint.Unadvise(helper1.m_dwCookie);
                                if (num1 <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            num2++;
                        }
                        while (num2 < num1);
                    }
                }
            }
        }

        /// <summary>
        /// Adds an OnFanFail subscription with the same create, advise and record sequence every
        /// add accessor here follows.
        /// </summary>
        public void add_OnFanFail(_DElneTec3Events_OnFanFailEventHandler value)
        {
            lock (this)
            {
                if (null == this.m_ConnectionPoint)
                {
                    this.Init();
                }
                _DElneTec3Events_SinkHelper helper1 = new _DElneTec3Events_SinkHelper();
                int num1 = 0;
                this.m_ConnectionPoint.Advise(helper1, out num1);
                helper1.m_dwCookie = num1;
                helper1.m_OnFanFailDelegate = value;
                this.m_aEventSinkHelpers.Add(helper1);
            }
        }

        /// <summary>
        /// Unsubscribes one OnFanFail handler. If this was the last helper in the list, the
        /// connection point is released here, and the next add on any event performs a fresh
        /// lookup.
        /// </summary>
        public void remove_OnFanFail(_DElneTec3Events_OnFanFailEventHandler value)
        {
            lock (this)
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int num1 = this.m_aEventSinkHelpers.Count;
                    int num2 = 0;
                    if (0 < num1)
                    {
                        do
                        {
                            _DElneTec3Events_SinkHelper helper1 = (_DElneTec3Events_SinkHelper)this.m_aEventSinkHelpers[num2];
                            if ((helper1.m_OnFanFailDelegate != null) && helper1.m_OnFanFailDelegate.Equals(value))
                            {
                                this.m_aEventSinkHelpers.RemoveAt(num2);
                                this.m_ConnectionPoint.Unadvise(helper1.m_dwCookie);
                                if (num1 <= 1)
                                {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            num2++;
                        }
                        while (num2 < num1);
                    }
                }
            }
        }

        /// <summary>
        /// Keeps the container for later lookups without touching the connection point; nothing is
        /// advised until the first add. The cast throws at construction if container does not
        /// implement IConnectionPointContainer.
        /// </summary>
        public _DElneTec3Events_EventProvider(object container)
        {
            this.m_ConnectionPointContainer = (IConnectionPointContainer)container;
        }

        /// <summary>
        /// Runs the object's finalization logic directly, then tells the runtime not to finalize
        /// the object again.
        /// </summary>
        public void Dispose()
        {
            // MethodInfo.Invoke on a virtual method dispatches to the override of the instance's
            // runtime type. This runs whatever Finalize this object has, or object's own if there
            // is no override.
            typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).Invoke(this, null);
            // If the type declares a finalizer, without this call the garbage collector would run
            // Finalize a second time on an object that has already run it.
            GC.SuppressFinalize(this);
        }
    }
}
