/*
 * Wraps a System.IO.Ports serial port in methods that return true or false. Open builds a fresh
 * port from the current buffer sizes and settings. Send and the Recv overloads exchange raw bytes
 * or text lines encoded with SJis, and failures store a message in LastErrMsg and log it, so
 * callers can raise it with ThrowException. In debug mode no port is touched, yet the open flag is
 * still set, so sends and line reads report success with empty text. Static helpers read
 * plug-and-play device names through WMI to list COM ports and let the user pick one in a dialog.
 */
namespace Ralvero.Common.Device {

    using System;
    using System.Collections.Generic;
    using System.Linq;
    using System.Text;
    using Ralvero.Common.Data;
    using Ralvero.Common.UI;
    using System.Windows.Forms;
    using System.Diagnostics;
    using System.IO.Ports;
    using System.Text.RegularExpressions;
    using System.Management;


    public class Comm {

        /// <summary>
        /// Replaced on every Open. Before the first Open it only supplies the default buffer sizes
        /// and the port name used in log lines.
        /// </summary>
        SerialPort mComm = new SerialPort();

        System.IO.Stream mCommStream;

        /// <summary>
        /// Tracks whether Open succeeded, and ChkInit rejects sends, reads and discards while it is
        /// false. In debug mode it is set without a real port.
        /// </summary>
        bool mIsOpen;

        string mLastErrMsg = "";

        public bool IsDebug { get; set; }

        /// <summary>
        /// Milliseconds to wait after each byte when greater than zero; zero writes the whole
        /// buffer at once.
        /// </summary>
        public int CharSendDelay { get; set; }

        /// <summary>
        /// Milliseconds. It is copied into the port's read and write timeouts on each send or
        /// receive, so a change applies to the next call.
        /// </summary>
        public int Timeout { get; set; } = 5000;

        /// <summary>
        /// Appended to sent data when requested, and used as the ReadLine terminator.
        /// </summary>
        public string NewLine { get; set; } = "\r\n";

        public int ReadBufferSize { get; set; }

        public int WriteBufferSize { get; set; }
        

        public Comm() {
            this.CharSendDelay = 0;
            this.ReadBufferSize = this.mComm.ReadBufferSize;
            this.WriteBufferSize = this.mComm.WriteBufferSize;
        }

        private void SetErr(string msg) {
            this.mLastErrMsg = msg;
            this.AddLog(msg);
        }

        public string LastErrMsg {
            get {
                return this.mLastErrMsg;
            }
        }

        public bool Open(int portNo, int baudRate, Parity parity, StopBits stopBits, int dataBits, Handshake handshake) {
            // Port number 3 becomes COM3.
            return this.Open("COM" + portNo.ToString(), baudRate, parity, stopBits, dataBits, handshake);
        }

        public bool Open(string portName, int baudRate, Parity parity, StopBits stopBits, int dataBits, Handshake handshake) {
            // Closing first lets Open be called again to change settings. Clearing the last error
            // means any later message comes from this attempt.
            this.Close();
            this.mLastErrMsg = "";

            this.mComm = new SerialPort();
            this.mComm.PortName = portName;
            this.mComm.ReadBufferSize = this.ReadBufferSize;
            this.mComm.WriteBufferSize = this.WriteBufferSize;
            
            this.AddLog("Open START");

            if (!this.IsDebug) {
                try {
                    this.mComm.BaudRate = baudRate;
                    this.mComm.Parity = parity;
                    this.mComm.StopBits = stopBits;
                    this.mComm.DataBits = dataBits;
                    this.mComm.Handshake = handshake;
                    this.mComm.Open();
                    // DTR is raised only after the port is open.
                    this.mComm.DtrEnable = true;
                    this.mCommStream = this.mComm.BaseStream;
                }
                catch (Exception e) {
                    this.SetErr(e.Message);
                    return false;
                }
            }

            this.AddLog("Open END");

            this.mIsOpen = true;

            return true;
        }

        public bool Close() {
            if (this.mIsOpen) {
                this.AddLog("Close START");

                if (!this.IsDebug) {
                    try {
                        this.mComm.Close();
                        if (this.mCommStream != null) {
                            this.mCommStream.Close();
                        }
                        // Errors while closing are ignored and the open flag is cleared
                        // regardless, so Close always returns true.
                        this.mComm.DtrEnable = false;
                        this.mComm.RtsEnable = false;
                    }
                    catch (Exception) {
                    }
                }
            }

            this.mIsOpen = false;
            
            return true;
        }

        public string BytesToStr(byte[] bytes) {
            return SJis.Encoding.GetString(bytes);
        }

        public byte[] StrToBytes(string str) {
            return SJis.Encoding.GetBytes(str);
        }

        public bool Send(List<byte> bytes, bool writeLog = true, bool addNewLine = true) {
            if (writeLog) {
                this.AddLog("Send:0x" + this.BytesToHexStr(bytes));
            }

            return this.SendInner(bytes, addNewLine);
        }

        public bool Send(string text, bool writeLog = true, bool addNewLine = true) {
            if (writeLog) {
                this.AddLog("Send:" + text);
            }
            
            return this.SendInner(this.StrToBytes(text), addNewLine);
        }

        private bool SendInner(IEnumerable<byte> bytes, bool addNewLine) {
            if (!this.ChkInit()) {
                return false;
            }

            if (!this.IsDebug) {
                try {
                    // Timeouts are reapplied before writing so the current Timeout value is used.
                    this.mComm.WriteTimeout = this.Timeout;
                    this.mComm.ReadTimeout = this.Timeout;

                    var bytes2 = new List<byte>(bytes);

                    if (addNewLine) {
                        bytes2.AddRange(this.StrToBytes(this.NewLine));
                    }

                    var bytes3 = bytes2.ToArray();
                    
                    // In byte-by-byte mode, sending LON with a carriage-return NewLine and a 10 ms
                    // delay writes 4 bytes and sleeps about 40 ms in total.
                    if (this.CharSendDelay > 0) {
                        for (int i = 0; i < bytes3.Length; i++) {
                            this.mComm.Write(bytes3, i, 1);
                            System.Threading.Thread.Sleep(this.CharSendDelay);
                        }
                    }
                    else {
                        this.mComm.Write(bytes3, 0, bytes3.Length);
                    }
                }
                catch (Exception e) {    
                    this.SetErr(string.Format(ResStr(1), e.Message));
                    return false;
                }
            }

            return true;
        }

        public bool Recv(out List<byte> bytes, int count, bool writeLog = true) {
            byte[] ba;
            if (this.RecvArray(out ba, count, writeLog)) {
                bytes = ba.ToList();
                return true;
            }
            else {
                bytes = new List<byte>();
                return false;
            }
        }

        public bool RecvArray(out byte[] bytes, int count, bool writeLog = true) {
            // The array is allocated before any check so the out value is set on every path. A
            // count of zero or less succeeds at once without touching the port.
            bytes = new byte[count.ToOver(0)];

            if (count <= 0) {
                return true;
            }

            int readCount = 0;
            try {
                if (!this.ChkInit()) {
                    return false;
                }

                if (!this.IsDebug) {
                    try {
                        this.mComm.WriteTimeout = this.Timeout;
                        this.mComm.ReadTimeout = this.Timeout;

                        var sw = Stopwatch.StartNew();

                        // Read can return fewer bytes than asked, so the loop keeps reading until
                        // count bytes arrive or the stopwatch passes Timeout. A Read that itself
                        // times out throws, and the catch below reports it.
                        while (true) {
                            readCount += this.mComm.Read(bytes, readCount, count - readCount);

                            if (readCount < count) {
                                if (sw.ElapsedMilliseconds <= this.Timeout) {
                                    continue;
                                }
                                else {
                                    SetErr(string.Format(ResStr(2), ResStr(4)));
                                    return false;
                                }
                            }

                            break;
                        }
                    }
                    catch (Exception e) {
                        this.SetErr(string.Format(ResStr(2), e.Message));
                        return false;
                    }
                }

                return true;
            }
            finally {
                // Logs only the bytes actually read, also on failure. Asking for 8 bytes and
                // getting 5 before the timeout logs Count:5 with those 5 bytes in hex.
                if (writeLog) {
                    var sb = new StringBuilder();
                    foreach (var b in bytes.Take(readCount)) {
                        sb.Append(b.ToString("x2"));
                    }

                    this.AddLog(string.Format("Count:{0}  Recv:0x{1}", readCount, sb));
                }
            }
        }

        /// <summary>
        /// Reads one line as text and converts it back to bytes with the same encoding, so the
        /// terminator is not included.
        /// </summary>
        public bool Recv(out List<byte> bytes, bool writeLog = true) {
            string text;
            var b = this.RecvInner(out text);
            bytes = new List<byte>(this.StrToBytes(text));

            if (writeLog) {
                this.AddLog("Recv:0x" + this.BytesToHexStr(bytes));
            }

            return b;
        }

        public bool Recv(out string text, bool writeLog = true) {
            var b = this.RecvInner(out text);

            if (writeLog) {
                this.AddLog("Recv:" + text);
            }

            return b;
        }

        private bool RecvInner(out string text) {
            text = "";

            if (!this.ChkInit()) {
                return false;
            }

            if (!this.IsDebug) {
                try {
                    // Encoding and NewLine are set on each read, so ReadLine decodes with SJis and
                    // splits on the current NewLine. The terminator is removed from the returned
                    // text.
                    this.mComm.Encoding = SJis.Encoding;
                    this.mComm.NewLine = this.NewLine;
                    this.mComm.WriteTimeout = this.Timeout;
                    this.mComm.ReadTimeout = this.Timeout;
                    text = this.mComm.ReadLine();
                }
                catch (Exception e) {
                    this.SetErr(string.Format(ResStr(2), e.Message));
                    return false;
                }
            }

            return true;
        }

        private string BytesToHexStr(IEnumerable<byte> bytes) {
            var sb = new StringBuilder();
            foreach (var b in bytes) {
                sb.Append(b.ToString("x2"));
            }

            return sb.ToString();
        }

        /// <summary>
        /// Discards bytes already received so the next read sees only fresh data.
        /// </summary>
        public bool DiscardInBuffer() {
            if (!this.ChkInit()) {
                return false;
            }

            if (!this.IsDebug) {
                try {
                    this.mComm.DiscardInBuffer();
                }
                catch (Exception e) {
                    this.SetErr(e.Message);
                    return false;
                }
            }

            return true;
        }
        
        private void AddLog(string msg) {
            // Prefixes the port name of the current SerialPort.
            Log.Add("[" + this.mComm.PortName + "] " + msg, false);
        }

        private bool ChkInit() {
            if (!this.mIsOpen) {
                this.SetErr(ResStr(3));
                return false;
            }

            return true;
        }

        public string[] GetPortNames() {
            if (this.IsDebug) {
                return new string[] { "COM2", "COM3" };
            }
            else {
                // Sorted by port number rather than text, so COM10 follows COM9 instead of COM1.
                return SerialPort.GetPortNames().OrderBy(GetPortNoInPortName).ToArray();
            }
        }

        public static string SelectPortName(IWin32Window owner, string defaultPortName, bool includeNonExistPorts = false) {
            // Device names come from WMI, one per port, ordered by port number.
            var mostBaseDevNames = GetDeviceNames();

            var devNames = new List<string>();
            // With includeNonExistPorts, every COM number from 1.To(32) gets an entry. It is a
            // device's friendly name if one claims that port, otherwise the bare port name.
            // Matching the bracketed name keeps COM1 from picking up a device on COM10, and
            // devices outside that range are appended afterwards.
            if (includeNonExistPorts) {
                var ll = new List<string>();

                foreach (var i in 1.To(32)) {
                    var portName = "COM" + i;
                    var dev = mostBaseDevNames.FirstOrDefault(x => x.ContainsIgnoreCase(portName.AddBracket("(")));

                    if (dev == null) {
                        ll.Add(portName);
                    }
                    else {
                        ll.Add(dev);
                        mostBaseDevNames.Remove(dev);
                    }
                }

                ll.AddRange(mostBaseDevNames);
                devNames = ll;
            }
            else {
                devNames = mostBaseDevNames;
            }

            var selectedPortName = "";
            if (defaultPortName.IsNotEmpty()) {
                // Preselects the first entry containing the default name, ignoring case. With no
                // match, nothing is preselected.
                selectedPortName = devNames.FirstOrDefault(x => x.ContainsIgnoreCase(defaultPortName)) ?? "";
            }

            var form = new SelectForm<string>();
            form.SetItems(devNames);
            form.SelectedValue = selectedPortName;

            form.ShowDialogAndDispose(owner).IfNotOkThenCancel();

            // Turns the chosen entry back into a port name. "USB Serial Port (COM4)" yields COM4,
            // and a bare COM4 yields itself.
            return GetPortNameInDeviceName(form.SelectedValue);
        }

        public bool IsOpen {
            get {
                return mIsOpen;
            }
        }

        /// <summary>
        /// IsOpen is this class's own flag, while this property asks the SerialPort itself. In
        /// debug mode it falls back to the flag.
        /// </summary>
        public bool SerialPortIsOpen {
            get {
                if (!this.IsDebug) {
                    return this.mComm.IsOpen;
                }
                else {
                    return this.IsOpen;
                }
            }
        }

        public void ThrowException() {
            // Uses the last stored message, so it is meaningful only right after a method returned
            // false.
            throw new Exception(this.LastErrMsg);
        }

        public int BytesToRead {
            get {
                if (!this.ChkInit()) {
                    return 0;
                }

                if (this.IsDebug) {
                    return 0;
                }

                return this.mComm.BytesToRead;
            }
        }

        public string PortName {
            get {
                return this.mComm.PortName;
            }
        }

        public bool ExistPort(string portName) {
            return new List<string>(this.GetPortNames()).Contains(portName);
        }

        private static List<string> GetDeviceNames() {
            var ll = new List<string>();

            // Each WMI object is disposed after its Name is read. A device without a name counts
            // as an empty string, which the regex rejects.
            using (var mc = new ManagementClass("Win32_PnPEntity"))
            using (var instances = mc.GetInstances()) {
                foreach (var device in instances) {
                    using (device) {
                        var name = device.GetPropertyValue("Name")?.ToString() ?? "";

                        if (PortNameInDeviceNameRegex.IsMatch(name)) {
                            ll.Add(name);
                        }
                    }
                }
            }

            // When several devices report the same port, only the longest name is kept.
            ll = ll.GroupBy(GetPortNameInDeviceName).ToList(x => x.OrderBy(y => y.Length).Last());

            ll.Sort((dev1, dev2) => {
                var pn1 = GetPortNoInPortName(GetPortNameInDeviceName(dev1));
                var pn2 = GetPortNoInPortName(GetPortNameInDeviceName(dev2));
                return pn1.CompareTo(pn2);
            });

            return ll;
        }

        public static List<string> GetPortNamesByDeviceName(string deviceName) {
            // Matching here is case-sensitive, unlike the preselection in the dialog.
            return GetDeviceNames().Where(x => x.Contains(deviceName)).Select(x => GetPortNameInDeviceName(x)).ToList();
        }

        private static string GetPortNameInDeviceName(string deviceName) {
            var mc = PortNameInDeviceNameRegex.Match(deviceName);
            
            if (mc.Success) {
                // The match may carry brackets, which are stripped, so (COM7) becomes COM7. No
                // match gives an empty string.
                return mc.ToString().RemoveBracket("(");
            }

            return "";
        }

        private static int GetPortNoInPortName(string portName) {
            // Takes the number following the COM prefix, so COM12 gives 12.
            return portName.Mid(3).ToInt();
        }

        public bool RtsEnable {
            get {
                return this.mComm.RtsEnable;
            }
            set {
                this.mComm.RtsEnable = value;
            }
        }

        public bool DtrEnable {
            get {
                return this.mComm.DtrEnable;
            }
            set {
                this.mComm.DtrEnable = value;
            }
        }

        private static string ResStr(int no) {
            return ResString.GetStr("Comm", no);
        }

        /// <summary>
        /// Matches either a bracketed COM1 to COM999 inside a friendly name or a string that is
        /// only such a port name. A leading zero, as in COM0 or COM01, never matches.
        /// </summary>
        private static Regex PortNameInDeviceNameRegex { get; } = new Regex(@"(\(COM[1-9][0-9]?[0-9]?\)|^COM[1-9][0-9]?[0-9]?$)", RegexOptions.Compiled);
    }
}
