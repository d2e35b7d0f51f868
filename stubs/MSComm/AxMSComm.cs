// Stand-in for the MSComm serial-port ActiveX control (AxMSCommLib.AxMSComm and the MSCommLib constants),
// handing on to System.IO.Ports.SerialPort. CommPort n is COMn on Windows and /dev/ttyS(n-1) elsewhere.
using System;
using System.ComponentModel;
using System.Globalization;
using System.IO.Ports;
using System.Threading;
using System.Windows.Forms;

namespace MSCommLib
{
    public enum HandshakeConstants { comNone = 0, comXOnXoff = 1, comRTS = 2, comRTSXOnXOff = 3 }
    public enum InputModeConstants { comInputModeText = 0, comInputModeBinary = 1 }
}

namespace AxMSCommLib
{
    public class AxMSComm : Control, ISupportInitialize
    {
        readonly SerialPort port = new SerialPort();

        public AxMSComm()
        {
            Visible = false;
            CommPort = 1;
            Settings = "9600,N,8,1";
            // OnComm is raised on the thread that made the control (the UI thread), through its context.
            SynchronizationContext ui = SynchronizationContext.Current;
            port.DataReceived += (s, e) =>
            {
                if (RThreshold > 0 && port.IsOpen && port.BytesToRead >= RThreshold && ui != null)
                    ui.Post(_ => OnComm?.Invoke(this, EventArgs.Empty), null);
            };
        }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public AxHost.State OcxState { get; set; }
        public void BeginInit() { }
        public void EndInit() { }

        /// <summary>Raised when RThreshold or more bytes wait to be read.</summary>
        public event EventHandler OnComm;

        short commPort;
        public short CommPort
        {
            get { return commPort; }
            set
            {
                commPort = value;
                port.PortName = Environment.OSVersion.Platform == PlatformID.Unix ? "/dev/ttyS" + (value - 1) : "COM" + value;
            }
        }

        string settings;
        /// <summary>"baud,parity,data bits,stop bits", e.g. "38400,N,8,1".</summary>
        public string Settings
        {
            get { return settings; }
            set
            {
                string[] f = value.Split(',');
                port.BaudRate = int.Parse(f[0], CultureInfo.InvariantCulture);
                switch (f[1].Trim().ToUpperInvariant())
                {
                    case "E": port.Parity = Parity.Even; break;
                    case "O": port.Parity = Parity.Odd; break;
                    case "M": port.Parity = Parity.Mark; break;
                    case "S": port.Parity = Parity.Space; break;
                    default: port.Parity = Parity.None; break;
                }
                port.DataBits = int.Parse(f[2], CultureInfo.InvariantCulture);
                string stop = f[3].Trim();
                port.StopBits = stop == "2" ? StopBits.Two : stop == "1.5" ? StopBits.OnePointFive : StopBits.One;
                settings = value;
            }
        }

        public MSCommLib.HandshakeConstants Handshaking
        {
            get { return (MSCommLib.HandshakeConstants)(int)port.Handshake; }
            set { port.Handshake = (Handshake)(int)value; }
        }

        public bool RTSEnable
        {
            get { return port.RtsEnable; }
            set { if (port.Handshake != Handshake.RequestToSend && port.Handshake != Handshake.RequestToSendXOnXOff) port.RtsEnable = value; }
        }

        public short InBufferSize
        {
            get { return (short)Math.Min(port.ReadBufferSize, short.MaxValue); }
            set { port.ReadBufferSize = value; }
        }

        public short RThreshold { get; set; }
        public short SThreshold { get; set; }
        public MSCommLib.InputModeConstants InputMode { get; set; }
        public short InputLen { get; set; }

        /// <summary>Bytes waiting to be read; setting 0 empties the receive buffer.</summary>
        public short InBufferCount
        {
            get { return port.IsOpen ? (short)Math.Min(port.BytesToRead, short.MaxValue) : (short)0; }
            set { if (value == 0 && port.IsOpen) port.DiscardInBuffer(); }
        }

        /// <summary>Bytes still to be sent; setting 0 empties the send buffer.</summary>
        public short OutBufferCount
        {
            get { return port.IsOpen ? (short)Math.Min(port.BytesToWrite, short.MaxValue) : (short)0; }
            set { if (value == 0 && port.IsOpen) port.DiscardOutBuffer(); }
        }

        public bool PortOpen
        {
            get { return port.IsOpen; }
            set { if (value && !port.IsOpen) port.Open(); else if (!value && port.IsOpen) port.Close(); }
        }

        /// <summary>Sends a byte array as it is, or a string as text.</summary>
        public object Output
        {
            set
            {
                var bytes = value as byte[];
                if (bytes != null) port.Write(bytes, 0, bytes.Length);
                else port.Write(Convert.ToString(value, CultureInfo.InvariantCulture));
            }
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) port.Dispose();
            base.Dispose(disposing);
        }
    }
}
