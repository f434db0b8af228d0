/*
 * Connects COM connection-point events to managed delegates. Each add_ method subscribes one
 * handler: it creates a new sink helper, advises that helper on a single connection point and
 * records it in a list. Each remove_ method finds the matching helper, unadvises it and drops it
 * from the list. The connection point is looked up lazily, through the container given to the
 * constructor, on the first add and on the first add after the list has emptied. It is released
 * again when the last helper of any event kind is removed. Every add and remove method shares that
 * one list and connection point, and they serialize on a lock taken on the instance itself.
 */
#pragma warning disable 1591

namespace DaltaVik {
    
    
    /// <summary>
    /// DaltaVik._DElneTec2Events_EventProvider
    /// </summary>
    internal sealed partial class _DElneTec2Events_EventProvider : _DElneTec2Events_Event, global::System.IDisposable {
        
        /// <summary>
        /// Set only by the constructor. Init asks this container for the connection point each time
        /// the provider goes from no subscribers to one, so the container must stay usable for the
        /// provider's whole lifetime.
        /// </summary>
        private global::System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
        
        /// <summary>
        /// Holds one sink helper for each successful add, across all 32 event kinds, in a single
        /// list. It is null before the first add and again after the last remove, always in step
        /// with m_ConnectionPoint.
        /// </summary>
        private global::System.Collections.ArrayList m_aEventSinkHelpers;
        
        /// <summary>
        /// Null means no subscription is active. The add methods test this field, not the list, to
        /// decide whether Init must run first.
        /// </summary>
        private global::System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
        
        /// <summary>
        /// Looks up the connection point for the event interface named by the GUID below and starts
        /// a new, empty helper list. Callers hold the instance lock and call this only while
        /// m_ConnectionPoint is null. If FindConnectionPoint throws, neither field is assigned, so
        /// m_ConnectionPoint stays null and the next add simply tries again.
        /// </summary>
        private void Init() {
            global::System.Runtime.InteropServices.ComTypes.IConnectionPoint pCP = null;
            // The interface ID must be passed by ref to match the COM signature, which needs a
            // variable, so it is built into a local first.
            System.Guid tmp_Guid = new System.Guid(new byte[] { 60, 230, 172, 71, 88, 80, 59, 72, 164, 81, 138, 63, 170, 246, 134, 226 });
            this.m_ConnectionPointContainer.FindConnectionPoint(ref tmp_Guid, out pCP);
            this.m_ConnectionPoint = ((global::System.Runtime.InteropServices.ComTypes.IConnectionPoint)(pCP));
            // A new list is created even when an earlier one was dropped by a remove. Helpers
            // advised on a released connection point therefore never sit beside helpers advised on
            // this one.
            this.m_aEventSinkHelpers = new global::System.Collections.ArrayList();
        }
        
        /// <summary>
        /// OnGetJpgfile4MotionRet
        /// </summary>
        public void add_OnGetJpgfile4MotionRet(_DElneTec2Events_OnGetJpgfile4MotionRetEventHandler handler) {
			// The lock is on this instance and is shared by every add and remove method here. The
			// null test, Init, Advise and the list update therefore act as one step, and the
			// finally block releases the lock even if Init or Advise throws.
			System.Threading.Monitor.Enter(this);
			try {
                // True on the very first subscription, and again after a remove emptied the list
                // and released the connection point.
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                // Each handler gets its own helper and its own connection. Three handlers
                // subscribed to any mix of events mean three Advise calls and three separate
                // cookies.
                _DElneTec2Events_SinkHelper helper = new _DElneTec2Events_SinkHelper();
                int cookie = 0;
                // Advise registers the helper as a sink of the connection point and returns the
                // cookie that identifies this connection. If it throws, nothing below runs and the
                // list is left unchanged.
                this.m_ConnectionPoint.Advise(helper, out cookie);
                // The cookie is kept on the helper because the matching remove method needs it to
                // call Unadvise.
                helper.m_dwCookie = cookie;
                // This method fills only the OnGetJpgfile4MotionRet slot. Each remove method tests
                // its own slot against null before comparing, so helpers made for other events are
                // passed over.
                helper.m_OnGetJpgfile4MotionRetDelegate = handler;
                // Recording the helper is what lets a later remove find it by delegate and recover
                // its cookie.
                this.m_aEventSinkHelpers.Add(helper);
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnGetJpgfile4MotionRet
        /// </summary>
        public void remove_OnGetJpgfile4MotionRet(_DElneTec2Events_OnGetJpgfile4MotionRetEventHandler handler) {
			// Takes the same instance lock as the add methods, so a remove cannot interleave with
			// an Init or an Advise running on another thread.
			System.Threading.Monitor.Enter(this);
			try {
                // A null list means nothing has been subscribed since construction, or the last
                // helper has already been removed. The call then does nothing.
                if ((this.m_aEventSinkHelpers != null)) {
                    // The count is read once, before any removal. Because the loop breaks right
                    // after a match, this stale value is never used to index past the end.
                    int wCnt = this.m_aEventSinkHelpers.Count;
                    int wIdx = 0;
                    // The loop has only a condition. The index is stepped by hand at the bottom,
                    // so it stays put on the iteration that matches and breaks out.
                    for (
                    ; (wIdx < wCnt); 
                    ) {
                        // The list is shared by all event kinds, so this may be a helper for a
                        // different event. The null test below skips those.
                        _DElneTec2Events_SinkHelper helper = ((_DElneTec2Events_SinkHelper)(this.m_aEventSinkHelpers[wIdx]));
                        // Delegate equality compares target and method. A new delegate built from
                        // the same method and object as the subscribed one is found. If duplicates
                        // exist, the first one in list order is the one taken.
                        if (((helper.m_OnGetJpgfile4MotionRetDelegate != null) 
                                    && helper.m_OnGetJpgfile4MotionRetDelegate.Equals(handler))) {
                            // The helper leaves the list before Unadvise runs. If Unadvise throws,
                            // the helper is already gone and the finally block still releases the
                            // lock.
                            this.m_aEventSinkHelpers.RemoveAt(wIdx);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // wCnt is the count before removal, so 1 means the list is now empty
                            // across every event kind, not just this one. Example: one OnVideoInfo
                            // helper plus this one gives wCnt 2, so the connection point stays
                            // open after this removal.
                            if ((wCnt == 1)) {
                                // Releasing the connection point and nulling both fields returns
                                // the provider to its starting state. The next add of any event
                                // then runs Init again.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            // Only one helper is removed per call, so a handler that was added
                            // twice needs two removes.
                            break;
                        }
                        // The index advances only on a miss. With no match it reaches wCnt, and
                        // the method returns without changing anything.
                        wIdx = (wIdx + 1);
                    }
                }
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnVideoInfo
        /// </summary>
        public void add_OnVideoInfo(_DElneTec2Events_OnVideoInfoEventHandler handler) {
			// Enter and Exit are paired through try/finally, so an exception from Init or Advise
			// cannot leave the instance locked against the other accessors.
			System.Threading.Monitor.Enter(this);
			try {
                // Example: right after construction m_ConnectionPoint is null, so the first
                // OnVideoInfo subscription runs Init. A later subscription to any event finds the
                // field set and goes straight to Advise.
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _DElneTec2Events_SinkHelper helper = new _DElneTec2Events_SinkHelper();
                int cookie = 0;
                // Advise must come before the cookie is stored, because the cookie only exists
                // once Advise returns.
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnVideoInfoDelegate = handler;
                // Each successful add grows the shared list by exactly one helper, whatever the
                // event kind.
                this.m_aEventSinkHelpers.Add(helper);
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnVideoInfo
        /// </summary>
        public void remove_OnVideoInfo(_DElneTec2Events_OnVideoInfoEventHandler handler) {
			System.Threading.Monitor.Enter(this);
			try {
                // Calling remove before any add, or calling it again after the only helper was
                // removed, lands here with a null list and is a no-op.
                if ((this.m_aEventSinkHelpers != null)) {
                    int wCnt = this.m_aEventSinkHelpers.Count;
                    int wIdx = 0;
                    for (
                    ; (wIdx < wCnt); 
                    ) {
                        _DElneTec2Events_SinkHelper helper = ((_DElneTec2Events_SinkHelper)(this.m_aEventSinkHelpers[wIdx]));
                        // Helpers whose OnVideoInfo slot is null are passed over, so this remove
                        // never unadvises a connection made for another event.
                        if (((helper.m_OnVideoInfoDelegate != null) 
                                    && helper.m_OnVideoInfoDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(wIdx);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Example: three helpers with the OnVideoInfo one at index 2. wCnt is
                            // 3, so index 2 is removed and unadvised, this test fails, and the
                            // connection point stays open for the other two.
                            if ((wCnt == 1)) {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                        wIdx = (wIdx + 1);
                    }
                }
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnConnectionLoss
        /// </summary>
        public void add_OnConnectionLoss(_DElneTec2Events_OnConnectionLossEventHandler handler) {
			// Locking on the instance means any other code that locks this same provider object
			// also blocks these accessors until it lets go.
			System.Threading.Monitor.Enter(this);
			try {
                // m_ConnectionPoint, not the list, is the first-use flag. Init sets both together
                // and the removes clear both together.
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                // A new helper per call means that subscribing the same handler twice creates two
                // independent connections with separate cookies.
                _DElneTec2Events_SinkHelper helper = new _DElneTec2Events_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // The handler goes into the OnConnectionLoss slot only, which is the slot
                // remove_OnConnectionLoss searches.
                helper.m_OnConnectionLossDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnConnectionLoss
        /// </summary>
        public void remove_OnConnectionLoss(_DElneTec2Events_OnConnectionLossEventHandler handler) {
			System.Threading.Monitor.Enter(this);
			try {
                if ((this.m_aEventSinkHelpers != null)) {
                    // wCnt counts helpers of all kinds, so the loop may have to visit every entry
                    // before it finds an OnConnectionLoss match, or finds none.
                    int wCnt = this.m_aEventSinkHelpers.Count;
                    int wIdx = 0;
                    for (
                    ; (wIdx < wCnt); 
                    ) {
                        _DElneTec2Events_SinkHelper helper = ((_DElneTec2Events_SinkHelper)(this.m_aEventSinkHelpers[wIdx]));
                        if (((helper.m_OnConnectionLossDelegate != null) 
                                    && helper.m_OnConnectionLossDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(wIdx);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Arriving here with wCnt 1 means this helper was the provider's only
                            // subscription. The connection point is released at once rather than
                            // kept for later adds.
                            if ((wCnt == 1)) {
                                // ReleaseComObject drops the runtime wrapper's reference to the
                                // connection point. The field is nulled immediately afterwards so
                                // no later call uses the released wrapper.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                        wIdx = (wIdx + 1);
                    }
                }
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnReboot
        /// </summary>
        public void add_OnReboot(_DElneTec2Events_OnRebootEventHandler handler) {
			// Because the lock is shared, two threads subscribing at the same moment cannot both
			// see a null connection point and both run Init.
			System.Threading.Monitor.Enter(this);
			try {
                // If an earlier Init threw, this field is still null and the lookup is simply
                // retried here.
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _DElneTec2Events_SinkHelper helper = new _DElneTec2Events_SinkHelper();
                // The zero is only an initial value. Advise overwrites it through its out
                // parameter before it is read.
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // The OnReboot slot is filled after Advise has returned, together with the cookie,
                // while the lock is still held.
                helper.m_OnRebootDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnReboot
        /// </summary>
        public void remove_OnReboot(_DElneTec2Events_OnRebootEventHandler handler) {
			System.Threading.Monitor.Enter(this);
			try {
                // No helper list means no live connection point either, so there is nothing to
                // unadvise.
                if ((this.m_aEventSinkHelpers != null)) {
                    int wCnt = this.m_aEventSinkHelpers.Count;
                    int wIdx = 0;
                    for (
                    ; (wIdx < wCnt); 
                    ) {
                        _DElneTec2Events_SinkHelper helper = ((_DElneTec2Events_SinkHelper)(this.m_aEventSinkHelpers[wIdx]));
                        // A null handler never matches: a null stored slot fails the first test,
                        // and a delegate's Equals returns false when given null. Such a call
                        // removes nothing.
                        if (((helper.m_OnRebootDelegate != null) 
                                    && helper.m_OnRebootDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(wIdx);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Example: a single OnReboot helper gives wCnt 1. The helper is
                            // removed and unadvised, then the connection point is released and
                            // both fields go back to null.
                            if ((wCnt == 1)) {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            // Breaking here keeps the index valid. After RemoveAt the later
                            // entries shift down by one, and wCnt would overstate the remaining
                            // count.
                            break;
                        }
                        wIdx = (wIdx + 1);
                    }
                }
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnIPChange
        /// </summary>
        public void add_OnIPChange(_DElneTec2Events_OnIPChangeEventHandler handler) {
			// Advise is a COM call made while the lock is held, so a slow event source delays
			// every other add and remove on this provider until it returns.
			System.Threading.Monitor.Enter(this);
			try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _DElneTec2Events_SinkHelper helper = new _DElneTec2Events_SinkHelper();
                int cookie = 0;
                // The helper object, not the handler, is what the connection point holds. The
                // handler is reached only through the helper's OnIPChange slot.
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // A helper carries the delegate for exactly one event, so each helper in the list
                // belongs to exactly one add method.
                helper.m_OnIPChangeDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnIPChange
        /// </summary>
        public void remove_OnIPChange(_DElneTec2Events_OnIPChangeEventHandler handler) {
			System.Threading.Monitor.Enter(this);
			try {
                // Every remove method guards on the list rather than on m_ConnectionPoint, since
                // the two fields become null together.
                if ((this.m_aEventSinkHelpers != null)) {
                    int wCnt = this.m_aEventSinkHelpers.Count;
                    int wIdx = 0;
                    for (
                    ; (wIdx < wCnt); 
                    ) {
                        _DElneTec2Events_SinkHelper helper = ((_DElneTec2Events_SinkHelper)(this.m_aEventSinkHelpers[wIdx]));
                        // Only the OnIPChange slot of each helper is compared, so the same
                        // delegate object subscribed under another event name is left alone.
                        if (((helper.m_OnIPChangeDelegate != null) 
                                    && helper.m_OnIPChangeDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(wIdx);
                            // Unadvise uses the cookie saved at add time. The connection point
                            // knows each subscription by that cookie, not by the delegate.
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if ((wCnt == 1)) {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                        wIdx = (wIdx + 1);
                    }
                }
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnUpgrade
        /// </summary>
        public void add_OnUpgrade(_DElneTec2Events_OnUpgradeEventHandler handler) {
			System.Threading.Monitor.Enter(this);
			try {
                // After a full unsubscribe, a new OnUpgrade subscription passes this test and
                // looks the connection point up again through the container.
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                // Creating the helper before Advise means the sink object is complete when it is
                // registered. Only its cookie and delegate are filled in afterwards.
                _DElneTec2Events_SinkHelper helper = new _DElneTec2Events_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnUpgradeDelegate = handler;
                // The add happens last, so if Advise throws, no helper without a cookie is ever
                // left in the list.
                this.m_aEventSinkHelpers.Add(helper);
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnUpgrade
        /// </summary>
        public void remove_OnUpgrade(_DElneTec2Events_OnUpgradeEventHandler handler) {
			System.Threading.Monitor.Enter(this);
			try {
                // Safe to call with no prior subscription: a null list skips the whole search.
                if ((this.m_aEventSinkHelpers != null)) {
                    int wCnt = this.m_aEventSinkHelpers.Count;
                    int wIdx = 0;
                    for (
                    ; (wIdx < wCnt); 
                    ) {
                        _DElneTec2Events_SinkHelper helper = ((_DElneTec2Events_SinkHelper)(this.m_aEventSinkHelpers[wIdx]));
                        // Two separately created delegates for the same static method also compare
                        // equal, so either one can unsubscribe the other.
                        if (((helper.m_OnUpgradeDelegate != null) 
                                    && helper.m_OnUpgradeDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(wIdx);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // The test is on the pre-removal count, so it cannot be reached while
                            // another helper of any kind remains.
                            if ((wCnt == 1)) {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                // Dropping the list is what makes later removes no-ops until the
                                // next add rebuilds it through Init.
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                        wIdx = (wIdx + 1);
                    }
                }
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnAlarmMotion
        /// </summary>
        public void add_OnAlarmMotion(_DElneTec2Events_OnAlarmMotionEventHandler handler) {
			// Lock first, then the lazy lookup, so a thread that finds m_ConnectionPoint set can
			// rely on the list also being non-null.
			System.Threading.Monitor.Enter(this);
			try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _DElneTec2Events_SinkHelper helper = new _DElneTec2Events_SinkHelper();
                int cookie = 0;
                // Each OnAlarmMotion subscription costs one COM connection on the shared
                // connection point. Its cookie is distinct from the others while it stays advised.
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // The delegate is kept in the helper rather than on this provider, which holds
                // only the list of helpers.
                helper.m_OnAlarmMotionDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnAlarmMotion
        /// </summary>
        public void remove_OnAlarmMotion(_DElneTec2Events_OnAlarmMotionEventHandler handler) {
			System.Threading.Monitor.Enter(this);
			try {
                // When the last subscription of any kind has already gone, the list is null and
                // this remove ends at once.
                if ((this.m_aEventSinkHelpers != null)) {
                    int wCnt = this.m_aEventSinkHelpers.Count;
                    int wIdx = 0;
                    for (
                    ; (wIdx < wCnt); 
                    ) {
                        _DElneTec2Events_SinkHelper helper = ((_DElneTec2Events_SinkHelper)(this.m_aEventSinkHelpers[wIdx]));
                        // Delegate equality also covers multicast delegates: a combined handler
                        // matches only a delegate with the same invocation list.
                        if (((helper.m_OnAlarmMotionDelegate != null) 
                                    && helper.m_OnAlarmMotionDelegate.Equals(handler))) {
                            // Removal by index is used because the index is already known from the
                            // scan, which avoids a second search of the list.
                            this.m_aEventSinkHelpers.RemoveAt(wIdx);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Example: OnAlarmMotion and MouseDown helpers give wCnt 2. Removing
                            // the OnAlarmMotion one leaves MouseDown connected and the connection
                            // point open.
                            if ((wCnt == 1)) {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                        wIdx = (wIdx + 1);
                    }
                }
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// MouseDown
        /// </summary>
        public void add_MouseDown(_DElneTec2Events_MouseDownEventHandler handler) {
			// MouseDown subscriptions follow the same lock, lazy-lookup, advise and record
			// sequence as every other add here.
			System.Threading.Monitor.Enter(this);
			try {
                // On the first subscription of any event, this is where the container is first
                // queried.
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _DElneTec2Events_SinkHelper helper = new _DElneTec2Events_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // Only the MouseDown slot is set, so remove_MouseDown is the only remove that can
                // find this helper.
                helper.m_MouseDownDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// MouseDown
        /// </summary>
        public void remove_MouseDown(_DElneTec2Events_MouseDownEventHandler handler) {
			System.Threading.Monitor.Enter(this);
			try {
                // A remove for an event that was never subscribed still scans the whole list when
                // other events have helpers, then returns without changes.
                if ((this.m_aEventSinkHelpers != null)) {
                    int wCnt = this.m_aEventSinkHelpers.Count;
                    int wIdx = 0;
                    for (
                    ; (wIdx < wCnt); 
                    ) {
                        _DElneTec2Events_SinkHelper helper = ((_DElneTec2Events_SinkHelper)(this.m_aEventSinkHelpers[wIdx]));
                        // The first helper in insertion order whose MouseDown slot equals the
                        // handler is the one unsubscribed.
                        if (((helper.m_MouseDownDelegate != null) 
                                    && helper.m_MouseDownDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(wIdx);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Only the removal that empties the shared list releases the
                            // connection point. Earlier removals leave it advised for the
                            // remaining helpers.
                            if ((wCnt == 1)) {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                        // Stepping on a miss only: after a match the method has already broken out
                        // of the loop.
                        wIdx = (wIdx + 1);
                    }
                }
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnSettingChange
        /// </summary>
        public void add_OnSettingChange(_DElneTec2Events_OnSettingChangeEventHandler handler) {
			// Any exception from the lookup or Advise propagates to the caller after the finally
			// block has released the lock.
			System.Threading.Monitor.Enter(this);
			try {
                // Both fields are always non-null after this block, which the Advise call and the
                // list add below depend on.
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _DElneTec2Events_SinkHelper helper = new _DElneTec2Events_SinkHelper();
                int cookie = 0;
                // The connection point returns a new cookie for each Advise, which later
                // identifies exactly this OnSettingChange subscription.
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnSettingChangeDelegate = handler;
                // Insertion order in the list decides which duplicate a later remove finds first.
                this.m_aEventSinkHelpers.Add(helper);
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnSettingChange
        /// </summary>
        public void remove_OnSettingChange(_DElneTec2Events_OnSettingChangeEventHandler handler) {
			System.Threading.Monitor.Enter(this);
			try {
                // Both fields are null after the last removal, so this guard also covers a remove
                // issued after everything was unsubscribed.
                if ((this.m_aEventSinkHelpers != null)) {
                    int wCnt = this.m_aEventSinkHelpers.Count;
                    int wIdx = 0;
                    for (
                    ; (wIdx < wCnt); 
                    ) {
                        _DElneTec2Events_SinkHelper helper = ((_DElneTec2Events_SinkHelper)(this.m_aEventSinkHelpers[wIdx]));
                        // The stored-slot null test comes first, so Equals is never called on a
                        // null reference.
                        if (((helper.m_OnSettingChangeDelegate != null) 
                                    && helper.m_OnSettingChangeDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(wIdx);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Example: after three adds and two removes, wCnt is 1 on the next
                            // matching remove. The connection point is released there, and a later
                            // add runs Init once more.
                            if ((wCnt == 1)) {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                        wIdx = (wIdx + 1);
                    }
                }
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnUserSettingChange
        /// </summary>
        public void add_OnUserSettingChange(_DElneTec2Events_OnUserSettingChangeEventHandler handler) {
			// Serializing on the instance also keeps the ArrayList, which is not synchronized
			// itself, from being changed by two threads at once.
			System.Threading.Monitor.Enter(this);
			try {
                // The lookup is deferred to the first subscription, so a provider that never
                // receives an add never queries the container.
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _DElneTec2Events_SinkHelper helper = new _DElneTec2Events_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // The handler sits in the helper's OnUserSettingChange slot from here until a
                // matching remove unadvises the helper.
                helper.m_OnUserSettingChangeDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnUserSettingChange
        /// </summary>
        public void remove_OnUserSettingChange(_DElneTec2Events_OnUserSettingChangeEventHandler handler) {
			System.Threading.Monitor.Enter(this);
			try {
                // Removal never touches the container. Only the connection point and the helper
                // list are involved.
                if ((this.m_aEventSinkHelpers != null)) {
                    int wCnt = this.m_aEventSinkHelpers.Count;
                    int wIdx = 0;
                    for (
                    ; (wIdx < wCnt); 
                    ) {
                        _DElneTec2Events_SinkHelper helper = ((_DElneTec2Events_SinkHelper)(this.m_aEventSinkHelpers[wIdx]));
                        // The handler is compared by value equality, not by reference, so the same
                        // method on the same target matches.
                        if (((helper.m_OnUserSettingChangeDelegate != null) 
                                    && helper.m_OnUserSettingChangeDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(wIdx);
                            // The cookie recorded during add_OnUserSettingChange identifies the
                            // connection to close.
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if ((wCnt == 1)) {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                // After this, m_ConnectionPoint and the list are both null,
                                // exactly as after construction.
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                        wIdx = (wIdx + 1);
                    }
                }
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnFileOpenFail
        /// </summary>
        public void add_OnFileOpenFail(_DElneTec2Events_OnFileOpenFailEventHandler handler) {
			// Same lock as the other accessors, so adding an OnFileOpenFail handler cannot race a
			// removal on another thread.
			System.Threading.Monitor.Enter(this);
			try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _DElneTec2Events_SinkHelper helper = new _DElneTec2Events_SinkHelper();
                int cookie = 0;
                // If the event source refuses the sink, Advise throws. No helper is recorded and
                // the caller sees the exception.
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnFileOpenFailDelegate = handler;
                // The list is the only place the helper is kept, so it is reachable for removal
                // only through this entry.
                this.m_aEventSinkHelpers.Add(helper);
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnFileOpenFail
        /// </summary>
        public void remove_OnFileOpenFail(_DElneTec2Events_OnFileOpenFailEventHandler handler) {
			System.Threading.Monitor.Enter(this);
			try {
                // A null helper list is the only case where the scan is skipped entirely.
                if ((this.m_aEventSinkHelpers != null)) {
                    int wCnt = this.m_aEventSinkHelpers.Count;
                    int wIdx = 0;
                    for (
                    ; (wIdx < wCnt); 
                    ) {
                        _DElneTec2Events_SinkHelper helper = ((_DElneTec2Events_SinkHelper)(this.m_aEventSinkHelpers[wIdx]));
                        // Each helper holds a delegate for one event only, so at most one slot per
                        // helper is ever compared against this handler.
                        if (((helper.m_OnFileOpenFailDelegate != null) 
                                    && helper.m_OnFileOpenFailDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(wIdx);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // This is the only path that releases the connection point. Removals
                            // with wCnt above 1 leave it open.
                            if ((wCnt == 1)) {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                        wIdx = (wIdx + 1);
                    }
                }
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnFileWriteFail
        /// </summary>
        public void add_OnFileWriteFail(_DElneTec2Events_OnFileWriteFailEventHandler handler) {
			// All state changes below happen inside this lock and are undone by nothing on
			// failure. A failed Init or Advise simply leaves the fields as they were.
			System.Threading.Monitor.Enter(this);
			try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _DElneTec2Events_SinkHelper helper = new _DElneTec2Events_SinkHelper();
                int cookie = 0;
                // Advise gets the helper itself, so the connection point holds the helper while it
                // stays advised.
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // The handler is stored after Advise, together with the cookie, in the
                // OnFileWriteFail slot.
                helper.m_OnFileWriteFailDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnFileWriteFail
        /// </summary>
        public void remove_OnFileWriteFail(_DElneTec2Events_OnFileWriteFailEventHandler handler) {
			System.Threading.Monitor.Enter(this);
			try {
                // Skips the search when no subscription exists at all.
                if ((this.m_aEventSinkHelpers != null)) {
                    int wCnt = this.m_aEventSinkHelpers.Count;
                    int wIdx = 0;
                    for (
                    ; (wIdx < wCnt); 
                    ) {
                        _DElneTec2Events_SinkHelper helper = ((_DElneTec2Events_SinkHelper)(this.m_aEventSinkHelpers[wIdx]));
                        // Only the OnFileWriteFail slot is compared, so a helper for any other
                        // event is passed over even when it holds the same delegate instance.
                        if (((helper.m_OnFileWriteFailDelegate != null) 
                                    && helper.m_OnFileWriteFailDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(wIdx);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Example: a lone OnFileWriteFail helper gives wCnt 1, so removing it
                            // releases the connection point and nulls both fields.
                            if ((wCnt == 1)) {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                        wIdx = (wIdx + 1);
                    }
                }
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnDiskNotEnough
        /// </summary>
        public void add_OnDiskNotEnough(_DElneTec2Events_OnDiskNotEnoughEventHandler handler) {
			// The lock is held across the whole add, including the COM call, so concurrent
			// subscriptions are advised one after another.
			System.Threading.Monitor.Enter(this);
			try {
                // Same first-use test as every add method: Init runs only while no connection
                // point is held.
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _DElneTec2Events_SinkHelper helper = new _DElneTec2Events_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // The OnDiskNotEnough slot receives the handler. The other slots of this new
                // helper are left as the helper type sets them.
                helper.m_OnDiskNotEnoughDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnDiskNotEnough
        /// </summary>
        public void remove_OnDiskNotEnough(_DElneTec2Events_OnDiskNotEnoughEventHandler handler) {
			System.Threading.Monitor.Enter(this);
			try {
                // Null list means zero subscriptions across every event kind. Nothing is searched
                // or unadvised.
                if ((this.m_aEventSinkHelpers != null)) {
                    int wCnt = this.m_aEventSinkHelpers.Count;
                    int wIdx = 0;
                    for (
                    ; (wIdx < wCnt); 
                    ) {
                        _DElneTec2Events_SinkHelper helper = ((_DElneTec2Events_SinkHelper)(this.m_aEventSinkHelpers[wIdx]));
                        if (((helper.m_OnDiskNotEnoughDelegate != null) 
                                    && helper.m_OnDiskNotEnoughDelegate.Equals(handler))) {
                            // The helper is removed first, so the list no longer counts it even if
                            // Unadvise fails afterwards.
                            this.m_aEventSinkHelpers.RemoveAt(wIdx);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Compares against the count taken before RemoveAt. A value of 1 here
                            // means the list has just become empty.
                            if ((wCnt == 1)) {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                        wIdx = (wIdx + 1);
                    }
                }
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnNotifySD
        /// </summary>
        public void add_OnNotifySD(_DElneTec2Events_OnNotifySDEventHandler handler) {
			// Entering the monitor on this instance also makes the lock reentrant for the owning
			// thread, so a nested add or remove on the same thread does not deadlock.
			System.Threading.Monitor.Enter(this);
			try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _DElneTec2Events_SinkHelper helper = new _DElneTec2Events_SinkHelper();
                int cookie = 0;
                // The cookie from this Advise differs from those of other still-advised helpers,
                // so Unadvise later closes only this subscription.
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnNotifySDDelegate = handler;
                // The helper joins the end of the list, after every earlier subscription of any
                // event.
                this.m_aEventSinkHelpers.Add(helper);
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnNotifySD
        /// </summary>
        public void remove_OnNotifySD(_DElneTec2Events_OnNotifySDEventHandler handler) {
			System.Threading.Monitor.Enter(this);
			try {
                // Returns without work if no helper list exists.
                if ((this.m_aEventSinkHelpers != null)) {
                    int wCnt = this.m_aEventSinkHelpers.Count;
                    int wIdx = 0;
                    for (
                    ; (wIdx < wCnt); 
                    ) {
                        _DElneTec2Events_SinkHelper helper = ((_DElneTec2Events_SinkHelper)(this.m_aEventSinkHelpers[wIdx]));
                        // Matching uses the OnNotifySD slot and the delegate equality rules. The
                        // first matching helper in list order is chosen.
                        if (((helper.m_OnNotifySDDelegate != null) 
                                    && helper.m_OnNotifySDDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(wIdx);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // wCnt of 1 means this OnNotifySD helper was the provider's only
                            // subscription, so the connection point goes too.
                            if ((wCnt == 1)) {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                        wIdx = (wIdx + 1);
                    }
                }
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnManualRecordAutoStop
        /// </summary>
        public void add_OnManualRecordAutoStop(_DElneTec2Events_OnManualRecordAutoStopEventHandler handler) {
			// Each accessor locks independently, so a sequence of adds from one caller is not
			// atomic as a whole. Only each single add is.
			System.Threading.Monitor.Enter(this);
			try {
                // A connection point released by an earlier remove is looked up again here, not
                // reused.
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _DElneTec2Events_SinkHelper helper = new _DElneTec2Events_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // The helper stores the OnManualRecordAutoStop handler, which the matching remove
                // compares against.
                helper.m_OnManualRecordAutoStopDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnManualRecordAutoStop
        /// </summary>
        public void remove_OnManualRecordAutoStop(_DElneTec2Events_OnManualRecordAutoStopEventHandler handler) {
			System.Threading.Monitor.Enter(this);
			try {
                // If every subscription has been removed, the list is null and this returns at
                // once.
                if ((this.m_aEventSinkHelpers != null)) {
                    int wCnt = this.m_aEventSinkHelpers.Count;
                    int wIdx = 0;
                    for (
                    ; (wIdx < wCnt); 
                    ) {
                        _DElneTec2Events_SinkHelper helper = ((_DElneTec2Events_SinkHelper)(this.m_aEventSinkHelpers[wIdx]));
                        // Equality on the delegate, not on the helper, decides the match, so
                        // callers need not keep the helper.
                        if (((helper.m_OnManualRecordAutoStopDelegate != null) 
                                    && helper.m_OnManualRecordAutoStopDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(wIdx);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Example: four helpers with this one at index 0. wCnt is 4, index 0
                            // is removed and unadvised, and the other three shift down while the
                            // connection point stays open.
                            if ((wCnt == 1)) {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                        wIdx = (wIdx + 1);
                    }
                }
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnAudioInAutoStop
        /// </summary>
        public void add_OnAudioInAutoStop(_DElneTec2Events_OnAudioInAutoStopEventHandler handler) {
			// The try block begins right after Enter, so Exit in finally always pairs with a lock
			// that was actually taken.
			System.Threading.Monitor.Enter(this);
			try {
                // Init is reached with the lock held, so two threads never look up the connection
                // point at the same time.
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _DElneTec2Events_SinkHelper helper = new _DElneTec2Events_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // Storing the OnAudioInAutoStop handler completes the helper before it is recorded
                // in the list.
                helper.m_OnAudioInAutoStopDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnAudioInAutoStop
        /// </summary>
        public void remove_OnAudioInAutoStop(_DElneTec2Events_OnAudioInAutoStopEventHandler handler) {
			System.Threading.Monitor.Enter(this);
			try {
                // No helpers means no connection point to release, so the whole body is skipped.
                if ((this.m_aEventSinkHelpers != null)) {
                    int wCnt = this.m_aEventSinkHelpers.Count;
                    int wIdx = 0;
                    for (
                    ; (wIdx < wCnt); 
                    ) {
                        _DElneTec2Events_SinkHelper helper = ((_DElneTec2Events_SinkHelper)(this.m_aEventSinkHelpers[wIdx]));
                        // The same delegate subscribed twice creates two helpers, and this test
                        // stops at the first of them.
                        if (((helper.m_OnAudioInAutoStopDelegate != null) 
                                    && helper.m_OnAudioInAutoStopDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(wIdx);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // The connection point is released only when no helper of any event
                            // remains in the list.
                            if ((wCnt == 1)) {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                        wIdx = (wIdx + 1);
                    }
                }
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnPlaybackEnd
        /// </summary>
        public void add_OnPlaybackEnd(_DElneTec2Events_OnPlaybackEndEventHandler handler) {
			// An OnPlaybackEnd subscription goes through the same lock as all the others, so the
			// list and the connection point stay consistent with each other.
			System.Threading.Monitor.Enter(this);
			try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _DElneTec2Events_SinkHelper helper = new _DElneTec2Events_SinkHelper();
                int cookie = 0;
                // Registers this helper as an additional sink on the one connection point shared
                // by all events.
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnPlaybackEndDelegate = handler;
                // After this, remove_OnPlaybackEnd can find the helper by comparing its
                // OnPlaybackEnd slot.
                this.m_aEventSinkHelpers.Add(helper);
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnPlaybackEnd
        /// </summary>
        public void remove_OnPlaybackEnd(_DElneTec2Events_OnPlaybackEndEventHandler handler) {
			System.Threading.Monitor.Enter(this);
			try {
                // Skipped entirely when the provider holds no subscriptions.
                if ((this.m_aEventSinkHelpers != null)) {
                    int wCnt = this.m_aEventSinkHelpers.Count;
                    int wIdx = 0;
                    for (
                    ; (wIdx < wCnt); 
                    ) {
                        _DElneTec2Events_SinkHelper helper = ((_DElneTec2Events_SinkHelper)(this.m_aEventSinkHelpers[wIdx]));
                        // Only an equal, non-null OnPlaybackEnd delegate causes a removal. All
                        // other helpers are left as they are.
                        if (((helper.m_OnPlaybackEndDelegate != null) 
                                    && helper.m_OnPlaybackEndDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(wIdx);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // A single remaining helper means this removal returns the provider to
                            // its unsubscribed state.
                            if ((wCnt == 1)) {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                        wIdx = (wIdx + 1);
                    }
                }
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnPlaybackBegin
        /// </summary>
        public void add_OnPlaybackBegin(_DElneTec2Events_OnPlaybackBeginEventHandler handler) {
			// Lock, then lazy lookup, then advise: every add here follows this order, because
			// Advise needs the connection point and the list add needs the list.
			System.Threading.Monitor.Enter(this);
			try {
                // True only while no subscription of any kind is held.
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _DElneTec2Events_SinkHelper helper = new _DElneTec2Events_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // The OnPlaybackBegin handler is attached to the helper once its cookie is known.
                helper.m_OnPlaybackBeginDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnPlaybackBegin
        /// </summary>
        public void remove_OnPlaybackBegin(_DElneTec2Events_OnPlaybackBeginEventHandler handler) {
			System.Threading.Monitor.Enter(this);
			try {
                // A remove with nothing subscribed returns without touching the connection point.
                if ((this.m_aEventSinkHelpers != null)) {
                    int wCnt = this.m_aEventSinkHelpers.Count;
                    int wIdx = 0;
                    for (
                    ; (wIdx < wCnt); 
                    ) {
                        _DElneTec2Events_SinkHelper helper = ((_DElneTec2Events_SinkHelper)(this.m_aEventSinkHelpers[wIdx]));
                        // Only helpers made by add_OnPlaybackBegin have this slot filled, and only
                        // those are compared.
                        if (((helper.m_OnPlaybackBeginDelegate != null) 
                                    && helper.m_OnPlaybackBeginDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(wIdx);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Example: wCnt 2 with helpers for OnPlaybackBegin and OnPlaybackEnd.
                            // Removing this one keeps the connection point, and removing the other
                            // next makes wCnt 1 and releases it.
                            if ((wCnt == 1)) {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                        wIdx = (wIdx + 1);
                    }
                }
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnHttpRequestResponse
        /// </summary>
        public void add_OnHttpRequestResponse(_DElneTec2Events_OnHttpRequestResponseEventHandler handler) {
			// OnHttpRequestResponse subscriptions share the lock, list and connection point with
			// every other event on this provider.
			System.Threading.Monitor.Enter(this);
			try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _DElneTec2Events_SinkHelper helper = new _DElneTec2Events_SinkHelper();
                int cookie = 0;
                // A separate connection for each handler lets each subscription be closed alone
                // through its own cookie.
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // The handler is kept on the helper so that remove can compare against it later.
                helper.m_OnHttpRequestResponseDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnHttpRequestResponse
        /// </summary>
        public void remove_OnHttpRequestResponse(_DElneTec2Events_OnHttpRequestResponseEventHandler handler) {
			System.Threading.Monitor.Enter(this);
			try {
                // Without a helper list, no handler can be found and the method returns.
                if ((this.m_aEventSinkHelpers != null)) {
                    int wCnt = this.m_aEventSinkHelpers.Count;
                    int wIdx = 0;
                    for (
                    ; (wIdx < wCnt); 
                    ) {
                        _DElneTec2Events_SinkHelper helper = ((_DElneTec2Events_SinkHelper)(this.m_aEventSinkHelpers[wIdx]));
                        // A handler equal to the stored one by target and method is enough to
                        // match. The very same delegate instance is not required.
                        if (((helper.m_OnHttpRequestResponseDelegate != null) 
                                    && helper.m_OnHttpRequestResponseDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(wIdx);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Only emptying the whole shared list, not just the
                            // OnHttpRequestResponse helpers, releases the connection point.
                            if ((wCnt == 1)) {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                        wIdx = (wIdx + 1);
                    }
                }
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnWmLBtnUp
        /// </summary>
        public void add_OnWmLBtnUp(_DElneTec2Events_OnWmLBtnUpEventHandler handler) {
			// Serialization on this instance covers the lazy lookup as well as the list update.
			System.Threading.Monitor.Enter(this);
			try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _DElneTec2Events_SinkHelper helper = new _DElneTec2Events_SinkHelper();
                int cookie = 0;
                // The returned cookie is unique among this connection point's active connections,
                // so it identifies this OnWmLBtnUp helper alone.
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnWmLBtnUpDelegate = handler;
                // Recording the helper ties its cookie to the handler for the later remove.
                this.m_aEventSinkHelpers.Add(helper);
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnWmLBtnUp
        /// </summary>
        public void remove_OnWmLBtnUp(_DElneTec2Events_OnWmLBtnUpEventHandler handler) {
			System.Threading.Monitor.Enter(this);
			try {
                // Skipped when nothing is subscribed.
                if ((this.m_aEventSinkHelpers != null)) {
                    int wCnt = this.m_aEventSinkHelpers.Count;
                    int wIdx = 0;
                    for (
                    ; (wIdx < wCnt); 
                    ) {
                        _DElneTec2Events_SinkHelper helper = ((_DElneTec2Events_SinkHelper)(this.m_aEventSinkHelpers[wIdx]));
                        // The OnWmLBtnUp slot is read once per helper in list order until the
                        // first equal delegate is found.
                        if (((helper.m_OnWmLBtnUpDelegate != null) 
                                    && helper.m_OnWmLBtnUpDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(wIdx);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // wCnt 1 here releases the connection point. Any larger count leaves
                            // it advised for the remaining helpers.
                            if ((wCnt == 1)) {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                        wIdx = (wIdx + 1);
                    }
                }
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnEKB200Msg
        /// </summary>
        public void add_OnEKB200Msg(_DElneTec2Events_OnEKB200MsgEventHandler handler) {
			// The same lock as every other accessor guards this OnEKB200Msg subscription.
			System.Threading.Monitor.Enter(this);
			try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _DElneTec2Events_SinkHelper helper = new _DElneTec2Events_SinkHelper();
                int cookie = 0;
                // Advise adds one more connection on the shared connection point. Other
                // subscriptions are unaffected.
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // Fills the OnEKB200Msg slot used by the matching remove.
                helper.m_OnEKB200MsgDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnEKB200Msg
        /// </summary>
        public void remove_OnEKB200Msg(_DElneTec2Events_OnEKB200MsgEventHandler handler) {
			System.Threading.Monitor.Enter(this);
			try {
                // Returns at once when the provider holds no helpers.
                if ((this.m_aEventSinkHelpers != null)) {
                    int wCnt = this.m_aEventSinkHelpers.Count;
                    int wIdx = 0;
                    for (
                    ; (wIdx < wCnt); 
                    ) {
                        _DElneTec2Events_SinkHelper helper = ((_DElneTec2Events_SinkHelper)(this.m_aEventSinkHelpers[wIdx]));
                        // A helper made for any other event fails the null test on this slot and
                        // is skipped.
                        if (((helper.m_OnEKB200MsgDelegate != null) 
                                    && helper.m_OnEKB200MsgDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(wIdx);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Example: wCnt 1 means the only helper was this OnEKB200Msg one, so
                            // the connection point is released and both fields are nulled.
                            if ((wCnt == 1)) {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                        wIdx = (wIdx + 1);
                    }
                }
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnUpnpDeviceList
        /// </summary>
        public void add_OnUpnpDeviceList(_DElneTec2Events_OnUpnpDeviceListEventHandler handler) {
			// The lock makes the first-use check and Init atomic with respect to every other add
			// and remove.
			System.Threading.Monitor.Enter(this);
			try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _DElneTec2Events_SinkHelper helper = new _DElneTec2Events_SinkHelper();
                int cookie = 0;
                // A COM failure in Advise surfaces here as an exception, after which the finally
                // block releases the lock.
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // The OnUpnpDeviceList slot holds the handler, and the other slots are left alone.
                helper.m_OnUpnpDeviceListDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnUpnpDeviceList
        /// </summary>
        public void remove_OnUpnpDeviceList(_DElneTec2Events_OnUpnpDeviceListEventHandler handler) {
			System.Threading.Monitor.Enter(this);
			try {
                // A null list is the unsubscribed state. The method then does nothing.
                if ((this.m_aEventSinkHelpers != null)) {
                    int wCnt = this.m_aEventSinkHelpers.Count;
                    int wIdx = 0;
                    for (
                    ; (wIdx < wCnt); 
                    ) {
                        _DElneTec2Events_SinkHelper helper = ((_DElneTec2Events_SinkHelper)(this.m_aEventSinkHelpers[wIdx]));
                        // Each helper's OnUpnpDeviceList slot is compared by delegate equality
                        // until the first match.
                        if (((helper.m_OnUpnpDeviceListDelegate != null) 
                                    && helper.m_OnUpnpDeviceListDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(wIdx);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Releasing at a pre-removal count of 1 keeps the connection point
                            // alive exactly as long as any helper remains.
                            if ((wCnt == 1)) {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                        wIdx = (wIdx + 1);
                    }
                }
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnFileUnsupport
        /// </summary>
        public void add_OnFileUnsupport(_DElneTec2Events_OnFileUnsupportEventHandler handler) {
			// Same pattern as the other adds. The lock covers lookup, advise and recording.
			System.Threading.Monitor.Enter(this);
			try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _DElneTec2Events_SinkHelper helper = new _DElneTec2Events_SinkHelper();
                int cookie = 0;
                // Each call opens one connection, even for a handler already subscribed to
                // OnFileUnsupport.
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnFileUnsupportDelegate = handler;
                // The helper is appended, so duplicates are removed later in the order they were
                // added.
                this.m_aEventSinkHelpers.Add(helper);
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnFileUnsupport
        /// </summary>
        public void remove_OnFileUnsupport(_DElneTec2Events_OnFileUnsupportEventHandler handler) {
			System.Threading.Monitor.Enter(this);
			try {
                // Nothing to remove when the list is null.
                if ((this.m_aEventSinkHelpers != null)) {
                    int wCnt = this.m_aEventSinkHelpers.Count;
                    int wIdx = 0;
                    for (
                    ; (wIdx < wCnt); 
                    ) {
                        _DElneTec2Events_SinkHelper helper = ((_DElneTec2Events_SinkHelper)(this.m_aEventSinkHelpers[wIdx]));
                        // Matching is on the OnFileUnsupport slot only. The first equal delegate
                        // wins.
                        if (((helper.m_OnFileUnsupportDelegate != null) 
                                    && helper.m_OnFileUnsupportDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(wIdx);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // The last helper's removal also releases the shared connection point.
                            if ((wCnt == 1)) {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                        wIdx = (wIdx + 1);
                    }
                }
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnNevioAskOverWrite
        /// </summary>
        public void add_OnNevioAskOverWrite(_DElneTec2Events_OnNevioAskOverWriteEventHandler handler) {
			// OnNevioAskOverWrite subscriptions take the instance lock like every other accessor.
			System.Threading.Monitor.Enter(this);
			try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _DElneTec2Events_SinkHelper helper = new _DElneTec2Events_SinkHelper();
                int cookie = 0;
                // The helper becomes a sink on the shared connection point, and the cookie
                // returned identifies it.
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // The slot filled here is the one remove_OnNevioAskOverWrite compares.
                helper.m_OnNevioAskOverWriteDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnNevioAskOverWrite
        /// </summary>
        public void remove_OnNevioAskOverWrite(_DElneTec2Events_OnNevioAskOverWriteEventHandler handler) {
			System.Threading.Monitor.Enter(this);
			try {
                // An unsubscribed provider has no list, and the call returns.
                if ((this.m_aEventSinkHelpers != null)) {
                    int wCnt = this.m_aEventSinkHelpers.Count;
                    int wIdx = 0;
                    for (
                    ; (wIdx < wCnt); 
                    ) {
                        _DElneTec2Events_SinkHelper helper = ((_DElneTec2Events_SinkHelper)(this.m_aEventSinkHelpers[wIdx]));
                        // A stored null slot means the helper belongs to another event and is
                        // skipped.
                        if (((helper.m_OnNevioAskOverWriteDelegate != null) 
                                    && helper.m_OnNevioAskOverWriteDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(wIdx);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Example: with two helpers left, removing one gives wCnt 2, so the
                            // connection point stays. The final removal sees wCnt 1 and releases
                            // it.
                            if ((wCnt == 1)) {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                        wIdx = (wIdx + 1);
                    }
                }
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnProbeDeviceResponse
        /// </summary>
        public void add_OnProbeDeviceResponse(_DElneTec2Events_OnProbeDeviceResponseEventHandler handler) {
			// Held across Init and Advise, so no other thread sees the connection point set while
			// the list is still null.
			System.Threading.Monitor.Enter(this);
			try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _DElneTec2Events_SinkHelper helper = new _DElneTec2Events_SinkHelper();
                int cookie = 0;
                // One Advise per OnProbeDeviceResponse handler, each with its own cookie.
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // The handler is attached after its cookie, both before the helper is recorded.
                helper.m_OnProbeDeviceResponseDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnProbeDeviceResponse
        /// </summary>
        public void remove_OnProbeDeviceResponse(_DElneTec2Events_OnProbeDeviceResponseEventHandler handler) {
			System.Threading.Monitor.Enter(this);
			try {
                // No list, no subscriptions, nothing to do.
                if ((this.m_aEventSinkHelpers != null)) {
                    int wCnt = this.m_aEventSinkHelpers.Count;
                    int wIdx = 0;
                    for (
                    ; (wIdx < wCnt); 
                    ) {
                        _DElneTec2Events_SinkHelper helper = ((_DElneTec2Events_SinkHelper)(this.m_aEventSinkHelpers[wIdx]));
                        // Only this event's slot is compared, so a same-named handler under
                        // another event is untouched.
                        if (((helper.m_OnProbeDeviceResponseDelegate != null) 
                                    && helper.m_OnProbeDeviceResponseDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(wIdx);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // An emptied list triggers the release and the reset of both fields to
                            // null.
                            if ((wCnt == 1)) {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                        wIdx = (wIdx + 1);
                    }
                }
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnAutoTrack
        /// </summary>
        public void add_OnAutoTrack(_DElneTec2Events_OnAutoTrackEventHandler handler) {
			// The OnAutoTrack add uses the same lock-guarded sequence as all the others.
			System.Threading.Monitor.Enter(this);
			try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _DElneTec2Events_SinkHelper helper = new _DElneTec2Events_SinkHelper();
                int cookie = 0;
                // Advise returns the cookie that remove_OnAutoTrack will pass to Unadvise.
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // Stored in the OnAutoTrack slot only.
                helper.m_OnAutoTrackDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnAutoTrack
        /// </summary>
        public void remove_OnAutoTrack(_DElneTec2Events_OnAutoTrackEventHandler handler) {
			System.Threading.Monitor.Enter(this);
			try {
                // Skipped when no subscription exists.
                if ((this.m_aEventSinkHelpers != null)) {
                    int wCnt = this.m_aEventSinkHelpers.Count;
                    int wIdx = 0;
                    for (
                    ; (wIdx < wCnt); 
                    ) {
                        _DElneTec2Events_SinkHelper helper = ((_DElneTec2Events_SinkHelper)(this.m_aEventSinkHelpers[wIdx]));
                        // The first helper whose OnAutoTrack delegate equals the argument is
                        // removed, and any later duplicates stay.
                        if (((helper.m_OnAutoTrackDelegate != null) 
                                    && helper.m_OnAutoTrackDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(wIdx);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Released only when this was the last helper of any kind.
                            if ((wCnt == 1)) {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                        wIdx = (wIdx + 1);
                    }
                }
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnVideoLoss
        /// </summary>
        public void add_OnVideoLoss(_DElneTec2Events_OnVideoLossEventHandler handler) {
			// An OnVideoLoss subscription is serialized with every other add and remove on this
			// instance.
			System.Threading.Monitor.Enter(this);
			try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _DElneTec2Events_SinkHelper helper = new _DElneTec2Events_SinkHelper();
                int cookie = 0;
                // Each subscription is a separate connection with a distinct cookie.
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // The OnVideoLoss slot receives the handler.
                helper.m_OnVideoLossDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnVideoLoss
        /// </summary>
        public void remove_OnVideoLoss(_DElneTec2Events_OnVideoLossEventHandler handler) {
			System.Threading.Monitor.Enter(this);
			try {
                // Nothing subscribed means an immediate return.
                if ((this.m_aEventSinkHelpers != null)) {
                    int wCnt = this.m_aEventSinkHelpers.Count;
                    int wIdx = 0;
                    for (
                    ; (wIdx < wCnt); 
                    ) {
                        _DElneTec2Events_SinkHelper helper = ((_DElneTec2Events_SinkHelper)(this.m_aEventSinkHelpers[wIdx]));
                        // Helpers for other events fail this null test and are skipped.
                        if (((helper.m_OnVideoLossDelegate != null) 
                                    && helper.m_OnVideoLossDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(wIdx);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Example: wCnt 5 on a matching OnVideoLoss helper means four helpers
                            // remain, so the connection point stays open.
                            if ((wCnt == 1)) {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                        wIdx = (wIdx + 1);
                    }
                }
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnAskCloseStream
        /// </summary>
        public void add_OnAskCloseStream(_DElneTec2Events_OnAskCloseStreamEventHandler handler) {
			// Same instance lock, so this add waits for any remove running on another thread.
			System.Threading.Monitor.Enter(this);
			try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _DElneTec2Events_SinkHelper helper = new _DElneTec2Events_SinkHelper();
                int cookie = 0;
                // Registers one more sink on the shared connection point for the OnAskCloseStream
                // handler.
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // The handler goes in the OnAskCloseStream slot, the one the remove compares.
                helper.m_OnAskCloseStreamDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnAskCloseStream
        /// </summary>
        public void remove_OnAskCloseStream(_DElneTec2Events_OnAskCloseStreamEventHandler handler) {
			System.Threading.Monitor.Enter(this);
			try {
                // Returns if nothing is subscribed.
                if ((this.m_aEventSinkHelpers != null)) {
                    int wCnt = this.m_aEventSinkHelpers.Count;
                    int wIdx = 0;
                    for (
                    ; (wIdx < wCnt); 
                    ) {
                        _DElneTec2Events_SinkHelper helper = ((_DElneTec2Events_SinkHelper)(this.m_aEventSinkHelpers[wIdx]));
                        // Compared by delegate equality, and the first match is the one removed.
                        if (((helper.m_OnAskCloseStreamDelegate != null) 
                                    && helper.m_OnAskCloseStreamDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(wIdx);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // At wCnt 1 the provider gives up its connection point until the next
                            // add.
                            if ((wCnt == 1)) {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                        wIdx = (wIdx + 1);
                    }
                }
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnPingResult
        /// </summary>
        public void add_OnPingResult(_DElneTec2Events_OnPingResultEventHandler handler) {
			// OnPingResult adds follow the same guarded lookup, advise and record steps.
			System.Threading.Monitor.Enter(this);
			try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _DElneTec2Events_SinkHelper helper = new _DElneTec2Events_SinkHelper();
                int cookie = 0;
                // The cookie identifies this OnPingResult connection for its later Unadvise.
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // Only this slot is filled on the new helper.
                helper.m_OnPingResultDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnPingResult
        /// </summary>
        public void remove_OnPingResult(_DElneTec2Events_OnPingResultEventHandler handler) {
			System.Threading.Monitor.Enter(this);
			try {
                // A null list skips the search.
                if ((this.m_aEventSinkHelpers != null)) {
                    int wCnt = this.m_aEventSinkHelpers.Count;
                    int wIdx = 0;
                    for (
                    ; (wIdx < wCnt); 
                    ) {
                        _DElneTec2Events_SinkHelper helper = ((_DElneTec2Events_SinkHelper)(this.m_aEventSinkHelpers[wIdx]));
                        // Only helpers carrying an OnPingResult delegate are compared.
                        if (((helper.m_OnPingResultDelegate != null) 
                                    && helper.m_OnPingResultDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(wIdx);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Example: a lone OnPingResult helper gives wCnt 1, so the helper and
                            // the connection point are released together.
                            if ((wCnt == 1)) {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                        wIdx = (wIdx + 1);
                    }
                }
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// DblClick
        /// </summary>
        public void add_DblClick(_DElneTec2Events_DblClickEventHandler handler) {
			// DblClick subscriptions take the same instance lock as the other events.
			System.Threading.Monitor.Enter(this);
			try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _DElneTec2Events_SinkHelper helper = new _DElneTec2Events_SinkHelper();
                int cookie = 0;
                // Opens one connection for this handler on the shared connection point.
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // The DblClick slot holds the handler for remove_DblClick to match.
                helper.m_DblClickDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// DblClick
        /// </summary>
        public void remove_DblClick(_DElneTec2Events_DblClickEventHandler handler) {
			System.Threading.Monitor.Enter(this);
			try {
                // Nothing subscribed means nothing to remove.
                if ((this.m_aEventSinkHelpers != null)) {
                    int wCnt = this.m_aEventSinkHelpers.Count;
                    int wIdx = 0;
                    for (
                    ; (wIdx < wCnt); 
                    ) {
                        _DElneTec2Events_SinkHelper helper = ((_DElneTec2Events_SinkHelper)(this.m_aEventSinkHelpers[wIdx]));
                        // Only the first helper whose DblClick delegate equals the argument is
                        // removed.
                        if (((helper.m_DblClickDelegate != null) 
                                    && helper.m_DblClickDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(wIdx);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // The release happens only when no helper of any event remains.
                            if ((wCnt == 1)) {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                        wIdx = (wIdx + 1);
                    }
                }
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnRtspStreamLoss
        /// </summary>
        public void add_OnRtspStreamLoss(_DElneTec2Events_OnRtspStreamLossEventHandler handler) {
			// The OnRtspStreamLoss add is serialized like all the others.
			System.Threading.Monitor.Enter(this);
			try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _DElneTec2Events_SinkHelper helper = new _DElneTec2Events_SinkHelper();
                int cookie = 0;
                // One more sink is advised, and its cookie is kept for removal.
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // Stored in the OnRtspStreamLoss slot only.
                helper.m_OnRtspStreamLossDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnRtspStreamLoss
        /// </summary>
        public void remove_OnRtspStreamLoss(_DElneTec2Events_OnRtspStreamLossEventHandler handler) {
			System.Threading.Monitor.Enter(this);
			try {
                // Returns at once when no helpers exist.
                if ((this.m_aEventSinkHelpers != null)) {
                    int wCnt = this.m_aEventSinkHelpers.Count;
                    int wIdx = 0;
                    for (
                    ; (wIdx < wCnt); 
                    ) {
                        _DElneTec2Events_SinkHelper helper = ((_DElneTec2Events_SinkHelper)(this.m_aEventSinkHelpers[wIdx]));
                        // Helpers for other events are skipped by the null test on this slot.
                        if (((helper.m_OnRtspStreamLossDelegate != null) 
                                    && helper.m_OnRtspStreamLossDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(wIdx);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Example: wCnt 1 means the list becomes empty, so the connection
                            // point is released and the next add runs Init.
                            if ((wCnt == 1)) {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                        wIdx = (wIdx + 1);
                    }
                }
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnRecStatus
        /// </summary>
        public void add_OnRecStatus(_DElneTec2Events_OnRecStatusEventHandler handler) {
			// The last accessor pair follows the same lock, lazy lookup, advise and record order
			// as the rest.
			System.Threading.Monitor.Enter(this);
			try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _DElneTec2Events_SinkHelper helper = new _DElneTec2Events_SinkHelper();
                int cookie = 0;
                // The cookie returned here is what remove_OnRecStatus passes to Unadvise.
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // The OnRecStatus slot holds the handler.
                helper.m_OnRecStatusDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// OnRecStatus
        /// </summary>
        public void remove_OnRecStatus(_DElneTec2Events_OnRecStatusEventHandler handler) {
			System.Threading.Monitor.Enter(this);
			try {
                // A null list means no subscriptions, and the call does nothing.
                if ((this.m_aEventSinkHelpers != null)) {
                    int wCnt = this.m_aEventSinkHelpers.Count;
                    int wIdx = 0;
                    for (
                    ; (wIdx < wCnt); 
                    ) {
                        _DElneTec2Events_SinkHelper helper = ((_DElneTec2Events_SinkHelper)(this.m_aEventSinkHelpers[wIdx]));
                        // The first helper with an equal OnRecStatus delegate is the one removed.
                        if (((helper.m_OnRecStatusDelegate != null) 
                                    && helper.m_OnRecStatusDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(wIdx);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // As in every remove, only the removal that empties the shared list
                            // releases the connection point.
                            if ((wCnt == 1)) {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                        wIdx = (wIdx + 1);
                    }
                }
			}
			finally {
				System.Threading.Monitor.Exit(this);
			}
        }
        
        /// <summary>
        /// Only stores the container. No COM call happens until the first add, so construction
        /// never fails on the connection point lookup. The cast throws InvalidCastException if the
        /// object does not expose IConnectionPointContainer.
        /// </summary>
        public _DElneTec2Events_EventProvider(object container) {
            this.m_ConnectionPointContainer = ((global::System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(container));
        }
        
        public void Dispose() {
            // GetMethod finds Object.Finalize, and Invoke calls it virtually on this instance, so
            // any Finalize override this class has runs here synchronously. An exception thrown
            // inside it arrives wrapped in TargetInvocationException.
            typeof(object).GetMethod("Finalize", global::System.Reflection.BindingFlags.NonPublic | global::System.Reflection.BindingFlags.Instance).Invoke(this, null);
            // Suppressing finalization after the explicit run stops the garbage collector from
            // calling the finalizer for this object again.
            global::System.GC.SuppressFinalize(this);
        }
    }
}
#pragma warning restore 1591
