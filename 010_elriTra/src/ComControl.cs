#pragma warning disable 1591

namespace elriTra
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// Coclass interface of the component: the methods of _ComControl and the events of
    /// __ComControl in one type. It carries the IID of the default interface, as tlbimp gives it.
    /// </summary>
    [ComImport()]
    [Guid("D1683A58-39C1-4CCC-B440-EB8373E1E187")]
    [CoClass(typeof(ComControlClass))]
    public interface ComControl : elriTra._ComControl, elriTra.__ComControl_Event
    {
    }

    /// <summary>
    /// The events of the outgoing interface __ComControl as .NET events; __ComControl_EventProvider
    /// turns adding and removing a handler into Advise and Unadvise.
    /// </summary>
    [ComVisible(false)]
    [ComEventInterface(typeof(elriTra.__ComControl), typeof(elriTra.__ComControl_EventProvider))]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface __ComControl_Event
    {
        event __ComControl_KlickLinksEventHandler KlickLinks;

        event __ComControl_KlickRechtsEventHandler KlickRechts;
    }

    public partial class ComControlClass
    {
        public virtual extern event __ComControl_KlickLinksEventHandler KlickLinks;

        public virtual extern event __ComControl_KlickRechtsEventHandler KlickRechts;
    }

    /// <summary>
    /// The provider's add_ and remove_ methods are the accessors of the __ComControl_Event events.
    /// </summary>
    sealed partial class __ComControl_EventProvider
    {
        event __ComControl_KlickLinksEventHandler __ComControl_Event.KlickLinks
        {
            add { add_KlickLinks(value); }
            remove { remove_KlickLinks(value); }
        }

        event __ComControl_KlickRechtsEventHandler __ComControl_Event.KlickRechts
        {
            add { add_KlickRechts(value); }
            remove { remove_KlickRechts(value); }
        }
    }
}
#pragma warning restore 1591
