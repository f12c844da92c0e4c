/*
 * Hosts a COM ActiveX control on Windows Forms through AxHost and exposes its methods as ordinary
 * members. AttachInterfaces stores the control's interface in ocx once AxHost has created the
 * control. Every public method first checks ocx and throws InvalidActiveXStateException while it
 * is null; otherwise it forwards its arguments and returns the control's result unchanged.
 * CreateSink connects an event multicaster through a connection point, and DetachSink breaks that
 * link. Exceptions in those three overrides are swallowed, so a failed attach leaves ocx null and
 * later calls throw instead.
 */
#pragma warning disable 1591

namespace AxlorvaDex
{
    using System;
    
    
    /// <summary>
    /// The class ID in this attribute and the string passed to the base constructor name the same
    /// COM class, so keep the two in step.
    /// </summary>
    [System.Windows.Forms.AxHost.ClsidAttribute("{efb9b151-a502-4a2b-b8e4-ace3bf2d7b10}")]
    [System.ComponentModel.DesignTimeVisible(true)]
    public class Axkonverter : AxHost
    {
        /// <summary>
        /// Stays null until AttachInterfaces succeeds, and the null check at the top of each method
        /// relies on that.
        /// </summary>
        private lorvaDex._konverter ocx;
        
        /// <summary>
        /// Event receiver that CreateSink builds and hands to the connection point.
        /// </summary>
        private AxkonverterEventMulticaster eventMulticaster;
        
        /// <summary>
        /// Handle for the event connection, which DetachSink uses to disconnect.
        /// </summary>
        private AxHost.ConnectionPointCookie cookie;
        
        public Axkonverter() : 
                base("efb9b151-a502-4a2b-b8e4-ace3bf2d7b10")
        {
        }
        
        /// <summary>
        /// The array is passed by ref, so the control may replace the caller's array as well as
        /// return a result. The other ref parameters in this class behave the same way.
        /// </summary>
        public virtual System.Array DeCrypt(ref System.Array inputByte)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DeCrypt", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            System.Array retVal = this.ocx.DeCrypt(ref inputByte);
            return retVal;
        }
        
        public virtual string ArchilinoExtractFile(ref string inputFile, ref string outputFile, ref bool pictureMode)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ArchilinoExtractFile", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.ArchilinoExtractFile(ref inputFile, ref outputFile, ref pictureMode);
            return retVal;
        }
        
        public virtual string ArchilinoExtractFilev6(ref string inputFile, ref string outputFile, ref bool pictureMode)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ArchilinoExtractFilev6", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.ArchilinoExtractFilev6(ref inputFile, ref outputFile, ref pictureMode);
            return retVal;
        }
        
        public virtual bool LeadSavePage(ref System.Array inputByte, ref short seite, ref string dateiname)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("LeadSavePage", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.LeadSavePage(ref inputByte, ref seite, ref dateiname);
            return retVal;
        }
        
        public virtual short LeadGetPages(ref System.Array inputByte)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("LeadGetPages", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.LeadGetPages(ref inputByte);
            return retVal;
        }
        
        public virtual object DeCryptFile(ref string quelle, ref string ziel)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DeCryptFile", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            object retVal = this.ocx.DeCryptFile(ref quelle, ref ziel);
            return retVal;
        }
        
        public virtual string FileRead(string sFile)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FileRead", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // This overload is shorthand for the three-argument form, passing nStartPos 1 and
            // nBytesToRead 0; the control decides how to interpret those values.
            string retVal = this.ocx.FileRead(sFile, 1, 0);
            return retVal;
        }
        
        public virtual string FileRead(string sFile, int nStartPos, int nBytesToRead)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FileRead", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.FileRead(sFile, nStartPos, nBytesToRead);
            return retVal;
        }
        
        /// <summary>
        /// If the multicaster or cookie cannot be created, the exception is swallowed. The cookie
        /// then stays null and no events arrive.
        /// </summary>
        protected override void CreateSink()
        {
            try
            {
                this.eventMulticaster = new AxkonverterEventMulticaster(this);
                this.cookie = new AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(lorvaDex.__konverter));
            }
            catch (System.Exception )
            {
            }
        }
        
        /// <summary>
        /// If CreateSink failed and cookie is null, the exception raised by Disconnect is caught
        /// here as well.
        /// </summary>
        protected override void DetachSink()
        {
            try
            {
                this.cookie.Disconnect();
            }
            catch (System.Exception )
            {
            }
        }
        
        protected override void AttachInterfaces()
        {
            try
            {
                // The cast throws if the object from GetOcx lacks the expected interface. The
                // catch leaves ocx null, so every method call then throws
                // InvalidActiveXStateException.
                this.ocx = ((lorvaDex._konverter)(this.GetOcx()));
            }
            catch (System.Exception )
            {
            }
        }
    }
}
