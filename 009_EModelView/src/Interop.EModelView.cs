/*
 * Connects .NET delegates to COM connection-point events raised by the object passed to the
 * constructor. The constructor only stores that object as a connection-point container. The first
 * add_ call for any event runs Init, which looks up one connection point by a fixed interface GUID
 * and creates the helper list. Each add_ method creates a sink helper, advises it on that
 * connection point, and records the returned cookie and the delegate on it before keeping it in
 * the shared list; each remove_ method finds the first helper holding an equal delegate of its
 * kind, unadvises its cookie and drops it. When the removed helper was the last one, the
 * connection point is released and both fields go back to null, so a later add_ starts over with
 * Init. Every add_ and remove_ locks on the provider instance, so on one provider they run one at
 * a time.
 */
namespace EModelView {
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using System.Collections;
    internal sealed partial class _IEModelViewControlEvents_EventProvider : _IEModelViewControlEvents_Event, IDisposable {
        
        /// <summary>
        /// Set once by the constructor and never reassigned in this class; Init asks it for the
        /// connection point whenever the provider goes from no subscribers back to one.
        /// </summary>
        private IConnectionPointContainer m_ConnectionPointContainer;
        
        /// <summary>
        /// Holds one sink helper per subscribed delegate, for all event kinds mixed together, in
        /// subscription order. It is null before the first add_ and again after the last remove_,
        /// and the remove_ methods treat null as nothing to remove.
        /// </summary>
        private ArrayList m_aEventSinkHelpers;
        
        /// <summary>
        /// One connection point shared by every event kind; null means not yet looked up or already
        /// released. add_ methods treat null as the signal to call Init, and the remove_ that
        /// empties the list releases the COM reference and resets this field.
        /// </summary>
        private IConnectionPoint m_ConnectionPoint;
        
        /// <summary>
        /// Called only from add_ methods, inside the lock, and only when m_ConnectionPoint is null.
        /// It resolves the connection point before creating the list, so if FindConnectionPoint
        /// throws, both fields keep their previous values and the next add_ tries again.
        /// </summary>
        private void Init() {
            IConnectionPoint pCP = null;
            // The 16 bytes are the GUID handed to FindConnectionPoint to choose which outgoing
            // interface to connect to; new Guid(byte[]) needs exactly 16 bytes and throws
            // otherwise.
            System.Guid eventsGuid = new System.Guid(new byte[] { 38, 74, 251, 59, 13, 73, 188, 75, 140, 25, 237, 151, 12, 244, 68, 29 });
            // The matching connection point comes back through the out parameter; a failing
            // HRESULT from this ComTypes interface surfaces as an exception instead of a return
            // code.
            this.m_ConnectionPointContainer.FindConnectionPoint(ref eventsGuid, out pCP);
            // pCP is already typed IConnectionPoint, so the cast changes nothing; the stored
            // reference is the one every add_ and remove_ method uses.
            this.m_ConnectionPoint = ((IConnectionPoint)(pCP));
            // A fresh list is made on every Init, pairing with remove_ setting the list to null
            // whenever it releases the connection point.
            this.m_aEventSinkHelpers = new ArrayList();
        }
        
        /// <summary>
        /// Subscribes one delegate by giving the connection point its own sink helper. Two calls
        /// with the same delegate produce two helpers and two cookies, and each needs its own
        /// remove_ call.
        /// </summary>
        public void add_OnComponentSelectionNotify(_IEModelViewControlEvents_OnComponentSelectionNotifyEventHandler value) {
            _IEModelViewControlEvents_SinkHelper helper;
            lock (this) {
                // Lazy setup: the first subscription, or the first one after the list was emptied,
                // looks up the connection point.
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                // Only this event's delegate field is assigned on the new helper, which is what
                // lets the remove_ methods tell event kinds apart by checking their own field for
                // null.
                helper = new _IEModelViewControlEvents_SinkHelper();
                int cookie = 0;
                // Advise hands the helper to the COM source as a sink and returns a cookie naming
                // this one connection; if Advise throws, the helper never reaches the list.
                this.m_ConnectionPoint.Advise(((object)(helper)), out cookie);
                // The cookie is the only key Unadvise accepts later, so it is kept on the helper
                // that remove_ will find.
                helper.m_dwCookie = cookie;
                helper.m_OnComponentSelectionNotifyDelegate = value;
                // Adding only after Advise has returned keeps the list in step with the live
                // connections: each entry holds exactly one cookie.
                this.m_aEventSinkHelpers.Add(((object)(helper)));
            }
        }
        
        /// <summary>
        /// Undoes one earlier add_ for this event by scanning the shared list in subscription order
        /// for the first helper whose selection delegate equals value. Delegate equality compares
        /// target and method, so a new delegate built from the same method on the same instance
        /// still matches. With no match, or before any add_, nothing changes.
        /// </summary>
        public void remove_OnComponentSelectionNotify(_IEModelViewControlEvents_OnComponentSelectionNotifyEventHandler value) {
            lock (this) {
                // The list is null before the first add_ and after the last helper was removed, so
                // there is then nothing to unsubscribe.
                if ((this.m_aEventSinkHelpers != null)) {
                    // The count is read once before the loop; it stays a valid bound because the
                    // loop leaves by break right after the single RemoveAt, and it also tells
                    // below whether this was the last helper.
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    for (; (helperIndex < helperCount); helperIndex = (helperIndex + 1)) {
                        _IEModelViewControlEvents_SinkHelper helper = ((_IEModelViewControlEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                        // Helpers added through the other add_ methods never get this field
                        // assigned, so the null check skips them before Equals runs; the trailing
                        // == true does not change the result.
                        if ((((helper.m_OnComponentSelectionNotifyDelegate != null) 
                                    && helper.m_OnComponentSelectionNotifyDelegate.Equals(value)) 
                                    == true)) {
                            // RemoveAt shifts later helpers down by one, which does not matter
                            // because the loop ends at the break below.
                            this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                            // The cookie saved by add_ tells the connection point which sink to
                            // drop.
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // helperCount was taken before RemoveAt, so 1 means the list is now
                            // empty. Example: a selection handler and an OnCameraChange handler
                            // give a count of 2, so removing the selection one keeps the
                            // connection point; removing the camera one next sees 1 and tears
                            // down.
                            if ((helperCount <= 1)) {
                                // Releases the runtime callable wrapper's reference; the field is
                                // cleared right after so no later call reaches the released
                                // object.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                // Nulling the list with the connection point restores the state
                                // the constructor leaves, so the next add_ runs Init again.
                                this.m_aEventSinkHelpers = null;
                            }
                            // Only the first match is removed, so a delegate added twice needs two
                            // remove_ calls.
                            break;
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Same subscription steps as the selection handler, storing value in
        /// m_OnComponentMouseOverNotifyDelegate; this helper shares the one connection point and
        /// list with every other event kind.
        /// </summary>
        public void add_OnComponentMouseOverNotify(_IEModelViewControlEvents_OnComponentMouseOverNotifyEventHandler value) {
            _IEModelViewControlEvents_SinkHelper helper;
            lock (this) {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                helper = new _IEModelViewControlEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(((object)(helper)), out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnComponentMouseOverNotifyDelegate = value;
                this.m_aEventSinkHelpers.Add(((object)(helper)));
            }
        }
        
        /// <summary>
        /// Matches only helpers whose m_OnComponentMouseOverNotifyDelegate is set, so removing a
        /// mouse-over handler never touches a selection handler even when both wrap the same
        /// method.
        /// </summary>
        public void remove_OnComponentMouseOverNotify(_IEModelViewControlEvents_OnComponentMouseOverNotifyEventHandler value) {
            lock (this) {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    for (; (helperIndex < helperCount); helperIndex = (helperIndex + 1)) {
                        _IEModelViewControlEvents_SinkHelper helper = ((_IEModelViewControlEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                        // A null value never matches: helpers with a null field are skipped, and
                        // Equals(null) on a non-null delegate is false.
                        if ((((helper.m_OnComponentMouseOverNotifyDelegate != null) 
                                    && helper.m_OnComponentMouseOverNotifyDelegate.Equals(value)) 
                                    == true)) {
                            this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if ((helperCount <= 1)) {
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
        /// Subscribes an OnFinishedLoadingDocument handler. A null value is advised and listed like
        /// any other, yet no remove_ call can match it later, because the scan skips helpers whose
        /// field is null.
        /// </summary>
        public void add_OnFinishedLoadingDocument(_IEModelViewControlEvents_OnFinishedLoadingDocumentEventHandler value) {
            _IEModelViewControlEvents_SinkHelper helper;
            lock (this) {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                helper = new _IEModelViewControlEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(((object)(helper)), out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnFinishedLoadingDocumentDelegate = value;
                this.m_aEventSinkHelpers.Add(((object)(helper)));
            }
        }
        
        /// <summary>
        /// Matches on m_OnFinishedLoadingDocumentDelegate; only the first equal helper is
        /// unadvised, even if the same delegate also sits in later helpers.
        /// </summary>
        public void remove_OnFinishedLoadingDocument(_IEModelViewControlEvents_OnFinishedLoadingDocumentEventHandler value) {
            lock (this) {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    for (; (helperIndex < helperCount); helperIndex = (helperIndex + 1)) {
                        _IEModelViewControlEvents_SinkHelper helper = ((_IEModelViewControlEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                        if ((((helper.m_OnFinishedLoadingDocumentDelegate != null) 
                                    && helper.m_OnFinishedLoadingDocumentDelegate.Equals(value)) 
                                    == true)) {
                            this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if ((helperCount <= 1)) {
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
        /// Subscribes an OnFinishedSavingDocument handler; the lock covers Init, Advise and the
        /// list update together, so two threads adding through this provider at once cannot both
        /// run Init or interleave list writes.
        /// </summary>
        public void add_OnFinishedSavingDocument(_IEModelViewControlEvents_OnFinishedSavingDocumentEventHandler value) {
            _IEModelViewControlEvents_SinkHelper helper;
            lock (this) {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                helper = new _IEModelViewControlEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(((object)(helper)), out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnFinishedSavingDocumentDelegate = value;
                this.m_aEventSinkHelpers.Add(((object)(helper)));
            }
        }
        
        /// <summary>
        /// Matches on m_OnFinishedSavingDocumentDelegate; it takes the same lock as the add_
        /// methods, so they cannot change the list during the scan.
        /// </summary>
        public void remove_OnFinishedSavingDocument(_IEModelViewControlEvents_OnFinishedSavingDocumentEventHandler value) {
            lock (this) {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    for (; (helperIndex < helperCount); helperIndex = (helperIndex + 1)) {
                        _IEModelViewControlEvents_SinkHelper helper = ((_IEModelViewControlEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                        if ((((helper.m_OnFinishedSavingDocumentDelegate != null) 
                                    && helper.m_OnFinishedSavingDocumentDelegate.Equals(value)) 
                                    == true)) {
                            this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // A lone finished-saving handler gives helperCount 1 here, so removing
                            // it also releases the connection point.
                            if ((helperCount <= 1)) {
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
        /// Subscribes an OnFailedLoadingDocument handler; if Init or Advise throws, the exception
        /// leaves the lock and the list keeps its previous entries.
        /// </summary>
        public void add_OnFailedLoadingDocument(_IEModelViewControlEvents_OnFailedLoadingDocumentEventHandler value) {
            _IEModelViewControlEvents_SinkHelper helper;
            lock (this) {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                helper = new _IEModelViewControlEvents_SinkHelper();
                // Advise assigns the cookie through the out parameter, so this starting 0 is
                // always replaced when Advise returns.
                int cookie = 0;
                this.m_ConnectionPoint.Advise(((object)(helper)), out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnFailedLoadingDocumentDelegate = value;
                this.m_aEventSinkHelpers.Add(((object)(helper)));
            }
        }
        
        /// <summary>
        /// Removes one OnFailedLoadingDocument subscription, matched on
        /// m_OnFailedLoadingDocumentDelegate.
        /// </summary>
        public void remove_OnFailedLoadingDocument(_IEModelViewControlEvents_OnFailedLoadingDocumentEventHandler value) {
            lock (this) {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    for (; (helperIndex < helperCount); helperIndex = (helperIndex + 1)) {
                        // The cast holds because the add_ methods here put only
                        // _IEModelViewControlEvents_SinkHelper objects into the list.
                        _IEModelViewControlEvents_SinkHelper helper = ((_IEModelViewControlEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                        if ((((helper.m_OnFailedLoadingDocumentDelegate != null) 
                                    && helper.m_OnFailedLoadingDocumentDelegate.Equals(value)) 
                                    == true)) {
                            this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if ((helperCount <= 1)) {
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
        /// Subscribes an OnFailedSavingDocument handler through m_OnFailedSavingDocumentDelegate of
        /// a new helper.
        /// </summary>
        public void add_OnFailedSavingDocument(_IEModelViewControlEvents_OnFailedSavingDocumentEventHandler value) {
            _IEModelViewControlEvents_SinkHelper helper;
            lock (this) {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                helper = new _IEModelViewControlEvents_SinkHelper();
                int cookie = 0;
                // Every add_ opens a separate advisory connection, so five handlers on one
                // provider mean five cookies on the same connection point.
                this.m_ConnectionPoint.Advise(((object)(helper)), out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnFailedSavingDocumentDelegate = value;
                this.m_aEventSinkHelpers.Add(((object)(helper)));
            }
        }
        
        /// <summary>
        /// Removes one OnFailedSavingDocument subscription; after the last helper of any kind is
        /// gone, m_ConnectionPointContainer is still held for a later re-subscription.
        /// </summary>
        public void remove_OnFailedSavingDocument(_IEModelViewControlEvents_OnFailedSavingDocumentEventHandler value) {
            lock (this) {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    for (; (helperIndex < helperCount); helperIndex = (helperIndex + 1)) {
                        _IEModelViewControlEvents_SinkHelper helper = ((_IEModelViewControlEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                        if ((((helper.m_OnFailedSavingDocumentDelegate != null) 
                                    && helper.m_OnFailedSavingDocumentDelegate.Equals(value)) 
                                    == true)) {
                            this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if ((helperCount <= 1)) {
                                // ReleaseComObject lowers the wrapper's reference count; its
                                // returned count is not used here.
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
        /// Subscribes an OnFinishedPrintingDocument handler through
        /// m_OnFinishedPrintingDocumentDelegate.
        /// </summary>
        public void add_OnFinishedPrintingDocument(_IEModelViewControlEvents_OnFinishedPrintingDocumentEventHandler value) {
            _IEModelViewControlEvents_SinkHelper helper;
            lock (this) {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                helper = new _IEModelViewControlEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(((object)(helper)), out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnFinishedPrintingDocumentDelegate = value;
                // The list keeps the helper reachable from managed code while it is subscribed and
                // gives remove_ its cookie.
                this.m_aEventSinkHelpers.Add(((object)(helper)));
            }
        }
        
        /// <summary>
        /// Removes the first helper whose m_OnFinishedPrintingDocumentDelegate equals value.
        /// </summary>
        public void remove_OnFinishedPrintingDocument(_IEModelViewControlEvents_OnFinishedPrintingDocumentEventHandler value) {
            lock (this) {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    for (; (helperIndex < helperCount); helperIndex = (helperIndex + 1)) {
                        _IEModelViewControlEvents_SinkHelper helper = ((_IEModelViewControlEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                        if ((((helper.m_OnFinishedPrintingDocumentDelegate != null) 
                                    && helper.m_OnFinishedPrintingDocumentDelegate.Equals(value)) 
                                    == true)) {
                            this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if ((helperCount <= 1)) {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                // Once the list is null, every remove_ returns at once until an
                                // add_ runs Init again.
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Subscribes an OnFailedPrintingDocument handler through
        /// m_OnFailedPrintingDocumentDelegate.
        /// </summary>
        public void add_OnFailedPrintingDocument(_IEModelViewControlEvents_OnFailedPrintingDocumentEventHandler value) {
            _IEModelViewControlEvents_SinkHelper helper;
            lock (this) {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                helper = new _IEModelViewControlEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(((object)(helper)), out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnFailedPrintingDocumentDelegate = value;
                this.m_aEventSinkHelpers.Add(((object)(helper)));
            }
        }
        
        /// <summary>
        /// Removes the first helper whose m_OnFailedPrintingDocumentDelegate equals value; helpers
        /// for printing success stay untouched.
        /// </summary>
        public void remove_OnFailedPrintingDocument(_IEModelViewControlEvents_OnFailedPrintingDocumentEventHandler value) {
            lock (this) {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    for (; (helperIndex < helperCount); helperIndex = (helperIndex + 1)) {
                        _IEModelViewControlEvents_SinkHelper helper = ((_IEModelViewControlEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                        if ((((helper.m_OnFailedPrintingDocumentDelegate != null) 
                                    && helper.m_OnFailedPrintingDocumentDelegate.Equals(value)) 
                                    == true)) {
                            this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if ((helperCount <= 1)) {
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
        /// Subscribes an OnAnimationsChanged handler through m_OnAnimationsChangedDelegate.
        /// </summary>
        public void add_OnAnimationsChanged(_IEModelViewControlEvents_OnAnimationsChangedEventHandler value) {
            _IEModelViewControlEvents_SinkHelper helper;
            lock (this) {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                helper = new _IEModelViewControlEvents_SinkHelper();
                int cookie = 0;
                // If Advise throws right after Init ran, m_ConnectionPoint stays set while the
                // list stays empty, and the next add_ reuses that connection point without another
                // lookup.
                this.m_ConnectionPoint.Advise(((object)(helper)), out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnAnimationsChangedDelegate = value;
                this.m_aEventSinkHelpers.Add(((object)(helper)));
            }
        }
        
        /// <summary>
        /// Removes the first helper whose m_OnAnimationsChangedDelegate equals value.
        /// </summary>
        public void remove_OnAnimationsChanged(_IEModelViewControlEvents_OnAnimationsChangedEventHandler value) {
            lock (this) {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    for (; (helperIndex < helperCount); helperIndex = (helperIndex + 1)) {
                        _IEModelViewControlEvents_SinkHelper helper = ((_IEModelViewControlEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                        if ((((helper.m_OnAnimationsChangedDelegate != null) 
                                    && helper.m_OnAnimationsChangedDelegate.Equals(value)) 
                                    == true)) {
                            this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if ((helperCount <= 1)) {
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
        /// Subscribes to OnComponentSelectionNotify2; its delegate type and helper field differ
        /// from the first selection event, so the two are added, matched and removed independently.
        /// </summary>
        public void add_OnComponentSelectionNotify2(_IEModelViewControlEvents_OnComponentSelectionNotify2EventHandler value) {
            _IEModelViewControlEvents_SinkHelper helper;
            lock (this) {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                helper = new _IEModelViewControlEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(((object)(helper)), out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnComponentSelectionNotify2Delegate = value;
                this.m_aEventSinkHelpers.Add(((object)(helper)));
            }
        }
        
        /// <summary>
        /// Matches only on m_OnComponentSelectionNotify2Delegate, never on the first selection
        /// field.
        /// </summary>
        public void remove_OnComponentSelectionNotify2(_IEModelViewControlEvents_OnComponentSelectionNotify2EventHandler value) {
            lock (this) {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    for (; (helperIndex < helperCount); helperIndex = (helperIndex + 1)) {
                        _IEModelViewControlEvents_SinkHelper helper = ((_IEModelViewControlEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                        if ((((helper.m_OnComponentSelectionNotify2Delegate != null) 
                                    && helper.m_OnComponentSelectionNotify2Delegate.Equals(value)) 
                                    == true)) {
                            this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if ((helperCount <= 1)) {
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
        /// Subscribes to OnComponentMouseOverNotify2 through its own helper field, independent of
        /// the first mouse-over event.
        /// </summary>
        public void add_OnComponentMouseOverNotify2(_IEModelViewControlEvents_OnComponentMouseOverNotify2EventHandler value) {
            _IEModelViewControlEvents_SinkHelper helper;
            lock (this) {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                helper = new _IEModelViewControlEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(((object)(helper)), out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnComponentMouseOverNotify2Delegate = value;
                this.m_aEventSinkHelpers.Add(((object)(helper)));
            }
        }
        
        /// <summary>
        /// Matches only on m_OnComponentMouseOverNotify2Delegate.
        /// </summary>
        public void remove_OnComponentMouseOverNotify2(_IEModelViewControlEvents_OnComponentMouseOverNotify2EventHandler value) {
            lock (this) {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    for (; (helperIndex < helperCount); helperIndex = (helperIndex + 1)) {
                        _IEModelViewControlEvents_SinkHelper helper = ((_IEModelViewControlEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                        if ((((helper.m_OnComponentMouseOverNotify2Delegate != null) 
                                    && helper.m_OnComponentMouseOverNotify2Delegate.Equals(value)) 
                                    == true)) {
                            this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if ((helperCount <= 1)) {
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
        /// Subscribes an OnStartedAnimation handler through m_OnStartedAnimationDelegate.
        /// </summary>
        public void add_OnStartedAnimation(_IEModelViewControlEvents_OnStartedAnimationEventHandler value) {
            _IEModelViewControlEvents_SinkHelper helper;
            lock (this) {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                helper = new _IEModelViewControlEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(((object)(helper)), out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnStartedAnimationDelegate = value;
                this.m_aEventSinkHelpers.Add(((object)(helper)));
            }
        }
        
        /// <summary>
        /// Removes the first helper whose m_OnStartedAnimationDelegate equals value; helpers added
        /// for OnFinishedAnimation are skipped by the null check.
        /// </summary>
        public void remove_OnStartedAnimation(_IEModelViewControlEvents_OnStartedAnimationEventHandler value) {
            lock (this) {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    for (; (helperIndex < helperCount); helperIndex = (helperIndex + 1)) {
                        _IEModelViewControlEvents_SinkHelper helper = ((_IEModelViewControlEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                        if ((((helper.m_OnStartedAnimationDelegate != null) 
                                    && helper.m_OnStartedAnimationDelegate.Equals(value)) 
                                    == true)) {
                            this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if ((helperCount <= 1)) {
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
        /// Subscribes an OnFinishedAnimation handler through m_OnFinishedAnimationDelegate.
        /// </summary>
        public void add_OnFinishedAnimation(_IEModelViewControlEvents_OnFinishedAnimationEventHandler value) {
            _IEModelViewControlEvents_SinkHelper helper;
            lock (this) {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                helper = new _IEModelViewControlEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(((object)(helper)), out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnFinishedAnimationDelegate = value;
                this.m_aEventSinkHelpers.Add(((object)(helper)));
            }
        }
        
        /// <summary>
        /// Removes the first helper whose m_OnFinishedAnimationDelegate equals value.
        /// </summary>
        public void remove_OnFinishedAnimation(_IEModelViewControlEvents_OnFinishedAnimationEventHandler value) {
            lock (this) {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    for (; (helperIndex < helperCount); helperIndex = (helperIndex + 1)) {
                        _IEModelViewControlEvents_SinkHelper helper = ((_IEModelViewControlEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                        if ((((helper.m_OnFinishedAnimationDelegate != null) 
                                    && helper.m_OnFinishedAnimationDelegate.Equals(value)) 
                                    == true)) {
                            this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if ((helperCount <= 1)) {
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
        /// Subscribes an OnCameraChange handler through m_OnCameraChangeDelegate.
        /// </summary>
        public void add_OnCameraChange(_IEModelViewControlEvents_OnCameraChangeEventHandler value) {
            _IEModelViewControlEvents_SinkHelper helper;
            lock (this) {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                helper = new _IEModelViewControlEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(((object)(helper)), out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnCameraChangeDelegate = value;
                this.m_aEventSinkHelpers.Add(((object)(helper)));
            }
        }
        
        /// <summary>
        /// Removes the first helper whose m_OnCameraChangeDelegate equals value;
        /// OnCameraChangeFinished subscriptions are kept separate.
        /// </summary>
        public void remove_OnCameraChange(_IEModelViewControlEvents_OnCameraChangeEventHandler value) {
            lock (this) {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    for (; (helperIndex < helperCount); helperIndex = (helperIndex + 1)) {
                        _IEModelViewControlEvents_SinkHelper helper = ((_IEModelViewControlEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                        if ((((helper.m_OnCameraChangeDelegate != null) 
                                    && helper.m_OnCameraChangeDelegate.Equals(value)) 
                                    == true)) {
                            this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if ((helperCount <= 1)) {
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
        /// Subscribes an OnCameraChangeFinished handler through m_OnCameraChangeFinishedDelegate.
        /// </summary>
        public void add_OnCameraChangeFinished(_IEModelViewControlEvents_OnCameraChangeFinishedEventHandler value) {
            _IEModelViewControlEvents_SinkHelper helper;
            lock (this) {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                helper = new _IEModelViewControlEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(((object)(helper)), out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnCameraChangeFinishedDelegate = value;
                this.m_aEventSinkHelpers.Add(((object)(helper)));
            }
        }
        
        /// <summary>
        /// Removes the first helper whose m_OnCameraChangeFinishedDelegate equals value.
        /// </summary>
        public void remove_OnCameraChangeFinished(_IEModelViewControlEvents_OnCameraChangeFinishedEventHandler value) {
            lock (this) {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    for (; (helperIndex < helperCount); helperIndex = (helperIndex + 1)) {
                        _IEModelViewControlEvents_SinkHelper helper = ((_IEModelViewControlEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                        if ((((helper.m_OnCameraChangeFinishedDelegate != null) 
                                    && helper.m_OnCameraChangeFinishedDelegate.Equals(value)) 
                                    == true)) {
                            this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if ((helperCount <= 1)) {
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
        /// Subscribes an OnModifyScene handler through m_OnModifySceneDelegate.
        /// </summary>
        public void add_OnModifyScene(_IEModelViewControlEvents_OnModifySceneEventHandler value) {
            _IEModelViewControlEvents_SinkHelper helper;
            lock (this) {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                helper = new _IEModelViewControlEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(((object)(helper)), out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnModifySceneDelegate = value;
                this.m_aEventSinkHelpers.Add(((object)(helper)));
            }
        }
        
        /// <summary>
        /// Removes the first helper whose m_OnModifySceneDelegate equals value.
        /// </summary>
        public void remove_OnModifyScene(_IEModelViewControlEvents_OnModifySceneEventHandler value) {
            lock (this) {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    for (; (helperIndex < helperCount); helperIndex = (helperIndex + 1)) {
                        _IEModelViewControlEvents_SinkHelper helper = ((_IEModelViewControlEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                        if ((((helper.m_OnModifySceneDelegate != null) 
                                    && helper.m_OnModifySceneDelegate.Equals(value)) 
                                    == true)) {
                            this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if ((helperCount <= 1)) {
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
        /// Subscribes an OnNamedView handler through m_OnNamedViewDelegate.
        /// </summary>
        public void add_OnNamedView(_IEModelViewControlEvents_OnNamedViewEventHandler value) {
            _IEModelViewControlEvents_SinkHelper helper;
            lock (this) {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                helper = new _IEModelViewControlEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(((object)(helper)), out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnNamedViewDelegate = value;
                this.m_aEventSinkHelpers.Add(((object)(helper)));
            }
        }
        
        /// <summary>
        /// Removes the first helper whose m_OnNamedViewDelegate equals value.
        /// </summary>
        public void remove_OnNamedView(_IEModelViewControlEvents_OnNamedViewEventHandler value) {
            lock (this) {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    for (; (helperIndex < helperCount); helperIndex = (helperIndex + 1)) {
                        _IEModelViewControlEvents_SinkHelper helper = ((_IEModelViewControlEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                        if ((((helper.m_OnNamedViewDelegate != null) 
                                    && helper.m_OnNamedViewDelegate.Equals(value)) 
                                    == true)) {
                            this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if ((helperCount <= 1)) {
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
        /// Subscribes an OnPrevNextPlayStart handler through m_OnPrevNextPlayStartDelegate.
        /// </summary>
        public void add_OnPrevNextPlayStart(_IEModelViewControlEvents_OnPrevNextPlayStartEventHandler value) {
            _IEModelViewControlEvents_SinkHelper helper;
            lock (this) {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                helper = new _IEModelViewControlEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(((object)(helper)), out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnPrevNextPlayStartDelegate = value;
                this.m_aEventSinkHelpers.Add(((object)(helper)));
            }
        }
        
        /// <summary>
        /// Removes the first helper whose m_OnPrevNextPlayStartDelegate equals value;
        /// OnPrevNextPlayStop helpers are skipped.
        /// </summary>
        public void remove_OnPrevNextPlayStart(_IEModelViewControlEvents_OnPrevNextPlayStartEventHandler value) {
            lock (this) {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    for (; (helperIndex < helperCount); helperIndex = (helperIndex + 1)) {
                        _IEModelViewControlEvents_SinkHelper helper = ((_IEModelViewControlEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                        if ((((helper.m_OnPrevNextPlayStartDelegate != null) 
                                    && helper.m_OnPrevNextPlayStartDelegate.Equals(value)) 
                                    == true)) {
                            this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if ((helperCount <= 1)) {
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
        /// Subscribes an OnPrevNextPlayStop handler through m_OnPrevNextPlayStopDelegate.
        /// </summary>
        public void add_OnPrevNextPlayStop(_IEModelViewControlEvents_OnPrevNextPlayStopEventHandler value) {
            _IEModelViewControlEvents_SinkHelper helper;
            lock (this) {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                helper = new _IEModelViewControlEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(((object)(helper)), out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnPrevNextPlayStopDelegate = value;
                this.m_aEventSinkHelpers.Add(((object)(helper)));
            }
        }
        
        /// <summary>
        /// Removes the first helper whose m_OnPrevNextPlayStopDelegate equals value.
        /// </summary>
        public void remove_OnPrevNextPlayStop(_IEModelViewControlEvents_OnPrevNextPlayStopEventHandler value) {
            lock (this) {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    for (; (helperIndex < helperCount); helperIndex = (helperIndex + 1)) {
                        _IEModelViewControlEvents_SinkHelper helper = ((_IEModelViewControlEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                        if ((((helper.m_OnPrevNextPlayStopDelegate != null) 
                                    && helper.m_OnPrevNextPlayStopDelegate.Equals(value)) 
                                    == true)) {
                            this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if ((helperCount <= 1)) {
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
        /// Subscribes an OnConfigChange handler through m_OnConfigChangeDelegate.
        /// </summary>
        public void add_OnConfigChange(_IEModelViewControlEvents_OnConfigChangeEventHandler value) {
            _IEModelViewControlEvents_SinkHelper helper;
            lock (this) {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                helper = new _IEModelViewControlEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(((object)(helper)), out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnConfigChangeDelegate = value;
                this.m_aEventSinkHelpers.Add(((object)(helper)));
            }
        }
        
        /// <summary>
        /// Removes the first helper whose m_OnConfigChangeDelegate equals value, releasing the
        /// connection point if it was the only helper left.
        /// </summary>
        public void remove_OnConfigChange(_IEModelViewControlEvents_OnConfigChangeEventHandler value) {
            lock (this) {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helperCount = this.m_aEventSinkHelpers.Count;
                    int helperIndex = 0;
                    for (; (helperIndex < helperCount); helperIndex = (helperIndex + 1)) {
                        _IEModelViewControlEvents_SinkHelper helper = ((_IEModelViewControlEvents_SinkHelper)(this.m_aEventSinkHelpers[helperIndex]));
                        if ((((helper.m_OnConfigChangeDelegate != null) 
                                    && helper.m_OnConfigChangeDelegate.Equals(value)) 
                                    == true)) {
                            this.m_aEventSinkHelpers.RemoveAt(helperIndex);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if ((helperCount <= 1)) {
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
        /// Stores the container without touching its connection points; the lookup waits for the
        /// first add_. The cast throws InvalidCastException if the object does not expose
        /// IConnectionPointContainer.
        /// </summary>
        public _IEModelViewControlEvents_EventProvider(object container) {
            m_ConnectionPointContainer = ((IConnectionPointContainer)(container));
        }
        
        /// <summary>
        /// Calls Finalize on this instance and then GC.SuppressFinalize, so the garbage collector
        /// does not run the finalizer again for it.
        /// </summary>
        public void Dispose() {
            this.Finalize();
            System.GC.SuppressFinalize(this);
        }
    }
}
