/*
 * Bridges a COM control's events to .NET delegates and declares the control's dispatch methods.
 * The provider receives the control's COM object in its constructor, and the first add call looks
 * up a connection point, which the provider then keeps. Each add creates a sink, registers it with
 * the connection point to get a cookie, and stores it in one list that both events share. When the
 * control raises an event, COM calls the sink, which invokes its delegate. Remove finds a sink by
 * delegate equality, unregisters it by its cookie, and releases the connection point when the list
 * held a single sink.
 */
#pragma warning disable 1591

namespace elriTra
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;
    using System.Collections;

    /// <summary>
    /// Receives the control's outgoing calls through the __ComControl interface; each instance
    /// serves one subscription, so only one of its two delegate fields is set by the provider.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    public sealed class __ComControl_SinkHelper : elriTra.__ComControl
    {
        /// <summary>
        /// Cookie returned by Advise; remove passes it back to Unadvise to detach exactly this
        /// sink.
        /// </summary>
        public int m_dwCookie;
        /// <summary>
        /// Null until the provider assigns it just after Advise, so an event arriving in that gap
        /// calls nothing.
        /// </summary>
        public __ComControl_KlickLinksEventHandler m_KlickLinksDelegate;
        public __ComControl_KlickRechtsEventHandler m_KlickRechtsDelegate;
        
        internal __ComControl_SinkHelper()
        {
            m_dwCookie = 0;
            m_KlickLinksDelegate = null;
            m_KlickRechtsDelegate = null;
        }
        
        /// <summary>
        /// Called by COM for the left-click event; the null check lets a sink that holds only the
        /// other event's delegate ignore this call.
        /// </summary>
        public void KlickLinks()
        {
            if ((m_KlickLinksDelegate != null))
            {
                m_KlickLinksDelegate();
            }
        }
        public void KlickRechts()
        {
            if ((m_KlickRechtsDelegate != null))
            {
                m_KlickRechtsDelegate();
            }
        }
    }
    
    [ComImport()]
    [Guid("15ED81E5-DA0E-4618-AFB0-2D0043518BEA")]
    [ClassInterface(ClassInterfaceType.None)]
    [TypeLibType(TypeLibTypeFlags.FControl)]
    [ComSourceInterfaces("elriTra.__ComControl\0\0")]
    public partial class ComControlClass : elriTra._ComControl, elriTra.ComControl, elriTra.__ComControl_Event
    {
        /// <summary>
        /// The class and the _ComControl interface give each method the same DispId, so late-bound
        /// calls through either reach the same control member.
        /// </summary>
        [DispId(1610809348)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Connect();
        
        [DispId(1610809349)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void ImageCam([In, Out]  ref bool Status);
        
        [DispId(1610809350)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void USBPort([In, Out]  ref bool Status);
        
        [DispId(1610809351)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void COMPort([In, Out]  [MarshalAs(UnmanagedType.BStr)] ref string Status);
        
        [DispId(1610809353)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void SetFußschalterNurAufEinEventReagieren([In, Out]  ref bool Wert);
        
        [DispId(1610809354)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void SetFußschalterPrellenVerhindern([In, Out]  ref bool Wert);
        
        [DispId(1610809355)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void SetTimerSpeed([In, Out]  ref bool Wert);
    }
    
    /// <summary>
    /// Dual interface: callers can bind to it early through the vtable or late through IDispatch by
    /// DispId.
    /// </summary>
    [ComImport()]
    [Guid("D1683A58-39C1-4CCC-B440-EB8373E1E187")]
    [TypeLibType(((short)(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)))]
    public interface _ComControl
    {
        [DispId(1610809348)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void Connect();
        
        [DispId(1610809349)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void ImageCam([In, Out]  ref bool Status);
        
        [DispId(1610809350)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void USBPort([In, Out]  ref bool Status);
        
        [DispId(1610809351)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void COMPort([In, Out]  [MarshalAs(UnmanagedType.BStr)] ref string Status);
        
        [DispId(1610809353)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void SetFußschalterNurAufEinEventReagieren([In, Out]  ref bool Wert);
        
        [DispId(1610809354)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void SetFußschalterPrellenVerhindern([In, Out]  ref bool Wert);
        
        [DispId(1610809355)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void SetTimerSpeed([In, Out]  ref bool Wert);
    }
    
    /// <summary>
    /// Dispatch-only outgoing interface that the control calls; PreserveSig keeps HRESULTs from
    /// being turned into exceptions.
    /// </summary>
    [ComImport()]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(((short)(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)))]
    [Guid("D831DCC0-BAEF-465D-AD1F-8110E14A041F")]
    public interface __ComControl
    {
        [DispId(1)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        void KlickLinks();
        
        [DispId(2)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        void KlickRechts();
    }
    
    /// <summary>
    /// Handlers take no arguments, so a subscriber learns only which click happened.
    /// </summary>
    [ComVisible(false)]
    public delegate void __ComControl_KlickLinksEventHandler();
    
    [ComVisible(false)]
    public delegate void __ComControl_KlickRechtsEventHandler();
    
    sealed partial class __ComControl_EventProvider : IDisposable, elriTra.__ComControl_Event
    {
        /// <summary>
        /// The control's COM object, cast in the constructor; Init uses it only to find the
        /// connection point.
        /// </summary>
        System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// Holds sinks for both events together; it is null before the first add and again after
        /// the last sink is removed.
        /// </summary>
        System.Collections.ArrayList m_aEventSinkHelpers;
        System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;  

        /// <summary>
        /// Runs lazily from the first add, and again after a remove has released the connection
        /// point.
        /// </summary>
        void Init()
        {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint pConnectionPoint = null;
            // Asks the container for the connection point whose interface ID is this GUID, built
            // from its byte form.
            Guid tmpguid=new Guid(new Byte[] {192,220,49,216,239,186,93,70,173,31,129,16,225,74,4,31});
            m_ConnectionPointContainer.FindConnectionPoint(ref tmpguid,out pConnectionPoint);
            m_ConnectionPoint = (System.Runtime.InteropServices.ComTypes.IConnectionPoint)pConnectionPoint;
            // Replaces the sink list, so any earlier list contents do not carry over.
            m_aEventSinkHelpers = new ArrayList();
        }

        /// <summary>
        /// The lock on this serializes add and remove, so the list and the connection point change
        /// together.
        /// </summary>
        public void add_KlickLinks(elriTra.__ComControl_KlickLinksEventHandler handler)
        {
            lock(this)
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                elriTra.__ComControl_SinkHelper eventSink = new elriTra.__ComControl_SinkHelper();
                Int32 dwCookie=0;
                // Advise must succeed before the sink is stored; if it throws, nothing is added to
                // the list.
                m_ConnectionPoint.Advise(eventSink, out dwCookie);
                eventSink.m_dwCookie = dwCookie;
                eventSink.m_KlickLinksDelegate = handler;
                this.m_aEventSinkHelpers.Add(eventSink);
            }
        }
        
        /// <summary>
        /// Only the first sink whose delegate equals the handler is removed; subscribing the same
        /// handler twice needs two removes.
        /// </summary>
        public void remove_KlickLinks(elriTra.__ComControl_KlickLinksEventHandler handler)
        {
            lock(this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    // The count is taken before RemoveAt, which is safe here only because the loop
                    // breaks right after a removal.
                    Int32 cnt = m_aEventSinkHelpers.Count;
                    for (Int32 i = 0; i < cnt; i++)
                    {
                        elriTra.__ComControl_SinkHelper eventSink = (elriTra.__ComControl_SinkHelper)m_aEventSinkHelpers[i];
                        // Delegate Equals matches the same target and method, so a new delegate
                        // wrapping the same method also matches.
                        if (((eventSink.m_KlickLinksDelegate != null) 
                                    && eventSink.m_KlickLinksDelegate.Equals(handler)))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(eventSink.m_dwCookie);
                            // The count includes sinks of both events: with one left-click sink
                            // and one right-click sink, removing either sees 2 and keeps the
                            // connection point.
                            if (cnt == 1)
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
        }
        
        /// <summary>
        /// Mirrors the left-click add; the sink stores only the right-click delegate.
        /// </summary>
        public void add_KlickRechts(elriTra.__ComControl_KlickRechtsEventHandler handler)
        {
            lock(this)
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                elriTra.__ComControl_SinkHelper eventSink = new elriTra.__ComControl_SinkHelper();
                Int32 dwCookie=0;
                m_ConnectionPoint.Advise(eventSink, out dwCookie);
                eventSink.m_dwCookie = dwCookie;
                eventSink.m_KlickRechtsDelegate = handler;
                this.m_aEventSinkHelpers.Add(eventSink);
            }
        }
        
        /// <summary>
        /// Same matching and release rules as the left-click remove, checking only right-click
        /// delegates.
        /// </summary>
        public void remove_KlickRechts(elriTra.__ComControl_KlickRechtsEventHandler handler)
        {
            lock(this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    Int32 cnt = m_aEventSinkHelpers.Count;
                    for (Int32 i = 0; i < cnt; i++)
                    {
                        elriTra.__ComControl_SinkHelper eventSink = (elriTra.__ComControl_SinkHelper)m_aEventSinkHelpers[i];
                        if (((eventSink.m_KlickRechtsDelegate != null) 
                                    && eventSink.m_KlickRechtsDelegate.Equals(handler)))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(eventSink.m_dwCookie);
                            if (cnt == 1)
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
        }
        
        /// <summary>
        /// Only stores the cast container; no COM lookup happens until the first add.
        /// </summary>
        public __ComControl_EventProvider(object pUnk)
        {
            m_ConnectionPointContainer = (System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)pUnk;
        }
        
        /// <summary>
        /// Only suppresses finalization; sinks stay registered until the remove methods detach
        /// them.
        /// </summary>
        public void Dispose()
        {
            System.GC.SuppressFinalize(this);
        }
    }
}
#pragma warning restore 1591
