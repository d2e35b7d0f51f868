// Stand-in for the Winsock ActiveX control (AxMSWinsockLib.AxWinsock and MSWinsockLib.StateConstants),
// handing on to System.Net.Sockets. Connect opens a TCP connection, Bind a UDP socket; received bytes are
// buffered and DataArrival, ConnectEvent and Error are raised on the control's (UI) thread.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;
using System.Windows.Forms;

namespace MSWinsockLib
{
    public enum StateConstants
    {
        sckClosed = 0, sckOpen = 1, sckListening = 2, sckConnectionPending = 3, sckResolvingHost = 4,
        sckHostResolved = 5, sckConnecting = 6, sckConnected = 7, sckClosing = 8, sckError = 9
    }
}

namespace AxMSWinsockLib
{
    using MSWinsockLib;

    public class DMSWinsockControlEvents_DataArrivalEvent : EventArgs
    {
        public int bytesTotal;
        public DMSWinsockControlEvents_DataArrivalEvent(int bytesTotal) { this.bytesTotal = bytesTotal; }
    }

    public class DMSWinsockControlEvents_ErrorEvent : EventArgs
    {
        public short number;
        public string description;
        public DMSWinsockControlEvents_ErrorEvent(short number, string description) { this.number = number; this.description = description; }
    }

    public delegate void DMSWinsockControlEvents_DataArrivalEventHandler(object sender, DMSWinsockControlEvents_DataArrivalEvent e);
    public delegate void DMSWinsockControlEvents_ErrorEventHandler(object sender, DMSWinsockControlEvents_ErrorEvent e);

    public class AxWinsock : Control, ISupportInitialize
    {
        readonly object gate = new object();
        readonly List<byte> received = new List<byte>();
        Socket socket;
        EndPoint lastSender;
        volatile StateConstants state = StateConstants.sckClosed;

        // Events are raised on the thread that made the control (the UI thread), through its own window
        // handle, made with the control.
        public AxWinsock()
        {
            Visible = false;
            CreateHandle();
        }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public AxHost.State OcxState { get; set; }
        public void BeginInit() { }
        public void EndInit() { }

        public event EventHandler ConnectEvent;
        public event DMSWinsockControlEvents_DataArrivalEventHandler DataArrival;
        public event DMSWinsockControlEvents_ErrorEventHandler Error;

        public StateConstants CtlState { get { return state; } }

        /// <summary>The socket's handle, or -1 when none is open.</summary>
        public int SocketHandle
        {
            get { Socket s = socket; return s == null ? -1 : s.Handle.ToInt32(); }
        }

        public int BytesReceived { get { lock (gate) return received.Count; } }

        /// <summary>Starts a TCP connection; ConnectEvent or Error follows.</summary>
        public void Connect(object RemoteHost, object RemotePort)
        {
            if (state != StateConstants.sckClosed) throw new InvalidOperationException("Wrong protocol or connection state for the requested transaction or request");
            string host = Convert.ToString(RemoteHost);
            int portNo = Convert.ToInt32(RemotePort);
            var s = new Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp);
            socket = s;
            state = StateConstants.sckConnecting;
            new Thread(() =>
            {
                try
                {
                    s.Connect(host, portNo);
                }
                catch (SocketException ex)
                {
                    Fail(s, ex);
                    return;
                }
                catch (ObjectDisposedException) { return; }
                if (socket != s) return;
                state = StateConstants.sckConnected;
                Post(() => ConnectEvent?.Invoke(this, EventArgs.Empty));
                ReceiveLoop(s, false);
            }) { IsBackground = true, Name = "Winsock " + Name }.Start();
        }

        /// <summary>Opens a UDP socket on the local port; datagrams raise DataArrival.</summary>
        public void Bind(object LocalPort, object LocalIP)
        {
            string ip = Convert.ToString(LocalIP);
            var s = new Socket(AddressFamily.InterNetwork, SocketType.Dgram, ProtocolType.Udp);
            s.Bind(new IPEndPoint(string.IsNullOrEmpty(ip) ? IPAddress.Any : IPAddress.Parse(ip), Convert.ToInt32(LocalPort)));
            socket = s;
            state = StateConstants.sckOpen;
            new Thread(() => ReceiveLoop(s, true)) { IsBackground = true, Name = "Winsock UDP " + Name }.Start();
        }

        void ReceiveLoop(Socket s, bool udp)
        {
            var buf = new byte[65536];
            try
            {
                while (socket == s)
                {
                    int n;
                    if (udp)
                    {
                        EndPoint from = new IPEndPoint(IPAddress.Any, 0);
                        n = s.ReceiveFrom(buf, ref from);
                        lastSender = from;
                    }
                    else
                    {
                        n = s.Receive(buf);
                        if (n == 0) { if (socket == s) state = StateConstants.sckClosing; return; }
                    }
                    int total;
                    lock (gate)
                    {
                        for (int i = 0; i < n; i++) received.Add(buf[i]);
                        total = received.Count;
                    }
                    Post(() => DataArrival?.Invoke(this, new DMSWinsockControlEvents_DataArrivalEvent(total)));
                }
            }
            catch (SocketException ex) { Fail(s, ex); }
            catch (ObjectDisposedException) { }
        }

        void Fail(Socket s, SocketException ex)
        {
            if (socket != s) return;
            state = StateConstants.sckError;
            Post(() => Error?.Invoke(this, new DMSWinsockControlEvents_ErrorEvent((short)ex.ErrorCode, ex.Message)));
        }

        void Post(Action a)
        {
            if (IsHandleCreated && !IsDisposed) BeginInvoke((Action)(() => { if (!IsDisposed) a(); })); else a();
        }

        /// <summary>Sends a byte array as it is, or text in the system's ANSI code page.</summary>
        public void SendData(object data)
        {
            Socket s = socket;
            if (s == null) throw new InvalidOperationException("Wrong protocol or connection state for the requested transaction or request");
            var bytes = data as byte[] ?? Encoding.Default.GetBytes(Convert.ToString(data));
            if (s.SocketType == SocketType.Dgram) s.SendTo(bytes, lastSender);
            else s.Send(bytes);
        }

        /// <summary>
        /// Takes up to maxLen waiting bytes (all when omitted): as a byte array when data is one or type is
        /// vbByte (17) or a byte array (8209), else as text.
        /// </summary>
        public void GetData(ref object data, object type = null, object maxLen = null)
        {
            byte[] bytes;
            lock (gate)
            {
                int n = received.Count;
                if (maxLen != null && maxLen != Type.Missing) n = Math.Min(n, Convert.ToInt32(maxLen));
                bytes = received.GetRange(0, n).ToArray();
                received.RemoveRange(0, n);
            }
            int t = type == null || type == Type.Missing ? 0 : Convert.ToInt32(type);
            if (data is byte[] || t == 17 || t == 8209) data = bytes;
            else data = Encoding.Default.GetString(bytes);
        }

        public void Close()
        {
            Socket s = socket;
            socket = null;
            state = StateConstants.sckClosed;
            lock (gate) received.Clear();
            if (s != null) s.Close();
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) Close();
            base.Dispose(disposing);
        }
    }
}
