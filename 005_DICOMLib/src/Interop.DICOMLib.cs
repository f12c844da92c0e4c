/*
 * Bridges COM connection-point events from a DcmView source object to .NET delegates.
 * __DcmView_EventProvider holds the source's IConnectionPointContainer. On the first handler
 * added, it looks up the connection point for the event interface and creates a list of sink
 * helpers. Each add_ method creates a new __DcmView_SinkHelper, registers it with Advise, and
 * stores the returned cookie and that one handler in it; the source then calls the helper's
 * interface methods, which forward to the handler. Each remove_ method finds a matching helper,
 * unregisters it with Unadvise, and releases the connection point once the last helper of any kind
 * is gone; all add_ and remove_ calls lock on the provider instance.
 */
namespace DICOMLib {

    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using System.Collections;
    
    
    /// <summary>
    /// Sink object handed to the event source through Advise; the source calls its __DcmView
    /// methods when events fire. FHidden keeps the type out of type library browsing, and
    /// ClassInterfaceType.None means COM sees only the __DcmView interface it implements, not an
    /// extra class interface.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public sealed class __DcmView_SinkHelper : DICOMLib.__DcmView {
        
        /// <summary>
        /// The provider's add_ methods set exactly one of these ten delegate fields on each helper
        /// they create, and the rest stay null, so nine of the ten interface methods do nothing for
        /// that helper.
        /// </summary>
        public __DcmView_ClickEventHandler m_ClickDelegate;
        
        public __DcmView_DblClickEventHandler m_DblClickDelegate;
        
        public __DcmView_KeyDownEventHandler m_KeyDownDelegate;
        
        public __DcmView_KeyPressEventHandler m_KeyPressDelegate;
        
        public __DcmView_KeyUpEventHandler m_KeyUpDelegate;
        
        public __DcmView_MouseDownEventHandler m_MouseDownDelegate;
        
        public __DcmView_MouseMoveEventHandler m_MouseMoveDelegate;
        
        public __DcmView_MouseUpEventHandler m_MouseUpDelegate;
        
        public __DcmView_ResizeEventHandler m_ResizeDelegate;
        
        public __DcmView_validateEventHandler m_validateDelegate;
        
        /// <summary>
        /// Cookie returned by IConnectionPoint.Advise for this helper; the remove_ methods pass it
        /// to Unadvise to detach exactly this sink. It stays zero until the provider copies the
        /// cookie in after Advise returns.
        /// </summary>
        public int m_dwCookie;
        
        /// <summary>
        /// The null check matters even for the helper add_Click created: Advise runs before the
        /// delegate is stored, so an event fired in that gap reaches this method with a null field
        /// and is ignored rather than throwing.
        /// </summary>
        public void Click() {
            if ((this.m_ClickDelegate != null)) {
                this.m_ClickDelegate();
            }
        }
        
        /// <summary>
        /// Forwards only when this helper was made by add_DblClick; on any other helper the field
        /// is null and the call returns at once.
        /// </summary>
        public void DblClick() {
            if ((this.m_DblClickDelegate != null)) {
                this.m_DblClickDelegate();
            }
        }
        
        /// <summary>
        /// Both arguments are passed by reference through to the handler, so a handler that assigns
        /// to them changes the values the event source sees once this call returns.
        /// </summary>
        public void KeyDown(ref short a, ref short b) {
            if ((this.m_KeyDownDelegate != null)) {
                this.m_KeyDownDelegate(ref a, ref b);
            }
        }
        
        /// <summary>
        /// Single by-reference argument; a handler's assignment to it flows back to the caller in
        /// the same way as for KeyDown.
        /// </summary>
        public void KeyPress(ref short a) {
            if ((this.m_KeyPressDelegate != null)) {
                this.m_KeyPressDelegate(ref a);
            }
        }
        
        /// <summary>
        /// Same forwarding pattern as KeyDown, with the argument order kept unchanged from source
        /// to handler.
        /// </summary>
        public void KeyUp(ref short a, ref short b) {
            if ((this.m_KeyUpDelegate != null)) {
                this.m_KeyUpDelegate(ref a, ref b);
            }
        }
        
        /// <summary>
        /// The four arguments, two shorts then two floats, are passed by reference in their
        /// original order, so a handler can rewrite any of them before control returns to the
        /// source.
        /// </summary>
        public void MouseDown(ref short a, ref short b, ref float c, ref float d) {
            if ((this.m_MouseDownDelegate != null)) {
                this.m_MouseDownDelegate(ref a, ref b, ref c, ref d);
            }
        }
        
        /// <summary>
        /// Shares MouseDown's signature; because the event can be raised often, the cost per call
        /// is one null test plus the handler, when this helper has one.
        /// </summary>
        public void MouseMove(ref short a, ref short b, ref float c, ref float d) {
            if ((this.m_MouseMoveDelegate != null)) {
                this.m_MouseMoveDelegate(ref a, ref b, ref c, ref d);
            }
        }
        
        /// <summary>
        /// Same four by-reference arguments as MouseDown, forwarded only to a handler stored by
        /// add_MouseUp.
        /// </summary>
        public void MouseUp(ref short a, ref short b, ref float c, ref float d) {
            if ((this.m_MouseUpDelegate != null)) {
                this.m_MouseUpDelegate(ref a, ref b, ref c, ref d);
            }
        }
        
        /// <summary>
        /// Parameterless like Click; does nothing unless this helper carries a Resize handler.
        /// </summary>
        public void Resize() {
            if ((this.m_ResizeDelegate != null)) {
                this.m_ResizeDelegate();
            }
        }
        
        /// <summary>
        /// The bool is by reference, so a handler can write a value back into it that the event
        /// source reads after this call returns.
        /// </summary>
        public void validate(ref bool a) {
            if ((this.m_validateDelegate != null)) {
                this.m_validateDelegate(ref a);
            }
        }
        
        /// <summary>
        /// Internal, so only this assembly creates helpers; the explicit assignments equal the
        /// field defaults and leave the cookie at zero and every delegate null until add_ fills one
        /// in.
        /// </summary>
        internal __DcmView_SinkHelper() {
            this.m_dwCookie = 0;
            this.m_ClickDelegate = null;
            this.m_DblClickDelegate = null;
            this.m_KeyDownDelegate = null;
            this.m_KeyPressDelegate = null;
            this.m_KeyUpDelegate = null;
            this.m_MouseDownDelegate = null;
            this.m_MouseMoveDelegate = null;
            this.m_MouseUpDelegate = null;
            this.m_ResizeDelegate = null;
            this.m_validateDelegate = null;
        }
    }

    internal sealed partial class __DcmView_EventProvider : __DcmView_Event, IDisposable {

        /// <summary>
        /// Set once by the constructor and read only by Init, which asks it for the connection
        /// point.
        /// </summary>
        private IConnectionPointContainer m_ConnectionPointContainer;

        /// <summary>
        /// Null until the first add_ call and set back to null when the last helper is removed. It
        /// holds helpers for all ten events together, so its Count is the total number of live
        /// subscriptions across every event.
        /// </summary>
        private ArrayList m_aEventSinkHelpers;

        /// <summary>
        /// Null means not initialized: every add_ method tests this field to decide whether to call
        /// Init first.
        /// </summary>
        private IConnectionPoint m_ConnectionPoint;


        /// <summary>
        /// Runs only from inside an add_ method, under the provider lock, and only while
        /// m_ConnectionPoint is null. It looks up the connection point for the event interface and
        /// starts an empty helper list.
        /// </summary>
        private void Init() {
            IConnectionPoint pCP = null;
            // Interface ID of the event interface, built from its 16-byte layout with
            // Guid(byte[]); FindConnectionPoint must receive exactly this ID to return the
            // matching connection point.
            Guid IID__DcmView_Event = new System.Guid(new byte[] {
                                154,
                                84,
                                128,
                                226,
                                64,
                                59,
                                39,
                                71,
                                176,
                                7,
                                125,
                                233,
                                20,
                                44,
                                62,
                                218});
            // If this call throws, the assignment below never runs, m_ConnectionPoint stays null,
            // and the next add_ call attempts Init again.
            this.m_ConnectionPointContainer.FindConnectionPoint(ref IID__DcmView_Event, out pCP);
            this.m_ConnectionPoint = ((IConnectionPoint)(pCP));
            // A fresh list on every initialization, so helpers from an earlier, released
            // connection point never mix with the new one.
            this.m_aEventSinkHelpers = new ArrayList();
        }


        /// <summary>
        /// Subscribes a Click handler. Steps under the lock: initialize lazily, create a helper,
        /// Advise it, record the cookie and the handler, then append the helper to the list. If
        /// Init or Advise throws, nothing is added to the list and the finally block still releases
        /// the lock.
        /// </summary>
        public void add_Click(__DcmView_ClickEventHandler handler) {
            // Locks on the provider instance itself, which serializes all add_ and remove_ calls;
            // outside code that locks the same object will contend with them.
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                // One helper per subscription: adding the same handler twice creates two helpers
                // and two Advise registrations, so that handler runs twice per Click until it is
                // removed twice.
                __DcmView_SinkHelper helper = new __DcmView_SinkHelper();
                int cookie = 0;
                // Registers the helper with the source; from here on the source may call its
                // methods, which is why the helper tolerates a still-null delegate.
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_ClickDelegate = handler;
                // The helper joins the list only after Advise succeeded, so every listed helper
                // holds a valid cookie for Unadvise.
                this.m_aEventSinkHelpers.Add(helper);

            }
            finally {
                // Releases the lock on every path, including exceptions from Init or Advise.
                System.Threading.Monitor.Exit(this);
            }
        }


        /// <summary>
        /// Unsubscribes the first helper whose Click delegate equals the handler. If the list is
        /// null, meaning nothing was ever added or everything has been removed, or if no helper
        /// matches, the method does nothing.
        /// </summary>
        public void remove_Click(__DcmView_ClickEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    // The count is taken before any removal, and the loop breaks right after
                    // RemoveAt, so the shifted indices are never read again.
                    int cnt = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < cnt; i = (i + 1)) {
                        __DcmView_SinkHelper helper = ((__DcmView_SinkHelper)(this.m_aEventSinkHelpers[i]));
                        // Delegate Equals compares target and method, so a different delegate
                        // instance wrapping the same method on the same object still matches.
                        // Helpers created for other events have null here and are skipped.
                        if (((helper.m_ClickDelegate != null)
                                    && helper.m_ClickDelegate.Equals(handler))) {
                            // The helper leaves the list before Unadvise; if Unadvise throws, the
                            // helper is already gone from the list.
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // cnt counts helpers for every event, not just Click. Example: one
                            // Click and one Resize helper give cnt 2, so removing Click only
                            // breaks and keeps the connection point; a later remove_Resize then
                            // sees cnt 1 and takes the release branch.
                            if ((cnt > 1)) {
                                break;
                            }
                            else {
                                // Releases the connection point and nulls both fields, returning
                                // the provider to its initial state so the next add_ call runs
                                // Init again.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                        }
                    }
                }

            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }


        /// <summary>
        /// Same steps as add_Click, but the handler goes into m_DblClickDelegate; the new helper
        /// shares the single connection point and list with the helpers of every other event.
        /// </summary>
        public void add_DblClick(__DcmView_DblClickEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                __DcmView_SinkHelper helper = new __DcmView_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_DblClickDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);

            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }


        /// <summary>
        /// Matches only helpers carrying a DblClick delegate. Whether the connection point is
        /// released still depends on the count of helpers across all events, not on DblClick alone.
        /// </summary>
        public void remove_DblClick(__DcmView_DblClickEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int cnt = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < cnt; i = (i + 1)) {
                        __DcmView_SinkHelper helper = ((__DcmView_SinkHelper)(this.m_aEventSinkHelpers[i]));
                        if (((helper.m_DblClickDelegate != null)
                                    && helper.m_DblClickDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if ((cnt > 1)) {
                                break;
                            }
                            else {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                        }
                    }
                }

            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }


        /// <summary>
        /// The delegate type fixes the two by-reference shorts that the helper's KeyDown passes
        /// through unchanged.
        /// </summary>
        public void add_KeyDown(__DcmView_KeyDownEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                __DcmView_SinkHelper helper = new __DcmView_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_KeyDownDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);

            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }


        /// <summary>
        /// Duplicates are removed one per call: with the same KeyDown handler added twice, the
        /// first call detaches the earlier helper and a second call is needed for the other.
        /// </summary>
        public void remove_KeyDown(__DcmView_KeyDownEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int cnt = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < cnt; i = (i + 1)) {
                        __DcmView_SinkHelper helper = ((__DcmView_SinkHelper)(this.m_aEventSinkHelpers[i]));
                        if (((helper.m_KeyDownDelegate != null)
                                    && helper.m_KeyDownDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if ((cnt > 1)) {
                                break;
                            }
                            else {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                        }
                    }
                }

            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }


        /// <summary>
        /// Same lazy-initialize, Advise, record, append sequence as the other add_ methods, storing
        /// the single-argument KeyPress handler.
        /// </summary>
        public void add_KeyPress(__DcmView_KeyPressEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                __DcmView_SinkHelper helper = new __DcmView_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_KeyPressDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);

            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }


        /// <summary>
        /// A null handler never matches, because Equals on a non-null delegate returns false for
        /// null, so the call leaves everything in place.
        /// </summary>
        public void remove_KeyPress(__DcmView_KeyPressEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int cnt = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < cnt; i = (i + 1)) {
                        __DcmView_SinkHelper helper = ((__DcmView_SinkHelper)(this.m_aEventSinkHelpers[i]));
                        if (((helper.m_KeyPressDelegate != null)
                                    && helper.m_KeyPressDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if ((cnt > 1)) {
                                break;
                            }
                            else {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                        }
                    }
                }

            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }


        /// <summary>
        /// Subscribes a KeyUp handler with its own helper and cookie, independent of any KeyDown
        /// subscription even if the same object handles both.
        /// </summary>
        public void add_KeyUp(__DcmView_KeyUpEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                __DcmView_SinkHelper helper = new __DcmView_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_KeyUpDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);

            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }


        /// <summary>
        /// Removes one KeyUp helper. The release branch runs only when that helper was the last one
        /// in the whole list.
        /// </summary>
        public void remove_KeyUp(__DcmView_KeyUpEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int cnt = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < cnt; i = (i + 1)) {
                        __DcmView_SinkHelper helper = ((__DcmView_SinkHelper)(this.m_aEventSinkHelpers[i]));
                        if (((helper.m_KeyUpDelegate != null)
                                    && helper.m_KeyUpDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if ((cnt > 1)) {
                                break;
                            }
                            else {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                        }
                    }
                }

            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }


        /// <summary>
        /// Each mouse event has its own add_ method and its own helper, so one object handling
        /// down, move and up holds three Advise registrations.
        /// </summary>
        public void add_MouseDown(__DcmView_MouseDownEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                __DcmView_SinkHelper helper = new __DcmView_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_MouseDownDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);

            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }


        /// <summary>
        /// Unsubscribing MouseDown leaves the MouseMove and MouseUp helpers advised; their delegate
        /// fields are null here, so the match test skips them.
        /// </summary>
        public void remove_MouseDown(__DcmView_MouseDownEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int cnt = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < cnt; i = (i + 1)) {
                        __DcmView_SinkHelper helper = ((__DcmView_SinkHelper)(this.m_aEventSinkHelpers[i]));
                        if (((helper.m_MouseDownDelegate != null)
                                    && helper.m_MouseDownDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if ((cnt > 1)) {
                                break;
                            }
                            else {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                        }
                    }
                }

            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }


        /// <summary>
        /// Stores the MouseMove handler; once the helper is advised, every move event fired by the
        /// source runs through the helper's MouseMove.
        /// </summary>
        public void add_MouseMove(__DcmView_MouseMoveEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                __DcmView_SinkHelper helper = new __DcmView_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_MouseMoveDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);

            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }


        /// <summary>
        /// Same search-remove-Unadvise sequence; with no matching MouseMove helper the loop ends
        /// without changing the list or the connection point.
        /// </summary>
        public void remove_MouseMove(__DcmView_MouseMoveEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int cnt = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < cnt; i = (i + 1)) {
                        __DcmView_SinkHelper helper = ((__DcmView_SinkHelper)(this.m_aEventSinkHelpers[i]));
                        if (((helper.m_MouseMoveDelegate != null)
                                    && helper.m_MouseMoveDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if ((cnt > 1)) {
                                break;
                            }
                            else {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                        }
                    }
                }

            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }


        /// <summary>
        /// Registers a MouseUp sink using the same connection point that Init looked up for all
        /// events.
        /// </summary>
        public void add_MouseUp(__DcmView_MouseUpEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                __DcmView_SinkHelper helper = new __DcmView_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_MouseUpDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);

            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }


        /// <summary>
        /// Detaches one MouseUp helper, releasing the connection point when it was the only helper
        /// left.
        /// </summary>
        public void remove_MouseUp(__DcmView_MouseUpEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int cnt = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < cnt; i = (i + 1)) {
                        __DcmView_SinkHelper helper = ((__DcmView_SinkHelper)(this.m_aEventSinkHelpers[i]));
                        if (((helper.m_MouseUpDelegate != null)
                                    && helper.m_MouseUpDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if ((cnt > 1)) {
                                break;
                            }
                            else {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                        }
                    }
                }

            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }


        /// <summary>
        /// Resize takes no arguments, so the helper only needs to know whether a handler is
        /// present.
        /// </summary>
        public void add_Resize(__DcmView_ResizeEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                __DcmView_SinkHelper helper = new __DcmView_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_ResizeDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);

            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }


        /// <summary>
        /// Removes a Resize helper by delegate equality, using the cookie stored when it was
        /// advised.
        /// </summary>
        public void remove_Resize(__DcmView_ResizeEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int cnt = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < cnt; i = (i + 1)) {
                        __DcmView_SinkHelper helper = ((__DcmView_SinkHelper)(this.m_aEventSinkHelpers[i]));
                        if (((helper.m_ResizeDelegate != null)
                                    && helper.m_ResizeDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if ((cnt > 1)) {
                                break;
                            }
                            else {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                        }
                    }
                }

            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }


        /// <summary>
        /// Subscribes a validate handler, which receives the by-reference bool that the helper's
        /// validate passes through.
        /// </summary>
        public void add_validate(__DcmView_validateEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                __DcmView_SinkHelper helper = new __DcmView_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_validateDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);

            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }


        /// <summary>
        /// Last of the ten remove_ methods and identical in shape: match on m_validateDelegate,
        /// remove, Unadvise, and release the connection point if the list had one entry.
        /// </summary>
        public void remove_validate(__DcmView_validateEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int cnt = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < cnt; i = (i + 1)) {
                        __DcmView_SinkHelper helper = ((__DcmView_SinkHelper)(this.m_aEventSinkHelpers[i]));
                        if (((helper.m_validateDelegate != null)
                                    && helper.m_validateDelegate.Equals(handler))) {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if ((cnt > 1)) {
                                break;
                            }
                            else {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                        }
                    }
                }

            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// The cast throws InvalidCastException when the object does not implement
        /// IConnectionPointContainer. No connection point is looked up here; that waits for the
        /// first add_ call.
        /// </summary>
        public __DcmView_EventProvider(object container) {
            this.m_ConnectionPointContainer = ((IConnectionPointContainer)(container));
        }

        /// <summary>
        /// Calls the Finalize method declared on System.Object on this instance through reflection.
        /// Subscriptions are detached only by the remove_ methods; this method touches neither the
        /// helper list nor the connection point.
        /// </summary>
        public void Dispose() {
            typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
            // Tells the garbage collector not to run a finalizer for this provider.
            System.GC.SuppressFinalize(this);
        }
    }
}
