/*
 * Wraps a COM object's connection point container so the event connection point for one fixed
 * interface id can be looked up. A sink helper type carries a cookie field that starts at zero.
 */
using System;
using System.Collections;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using lorvaDex;

namespace lorvaDex
{
    [ClassInterface(ClassInterfaceType.None)]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    public sealed class __konverter_SinkHelper : __konverter
    {
        public int m_dwCookie;

        internal __konverter_SinkHelper()
        {
            m_dwCookie = 0;
        }
    }

    internal sealed partial class __konverter_EventProvider : __konverter_Event, IDisposable
    {
        private IConnectionPointContainer m_ConnectionPointContainer;
        private ArrayList m_aEventSinkHelpers;
        private IConnectionPoint m_ConnectionPoint;

        private void Init()
        {
            IConnectionPoint tmp;
            // Init reads the container stored by the constructor, so it must run after
            // construction. It asks for the connection point with this fixed interface id and
            // starts an empty list for sink helpers.
            Guid _guid = new Guid(new byte[]{0x32,0xb7,0xb3,0x14,0x48,0x72,0xc,0x44,0x9f,0x30,0x71, 0x1a,0xef,0xfb,0x5 ,0x56});
            m_ConnectionPointContainer.FindConnectionPoint(ref _guid, out tmp);
            m_ConnectionPoint = tmp;
            m_aEventSinkHelpers = new ArrayList();
        }
        
        public __konverter_EventProvider(object RCWObject)
        {
            // The cast throws InvalidCastException when the passed object does not implement
            // IConnectionPointContainer.
            m_ConnectionPointContainer = (IConnectionPointContainer)RCWObject;
        }
        
        public void Dispose()
        {
            typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
            GC.SuppressFinalize(this);
        }
    }
    
}
