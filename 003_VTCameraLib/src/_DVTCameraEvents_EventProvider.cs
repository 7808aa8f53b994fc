/*
 * Connects .NET event handlers to a COM connection point on the object given to the constructor,
 * which must implement IConnectionPointContainer. The first add_ call looks up the connection
 * point for one fixed interface ID. Every add_ call then registers its own sink helper with Advise
 * and keeps the returned cookie in that helper. The matching remove_ call finds the first helper
 * that holds an equal delegate, Unadvises it by cookie and drops it. When the last helper goes,
 * the connection point is released and both fields return to null, so a later add_ starts over
 * through Init. All add_ and remove_ calls lock the instance, so changes to the list and to the
 * connection point happen one at a time.
 */
namespace VTCameraLib {
    
    
    internal sealed partial class _DVTCameraEvents_EventProvider : System.IDisposable, _DVTCameraEvents_Event {
        
        /// <summary>
        /// Set once by the constructor and kept for the life of the provider, so Init can look up
        /// the connection point again after a full release.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
        
        /// <summary>
        /// Holds one sink helper per successful add_ call, in subscription order, for all six
        /// events together. It is created by Init and set to null along with m_ConnectionPoint when
        /// the last helper is removed.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;
        
        /// <summary>
        /// Obtained lazily. A null value here is what makes the next add_ call run Init.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
        
        private void Init() {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint pCP = null;
            // These 16 bytes form the interface ID passed to FindConnectionPoint. The Guid(byte[])
            // constructor reads its leading fields from them in little-endian order, so the bytes
            // do not match the ID's written form read left to right.
            System.Guid g = new System.Guid(new byte[] {
                        188,
                        130,
                        47,
                        40,
                        199,
                        105,
                        248,
                        74,
                        187,
                        168,
                        29,
                        205,
                        102,
                        114,
                        41,
                        199});
            // On a failing result, COM interop throws here before either field is assigned.
            // m_ConnectionPoint then stays null, and the next add_ call tries Init again.
            this.m_ConnectionPointContainer.FindConnectionPoint(ref g, out pCP);
            this.m_ConnectionPoint = pCP;
            // Replacing the list here discards nothing: Init only runs while m_ConnectionPoint is
            // null, and in this class that happens only before the first subscription or after the
            // last removal, when the list is also null.
            this.m_aEventSinkHelpers = new System.Collections.ArrayList();
        }
        
        /// <summary>
        /// Each call creates a separate sink and a separate Advise. Adding the same handler twice
        /// therefore gives two helpers and two cookies, and it takes two remove_ calls to undo.
        /// </summary>
        public void add_OnDeviceFinishedAE(_DVTCameraEvents_OnDeviceFinishedAEEventHandler handler) {
            // The lock keeps the lazy Init, the list and the connection point consistent when
            // several threads subscribe or unsubscribe at once.
            lock (this) {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _DVTCameraEvents_SinkHelper sinkHelper = new _DVTCameraEvents_SinkHelper();
                int cookie = 0;
                // Advise registers the helper with the event source and returns the cookie that
                // remove_ later passes to Unadvise. If Advise throws, nothing is added to the
                // list.
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                // Only this event's delegate field is set on the helper. The other fields stay
                // null, which is why each remove_ checks its own field for null before comparing.
                sinkHelper.m_OnDeviceFinishedAEDelegate = handler;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
        }
        
        public void remove_OnDeviceFinishedAE(_DVTCameraEvents_OnDeviceFinishedAEEventHandler handler) {
            lock (this) {
                if ((this.m_aEventSinkHelpers != null)) {
                    int len = this.m_aEventSinkHelpers.Count;
                    // len is read before any removal. The loop breaks right after RemoveAt, so the
                    // shifted indices and the stale count are never used.
                    for (int i = 0; (i < len); i = (i + 1)) {
                        _DVTCameraEvents_SinkHelper sinkHelper = ((_DVTCameraEvents_SinkHelper)(this.m_aEventSinkHelpers[i]));
                        // Delegate Equals compares target and method list, so a new delegate built
                        // from the same instance method matches the one that was added.
                        if (((sinkHelper.m_OnDeviceFinishedAEDelegate != null) 
                                    && sinkHelper.m_OnDeviceFinishedAEDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            // len == 1 means this helper was the only entry, so the list is now
                            // empty. For example, with helpers for handlers A and B, removing A
                            // sees len 2 and keeps the connection; removing B then sees len 1,
                            // releases the connection point and sets both fields to null.
                            if ((len == 1)) {
                                // Releasing the runtime callable wrapper lets the COM connection
                                // point go now, without waiting for garbage collection. The field
                                // is then set to null so it is not used again.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Follows the same steps as add_OnDeviceFinishedAE but fills the helper's AWB field.
        /// Helpers for different events share one list and one connection point.
        /// </summary>
        public void add_OnDeviceFinishedAWB(_DVTCameraEvents_OnDeviceFinishedAWBEventHandler handler) {
            lock (this) {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _DVTCameraEvents_SinkHelper sinkHelper = new _DVTCameraEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnDeviceFinishedAWBDelegate = handler;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
        }
        
        /// <summary>
        /// The last-helper test counts helpers for every event, not only AWB ones. The connection
        /// point therefore stays open while any event still has a subscriber.
        /// </summary>
        public void remove_OnDeviceFinishedAWB(_DVTCameraEvents_OnDeviceFinishedAWBEventHandler handler) {
            lock (this) {
                if ((this.m_aEventSinkHelpers != null)) {
                    int len = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; (i < len); i = (i + 1)) {
                        _DVTCameraEvents_SinkHelper sinkHelper = ((_DVTCameraEvents_SinkHelper)(this.m_aEventSinkHelpers[i]));
                        if (((sinkHelper.m_OnDeviceFinishedAWBDelegate != null) 
                                    && sinkHelper.m_OnDeviceFinishedAWBDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if ((len == 1)) {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Adds a Snap subscription through its own Advise and cookie. It runs Init first if no
        /// connection point is open.
        /// </summary>
        public void add_OnDeviceFinishedSnap(_DVTCameraEvents_OnDeviceFinishedSnapEventHandler handler) {
            lock (this) {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _DVTCameraEvents_SinkHelper sinkHelper = new _DVTCameraEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnDeviceFinishedSnapDelegate = handler;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
        }
        
        /// <summary>
        /// Removing a handler that was never added, or removing after all subscriptions are gone,
        /// does nothing: either the list is null or no helper matches.
        /// </summary>
        public void remove_OnDeviceFinishedSnap(_DVTCameraEvents_OnDeviceFinishedSnapEventHandler handler) {
            lock (this) {
                if ((this.m_aEventSinkHelpers != null)) {
                    int len = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; (i < len); i = (i + 1)) {
                        _DVTCameraEvents_SinkHelper sinkHelper = ((_DVTCameraEvents_SinkHelper)(this.m_aEventSinkHelpers[i]));
                        if (((sinkHelper.m_OnDeviceFinishedSnapDelegate != null) 
                                    && sinkHelper.m_OnDeviceFinishedSnapDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if ((len == 1)) {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Stores the handler in the helper's TrgFrameEvent field after Advise has given the helper
        /// its cookie.
        /// </summary>
        public void add_OnDeviceTrgFrameEvent(_DVTCameraEvents_OnDeviceTrgFrameEventEventHandler handler) {
            lock (this) {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _DVTCameraEvents_SinkHelper sinkHelper = new _DVTCameraEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnDeviceTrgFrameEventDelegate = handler;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
        }
        
        /// <summary>
        /// Helpers added for other events pass through this scan untouched, because their
        /// TrgFrameEvent field is null.
        /// </summary>
        public void remove_OnDeviceTrgFrameEvent(_DVTCameraEvents_OnDeviceTrgFrameEventEventHandler handler) {
            lock (this) {
                if ((this.m_aEventSinkHelpers != null)) {
                    int len = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; (i < len); i = (i + 1)) {
                        _DVTCameraEvents_SinkHelper sinkHelper = ((_DVTCameraEvents_SinkHelper)(this.m_aEventSinkHelpers[i]));
                        if (((sinkHelper.m_OnDeviceTrgFrameEventDelegate != null) 
                                    && sinkHelper.m_OnDeviceTrgFrameEventDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if ((len == 1)) {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Adds a FrameEvent subscription. It is held and counted in the same list as the other
        /// events.
        /// </summary>
        public void add_OnDeviceFrameEvent(_DVTCameraEvents_OnDeviceFrameEventEventHandler handler) {
            lock (this) {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _DVTCameraEvents_SinkHelper sinkHelper = new _DVTCameraEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnDeviceFrameEventDelegate = handler;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
        }
        
        /// <summary>
        /// Only the first matching helper is removed. A handler added twice stays registered once
        /// after a single call.
        /// </summary>
        public void remove_OnDeviceFrameEvent(_DVTCameraEvents_OnDeviceFrameEventEventHandler handler) {
            lock (this) {
                if ((this.m_aEventSinkHelpers != null)) {
                    int len = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; (i < len); i = (i + 1)) {
                        _DVTCameraEvents_SinkHelper sinkHelper = ((_DVTCameraEvents_SinkHelper)(this.m_aEventSinkHelpers[i]));
                        if (((sinkHelper.m_OnDeviceFrameEventDelegate != null) 
                                    && sinkHelper.m_OnDeviceFrameEventDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if ((len == 1)) {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Adds a DeviceEvents subscription through the same lazy Init and Advise steps as the
        /// other add_ methods.
        /// </summary>
        public void add_OnDeviceEvents(_DVTCameraEvents_OnDeviceEventsEventHandler handler) {
            lock (this) {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _DVTCameraEvents_SinkHelper sinkHelper = new _DVTCameraEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnDeviceEventsDelegate = handler;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
        }
        
        /// <summary>
        /// Unadvise uses the cookie stored when this helper was added, so only this helper's
        /// registration is ended at the source.
        /// </summary>
        public void remove_OnDeviceEvents(_DVTCameraEvents_OnDeviceEventsEventHandler handler) {
            lock (this) {
                if ((this.m_aEventSinkHelpers != null)) {
                    int len = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; (i < len); i = (i + 1)) {
                        _DVTCameraEvents_SinkHelper sinkHelper = ((_DVTCameraEvents_SinkHelper)(this.m_aEventSinkHelpers[i]));
                        if (((sinkHelper.m_OnDeviceEventsDelegate != null) 
                                    && sinkHelper.m_OnDeviceEventsDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if ((len == 1)) {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// The cast throws InvalidCastException if container does not implement
        /// IConnectionPointContainer. No connection point is looked up until the first add_ call.
        /// </summary>
        public _DVTCameraEvents_EventProvider(object container) {
            this.m_ConnectionPointContainer = ((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(container));
        }
        
        /// <summary>
        /// Runs the class's finalization logic directly, then SuppressFinalize stops the garbage
        /// collector from queuing the finalizer again for this instance.
        /// </summary>
        public void Dispose() {
            this.Finalize();
            System.GC.SuppressFinalize(this);
        }
    }
}
