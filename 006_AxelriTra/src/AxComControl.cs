/*
 * Hosts an ActiveX control inside Windows Forms through AxHost, identified by the class id passed
 * to the base constructor. AttachInterfaces stores the live control object in the ocx field. Each
 * public method forwards its ref argument to that object, and throws InvalidActiveXStateException
 * while the field is still null. CreateSink links an AxComControlEventMulticaster to the control's
 * connection point and keeps the cookie so that DetachSink can break the link. The internal Raise
 * methods invoke whatever handlers the two custom events have stored.
 */
namespace AxelriTra
{
    #pragma warning disable 1591

    /// <summary>
    /// DefaultEvent makes KlickLinks the event that the Windows Forms designer selects first for
    /// this control.
    /// </summary>
    [System.ComponentModel.DesignTimeVisible(true)]
    [System.ComponentModel.DefaultEvent("KlickLinks")]
    [System.Windows.Forms.AxHost.ClsidAttribute("{15ed81e5-da0e-4618-afb0-2d0043518bea}")]
    public class AxComControl : AxHost
    {
        /// <summary>
        /// Stays null until AttachInterfaces succeeds, and every forwarding method checks it before
        /// use.
        /// </summary>
        private elriTra._ComControl ocx;
        private AxComControlEventMulticaster eventMulticaster;
        /// <summary>
        /// Set only when CreateSink succeeds. If it is still null, DetachSink's Disconnect call
        /// throws, and the catch there swallows that exception.
        /// </summary>
        private AxHost.ConnectionPointCookie cookie;
        /// <summary>
        /// These backing delegates are null while no handler is subscribed. The Raise methods test
        /// for that before invoking.
        /// </summary>
        private System.EventHandler KlickLinksEvent;
        private System.EventHandler KlickRechtsEvent;

        public AxComControl() : 
                base("15ed81e5-da0e-4618-afb0-2d0043518bea")
        {
        }

        public event System.EventHandler KlickLinks
        {
            add
            {
                System.EventHandler handler;
                System.EventHandler eventHandler = this.KlickLinksEvent;

                // Lock-free update: CompareExchange writes the combined delegate only if the field
                // still holds the snapshot taken in handler. If another thread changed the field
                // in between, the returned value differs, the loop retries on that value, and
                // neither handler is lost.
                do
                {
                    handler = eventHandler;
                    System.EventHandler value2 = (System.EventHandler)System.Delegate.Combine(handler, value);
                    eventHandler = System.Threading.Interlocked.CompareExchange<System.EventHandler>(ref this.KlickLinksEvent, value2, handler);
                } while ((object)eventHandler != (object)handler);
            }
            remove
            {
                System.EventHandler handler;
                System.EventHandler eventHandler = this.KlickLinksEvent;

                do
                {
                    handler = eventHandler;
                    // Delegate.Remove returns null when the last handler is removed. It returns
                    // the list unchanged if value was never added; the loop still ends after one
                    // successful swap.
                    System.EventHandler value2 = (System.EventHandler)System.Delegate.Remove(handler, value);
                    eventHandler = System.Threading.Interlocked.CompareExchange<System.EventHandler>(ref this.KlickLinksEvent, value2, handler);
                } while ((object)eventHandler != (object)handler);
            }
        }

        /// <summary>
        /// Uses the same compare-and-swap pattern as KlickLinks, against its own backing field.
        /// </summary>
        public event System.EventHandler KlickRechts
        {
            add
            {
                System.EventHandler handler;
                System.EventHandler eventHandler = this.KlickRechtsEvent;

                do
                {
                    handler = eventHandler;
                    System.EventHandler value2 = (System.EventHandler)System.Delegate.Combine(handler, value);
                    eventHandler = System.Threading.Interlocked.CompareExchange<System.EventHandler>(ref this.KlickRechtsEvent, value2, handler);
                } while ((object)eventHandler != (object)handler);
            }
            remove
            {
                System.EventHandler handler;
                System.EventHandler eventHandler = this.KlickRechtsEvent;

                do
                {
                    handler = eventHandler;
                    System.EventHandler value2 = (System.EventHandler)System.Delegate.Remove(handler, value);
                    eventHandler = System.Threading.Interlocked.CompareExchange<System.EventHandler>(ref this.KlickRechtsEvent, value2, handler);
                } while ((object)eventHandler != (object)handler);
            }
        }

        public virtual void Connect()
        {
            // Guards against calls made before the underlying control has been attached, or when
            // attaching failed.
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Connect", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Connect();

        }

        public virtual void ImageCam(ref bool status)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ImageCam", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Because status is passed by ref, any value the control writes comes back in the
            // caller's variable.
            this.ocx.ImageCam(ref status);

        }

        public virtual void USBPort(ref bool status)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("USBPort", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.USBPort(ref status);

        }

        /// <summary>
        /// Same guard-and-forward pattern, but the ref parameter is a string.
        /// </summary>
        public virtual void COMPort(ref string status)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("COMPort", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.COMPort(ref status);

        }

        public virtual void SetFußschalterNurAufEinEventReagieren(ref bool wert)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetFußschalterNurAufEinEventReagieren", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetFußschalterNurAufEinEventReagieren(ref wert);

        }

        public virtual void SetFußschalterPrellenVerhindern(ref bool wert)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetFußschalterPrellenVerhindern", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetFußschalterPrellenVerhindern(ref wert);

        }

        public virtual void SetTimerSpeed(ref bool wert)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetTimerSpeed", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetTimerSpeed(ref wert);

        }

        protected override void CreateSink()
        {
            try
            {
                // The multicaster receives this host so that it can reach the internal Raise
                // methods.
                this.eventMulticaster = new AxComControlEventMulticaster(this);
                // The connection point is looked up on the control using the event interface type
                // given here, with the multicaster as the sink.
                this.cookie = new AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(elriTra.__ComControl));

            }
            catch (System.Exception)
            {
            }

        }

        protected override void DetachSink()
        {
            try
            {
                // Disconnecting through the saved cookie stops the control from calling the
                // multicaster.
                this.cookie.Disconnect();

            }
            catch (System.Exception)
            {
            }

        }

        protected override void AttachInterfaces()
        {
            try
            {
                // If GetOcx fails or the object lacks the expected interface, the catch below
                // leaves ocx null. Later method calls then throw InvalidActiveXStateException.
                this.ocx = ((elriTra._ComControl)(this.GetOcx()));

            }
            catch (System.Exception)
            {
            }

        }

        internal void RaiseOnKlickLinks(object sender, System.EventArgs e)
        {
            // Skips the call when there are no subscribers, which avoids invoking a null delegate.
            if ((this.KlickLinksEvent != null))
            {
                this.KlickLinksEvent(sender, e);
            }

        }

        internal void RaiseOnKlickRechts(object sender, System.EventArgs e)
        {
            if ((this.KlickRechtsEvent != null))
            {
                this.KlickRechtsEvent(sender, e);
            }

        }
    }
    #pragma warning restore 1591
}
