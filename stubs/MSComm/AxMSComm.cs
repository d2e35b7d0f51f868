// Stand-in for the MSComm serial-port ActiveX control (AxMSCommLib.AxMSComm and the MSCommLib constants),
// handing on to System.IO.Ports.SerialPort. CommPort n is COMn on Windows and /dev/ttyS(n-1) elsewhere;
// the environment setting MSCOMM_PORT<n> names another device for it instead (a pseudo-terminal, as
// the controller stand-in's serial mode makes), which is read and written as a plain stream.
using System;
using System.Collections.Generic;
using System.IO;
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
        Stream rawIn, rawOut;
        readonly List<byte> received = new List<byte>();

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
            get
            {
                if (rawIn != null) lock (received) return (short)Math.Min(received.Count, short.MaxValue);
                return port.IsOpen ? (short)Math.Min(port.BytesToRead, short.MaxValue) : (short)0;
            }
            set
            {
                if (value != 0) return;
                if (rawIn != null) lock (received) received.Clear();
                else if (port.IsOpen) port.DiscardInBuffer();
            }
        }

        /// <summary>
        /// Takes InputLen waiting bytes (all with InputLen 0): a byte array in binary mode, else text.
        /// </summary>
        public object Input
        {
            get
            {
                byte[] b;
                if (rawIn != null)
                    lock (received)
                    {
                        b = received.GetRange(0, InputLen > 0 ? Math.Min(InputLen, received.Count) : received.Count).ToArray();
                        received.RemoveRange(0, b.Length);
                    }
                else
                {
                    b = new byte[port.IsOpen ? (InputLen > 0 ? Math.Min(InputLen, port.BytesToRead) : port.BytesToRead) : 0];
                    if (b.Length > 0) port.Read(b, 0, b.Length);
                }
                if (InputMode == MSCommLib.InputModeConstants.comInputModeBinary) return b;
                return System.Text.Encoding.Default.GetString(b);
            }
        }

        /// <summary>Bytes still to be sent; setting 0 empties the send buffer.</summary>
        public short OutBufferCount
        {
            get { return rawOut == null && port.IsOpen ? (short)Math.Min(port.BytesToWrite, short.MaxValue) : (short)0; }
            set { if (value == 0 && port.IsOpen) port.DiscardOutBuffer(); }
        }

        public bool PortOpen
        {
            get { return rawIn != null || port.IsOpen; }
            set
            {
                string device = Environment.GetEnvironmentVariable("MSCOMM_PORT" + commPort);
                if (value && !PortOpen && !string.IsNullOrEmpty(device)) OpenRaw(device);
                else if (value && !port.IsOpen) port.Open();
                else if (!value && rawIn != null) CloseRaw();
                else if (!value && port.IsOpen) port.Close();
            }
        }

        void OpenRaw(string device)
        {
            rawIn = new FileStream(device, FileMode.Open, FileAccess.Read, FileShare.ReadWrite, 1);
            rawOut = new FileStream(device, FileMode.Open, FileAccess.Write, FileShare.ReadWrite, 1);
            Stream from = rawIn;
            new Thread(() =>
            {
                var b = new byte[512];
                try
                {
                    int n;
                    while ((n = from.Read(b, 0, b.Length)) > 0)
                        lock (received) for (int i = 0; i < n; i++) received.Add(b[i]);
                }
                catch (IOException) { }
                catch (ObjectDisposedException) { }
            }) { IsBackground = true }.Start();
        }

        void CloseRaw()
        {
            rawIn.Dispose(); rawOut.Dispose();
            rawIn = rawOut = null;
            lock (received) received.Clear();
        }

        /// <summary>Sends a byte array as it is, or a string as text.</summary>
        public object Output
        {
            set
            {
                var bytes = value as byte[];
                if (rawOut != null)
                {
                    if (bytes == null) bytes = System.Text.Encoding.Default.GetBytes(Convert.ToString(value, CultureInfo.InvariantCulture));
                    rawOut.Write(bytes, 0, bytes.Length);
                    rawOut.Flush();
                }
                else if (bytes != null) port.Write(bytes, 0, bytes.Length);
                else port.Write(Convert.ToString(value, CultureInfo.InvariantCulture));
            }
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) { if (rawIn != null) CloseRaw(); port.Dispose(); }
            base.Dispose(disposing);
        }
    }
}
