// Stands in for the foot-switch ActiveX control ComControl (elriTra, wrapped by
// AxelriTra.AxComControl). It watches the serial port handed to COMPort once Connect is called: a
// pressed left pedal raises CTS, a pressed right pedal raises DSR (the port drives DTR and RTS for
// the switch), and each press raises KlickLinks or KlickRechts. Without a port, or with a USB or
// ImageCam switch selected, no event is ever raised.
using System;
using System.IO;
using System.IO.Ports;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Windows.Forms;

namespace ActiveXHost
{
    [Guid("15ED81E5-DA0E-4618-AFB0-2D0043518BEA")]
    public class ComControl : elriTra._ComControl, IConnectionPointContainer, IDisposable
    {
        private readonly ConnectionPoint events;
        private readonly Timer poll = new Timer { Interval = 100 };
        private string portName = "";
        private bool usb, imageCam, onlyOneEvent, debounce;
        private SerialPort port;
        private bool left, right;
        private DateTime lastClick;

        public ComControl()
        {
            events = new ConnectionPoint(this, typeof(elriTra.__ComControl));
            poll.Tick += Poll;
        }

        public void COMPort(ref string Status)
        {
            portName = Status ?? "";
        }

        public void USBPort(ref bool Status)
        {
            usb = Status;
        }

        public void ImageCam(ref bool Status)
        {
            imageCam = Status;
        }

        public void Connect()
        {
            Close();
            if (usb || imageCam || portName == "")
            {
                return;
            }
            try
            {
                port = new SerialPort(portName) { DtrEnable = true, RtsEnable = true };
                port.Open();
            }
            catch (Exception ex) when (ex is IOException || ex is UnauthorizedAccessException || ex is ArgumentException)
            {
                // No such port here: the switch stays silent.
                port = null;
                return;
            }
            left = port.CtsHolding;
            right = port.DsrHolding;
            poll.Start();
        }

        /// <summary>When both pedals go down together, only the left one counts.</summary>
        public void SetFußschalterNurAufEinEventReagieren(ref bool Wert)
        {
            onlyOneEvent = Wert;
        }

        /// <summary>Ignores presses within 300 ms of the last click.</summary>
        public void SetFußschalterPrellenVerhindern(ref bool Wert)
        {
            debounce = Wert;
        }

        /// <summary>True polls the lines every 20 ms instead of every 100 ms.</summary>
        public void SetTimerSpeed(ref bool Wert)
        {
            poll.Interval = Wert ? 20 : 100;
        }

        private void Poll(object sender, EventArgs e)
        {
            bool l = port.CtsHolding, r = port.DsrHolding;
            bool leftPressed = l && !left, rightPressed = r && !right;
            left = l;
            right = r;
            if (onlyOneEvent && leftPressed)
            {
                rightPressed = false;
            }
            if (!leftPressed && !rightPressed || debounce && (DateTime.Now - lastClick).TotalMilliseconds < 300)
            {
                return;
            }
            lastClick = DateTime.Now;
            if (leftPressed)
            {
                events.Raise<elriTra.__ComControl>(s => s.KlickLinks());
            }
            if (rightPressed)
            {
                events.Raise<elriTra.__ComControl>(s => s.KlickRechts());
            }
        }

        private void Close()
        {
            poll.Stop();
            port?.Close();
            port = null;
        }

        public void Dispose()
        {
            Close();
            poll.Dispose();
        }

        public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum)
        {
            throw new NotImplementedException();
        }

        public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP)
        {
            events.Find(ref riid, out ppCP);
        }
    }
}
