using AxelriTra;

namespace AxelriTra
{
    /// <summary>
    /// Handles the events coming from an ActiveX control.
    /// </summary>
    [global::System.Runtime.InteropServices.ClassInterface(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class AxComControlEventMulticaster : elriTra.__ComControl
    {
        /// <summary>
        /// Every callback is forwarded to this wrapper; if it is null, each callback throws.
        /// </summary>
        private AxComControl parent;
        
        /// <summary>
		/// Initializes a new instance of AxComControlEventMulticaster.
		/// </summary>
		public AxComControlEventMulticaster(AxComControl parent)
		{
			this.parent = parent;
		}
		
		/// <summary>
		/// Raises the Klicklinks event.
		/// </summary>
		public virtual void KlickLinks()
		{
			System.EventArgs e = new System.EventArgs();
			// Passes the wrapper as sender, so host handlers receive the control they subscribed
			// on rather than this sink.
			parent.RaiseOnKlickLinks(parent, e);
		}
		
		/// <summary>
		/// Raises the Klickrechts event.
		/// </summary>
		public virtual void KlickRechts()
		{
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnKlickRechts(parent, e);
		}
    }
}
