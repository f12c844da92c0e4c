// Stands in for System.Windows.Forms.AxHost, the base of the ActiveX wrappers AxDcmView,
// AxComControl and Axkonverter. Mono hosts no ActiveX control (its AxHost throws on CreateHandle,
// SetVisibleCore and ConnectionPointCookie), so this host creates the managed stand-in registered
// in this assembly under the control's CLSID, hands it to the wrapper through GetOcx, and connects
// the wrapper's event sink to the stand-in's connection point.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Windows.Forms;

namespace ActiveXHost
{
    public abstract class AxHost : Control, ISupportInitialize
    {
        private readonly Guid clsid;
        private object instance;

        protected AxHost(string clsid) : this(clsid, 0)
        {
        }

        protected AxHost(string clsid, int flags)
        {
            this.clsid = new Guid(clsid);
        }

        /// <summary>Persisted state of the ActiveX control; the stand-ins keep none.</summary>
        [Browsable(false)]
        [DefaultValue(null)]
        public System.Windows.Forms.AxHost.State OcxState { get; set; }

        public void BeginInit()
        {
        }

        /// <summary>Like AxHost, a control that already sits on its parent is created here.</summary>
        public void EndInit()
        {
            if (Parent != null)
            {
                CreateInstance();
            }
        }

        public object GetOcx()
        {
            return instance;
        }

        protected bool PropsValid()
        {
            return instance != null;
        }

        protected virtual void AttachInterfaces()
        {
        }

        protected virtual void CreateSink()
        {
        }

        protected virtual void DetachSink()
        {
        }

        protected override void OnHandleCreated(EventArgs e)
        {
            CreateInstance();
            base.OnHandleCreated(e);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && instance != null)
            {
                DetachSink();
                (instance as IDisposable)?.Dispose();
                instance = null;
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Creates the stand-in once, puts a visible one into the host's area and lets the wrapper
        /// take its interfaces and connect its events.
        /// </summary>
        private void CreateInstance()
        {
            if (instance != null)
            {
                return;
            }
            instance = CreateInstanceCore(clsid);
            if (instance is Control control)
            {
                control.Dock = DockStyle.Fill;
                Controls.Add(control);
            }
            AttachInterfaces();
            CreateSink();
        }

        protected virtual object CreateInstanceCore(Guid clsid)
        {
            Type type = typeof(AxHost).Assembly.GetTypes().FirstOrDefault(t => t.IsClass && !t.IsAbstract && t.IsDefined(typeof(GuidAttribute), false) && t.GUID == clsid);
            if (type == null)
            {
                // REGDB_E_CLASSNOTREG, as COM reports a CLSID nobody registered.
                throw new COMException("Klasse nicht registriert: {" + clsid + "}", unchecked((int)0x80040154));
            }
            return Activator.CreateInstance(type);
        }

        protected static Color GetColorFromOleColor(uint color)
        {
            return ColorTranslator.FromOle((int)color);
        }

        protected static uint GetOleColorFromColor(Color color)
        {
            return (uint)ColorTranslator.ToOle(color);
        }

        protected static Font GetFontFromIFont(object font)
        {
            return ((stdole.StdFont)font)?.Font;
        }

        protected static object GetIFontFromFont(Font font)
        {
            return font == null ? null : new stdole.StdFont(font);
        }

        protected static Image GetPictureFromIPicture(object picture)
        {
            return ((stdole.StdPicture)picture)?.Image;
        }

        protected static object GetIPictureFromPicture(Image image)
        {
            return image == null ? null : new stdole.StdPicture(image);
        }

        public enum ActiveXInvokeKind
        {
            MethodInvoke = 0,
            PropertyGet = 1,
            PropertySet = 2
        }

        [AttributeUsage(AttributeTargets.Class, Inherited = false)]
        public sealed class ClsidAttribute : Attribute
        {
            public ClsidAttribute(string clsid)
            {
                Value = clsid;
            }

            public string Value { get; }
        }

        /// <summary>Thrown by a wrapper member while the control is not created.</summary>
        public class InvalidActiveXStateException : Exception
        {
            public InvalidActiveXStateException(string name, ActiveXInvokeKind kind)
                : base(kind + ": " + name)
            {
            }
        }

        /// <summary>
        /// Advises the sink on the source's connection point for the event interface, as COM's
        /// IConnectionPointContainer offers it; Disconnect unadvises it.
        /// </summary>
        public class ConnectionPointCookie
        {
            private IConnectionPoint connectionPoint;
            private int cookie;

            public ConnectionPointCookie(object source, object sink, Type eventInterface)
            {
                Guid iid = eventInterface.GUID;
                ((IConnectionPointContainer)source).FindConnectionPoint(ref iid, out connectionPoint);
                connectionPoint.Advise(sink, out cookie);
            }

            public void Disconnect()
            {
                if (connectionPoint != null)
                {
                    connectionPoint.Unadvise(cookie);
                    connectionPoint = null;
                }
            }
        }
    }
}
