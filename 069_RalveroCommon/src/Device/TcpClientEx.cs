/*
 * Wraps a TcpClient for line-based exchanges. Send appends NewLine to the payload, and the line
 * form of Recv reads until the collected bytes end with NewLine, which it strips. Every network
 * operation runs inside Skin.ExceptionResult and returns its bool. Before doing any work,
 * CheckConnected records an error when there is no connection. With IsDebug set no socket is used:
 * Connect and Close only toggle a flag, sends write nothing and receives return empty data.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using System.Diagnostics;
using System.Net.Sockets;
using System.Text;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Err = Ralvero.Common.Data.Err;


namespace Ralvero.Common.Device {
    public class TcpClientEx : IDisposable {
        /// <summary>
        /// Used as the log source; Connect and Attach fill it in only when it is blank.
        /// </summary>
        public string Name { get; set; } = "";
        public Encoding Encoding { get; set; } = SJis.Encoding;
        private TcpClient Client { get; set; }
        public bool IsDebug { get; set; }
        public string NewLine { get; set; }

        private bool ConnectedForDebug { get; set; }

        public int SendTimeout { get; set; }
        public int ReceiveTimeout { get; set; }
        public int SendBufferSize { get; set; }
        public int ReceiveBufferSize { get; set; }

        /// <summary>
        /// Defaults are a CRLF terminator, no send or receive timeout (0) and 8192-byte buffers.
        /// These reach the socket only through Connect or Attach.
        /// </summary>
        public TcpClientEx() {
            Client = new TcpClient();
            IsDebug = false;
            NewLine = "\r\n";

            ConnectedForDebug = false;
            SendTimeout = 0;
            ReceiveTimeout = 0;
            SendBufferSize = 8192;
            ReceiveBufferSize = 8192;
        }

        /// <summary>
        /// Closes any earlier connection first. A new TcpClient is created on each call because a
        /// closed one can't be reused. The timeout and buffer settings are copied onto it before
        /// connecting, so later changes to the properties don't affect an open connection.
        /// </summary>
        public bool Connect(string hostname, int port) {
            Close();

            if (Name.IsNullOrWhiteSpace()) {
                Name = hostname;
            }

            return Skin.ExceptionResult(() => {
                Skin.Log(Name, string.Format("{0} hostname={1} port={2}", "Connect", hostname, port), () => {
                    Client = new TcpClient();

                    if (IsDebug) {
                        ConnectedForDebug = true;

                        return;
                    }

                    Client.SendTimeout = SendTimeout;
                    Client.ReceiveTimeout = ReceiveTimeout;
                    Client.SendBufferSize = SendBufferSize;
                    Client.ReceiveBufferSize = ReceiveBufferSize;

                    Client.Connect(hostname, port);
                });
            });
        }

        /// <summary>
        /// Takes over an already connected TcpClient and applies the same socket settings as
        /// Connect. When Name is blank, the connection is named after its remote endpoint.
        /// </summary>
        public bool Attach(TcpClient tcp) {
            Close();

            if (Name.IsNullOrWhiteSpace()) {
                Name = tcp.Client.RemoteEndPoint.ToString();
            }

            return Skin.ExceptionResult(() => {
                Skin.Log(Name, "Attach hostname=" + Name, () => {
                    Client = tcp;

                    if (IsDebug) {
                        ConnectedForDebug = true;

                        return;
                    }

                    Client.SendTimeout = SendTimeout;
                    Client.ReceiveTimeout = ReceiveTimeout;
                    Client.SendBufferSize = SendBufferSize;
                    Client.ReceiveBufferSize = ReceiveBufferSize;
                });
            });
        }

        public void Dispose() {
            Close();
        }

        /// <summary>
        /// Only releases the client and reports success when already disconnected, so Dispose and
        /// repeated Close calls are harmless.
        /// </summary>
        public bool Close() {
            if (BoolMixIn.Not(Connected)) {
                Client?.Close();
                return true;
            }

            return Skin.ExceptionResult(() => {
                Skin.Log(Name, "Close", () => {
                    // In debug mode only the simulated flag is cleared, and the TcpClient is left
                    // as it is.
                    if (IsDebug) {
                        ConnectedForDebug = false;

                        return;
                    }

                    Client.Close();
                });
            });
        }

        /// <summary>
        /// TcpClient.Connected reports the state after the last I/O operation, so a peer that has
        /// gone away may still show as connected until a read or write fails.
        /// </summary>
        public bool Connected {
            get {
                if (IsDebug) {
                    return ConnectedForDebug;
                }

                if (Client == null) return false;
                if (Client.Client == null) return false;

                return Client.Connected;
            }
        }

        /// <summary>
        /// Discards whatever is already buffered, 1024 bytes at a time, and doesn't wait for more
        /// data to arrive.
        /// </summary>
        public bool ClearReceiveBuffer() {
            return Skin.ExceptionResult(() => {
                if (BoolMixIn.Not(CheckConnected())) {
                    Err.Common.ThrowException();
                }
                if (BoolMixIn.Not(IsDebug)) {
                    var stream = Client.GetStream();
                    while (stream.DataAvailable) {
                        var data = new byte[1024];
                        stream.Read(data, 0, data.Length);
                    }
                }
            });
        }

        public string BytesToStr(byte[] bytes) {
            return Encoding.GetString(bytes);
        }
        public byte[] StrToBytes(string str) {
            return Encoding.GetBytes(str);
        }
        /// <summary>
        /// Lowercase, two digits per byte: {0x0D, 0x0A} gives "0d0a".
        /// </summary>
        private string BytesToHexStr(IEnumerable<byte> bytes) {
            var sb = new StringBuilder();
            foreach (var a in bytes) {
                sb.Append(a.ToString("x2"));
            }

            return sb.ToString();
        }
        private void AddLog(string msg) {
            Log.Add(Name, msg, false);
        }

        /// <summary>
        /// When disconnected, records resource message 1 as the error; callers then call
        /// Err.Common.ThrowException.
        /// </summary>
        private bool CheckConnected() {
            if (BoolMixIn.Not(Connected)) {
                Err.Common.SetErr(ResStr(1));

                return false;
            }

            return true;
        }

        /// <summary>
        /// The payload is logged as hex without the terminator, which SendInner adds.
        /// </summary>
        public bool Send(List<byte> bytes, bool writeLog = true) {
            if (writeLog) {
                AddLog("Send:0x" + BytesToHexStr(bytes));
            }

            return SendInner(bytes);
        }
        public bool Send(string text, bool writeLog = true) {
            if (writeLog) {
                AddLog("Send:" + text);
            }

            return SendInner(StrToBytes(text));
        }
        private bool SendInner(IEnumerable<byte> bytes) {
            return Skin.ExceptionResult(() => {
                if (BoolMixIn.Not(CheckConnected())) {
                    Err.Common.ThrowException();
                }

                // The terminator is appended to a copy, so the caller's list is not changed. With
                // the default CRLF, "ABC" goes out as 41 42 43 0D 0A.
                var tmp = new List<byte>(bytes);
                tmp.AddRange(StrToBytes(NewLine));

                if (BoolMixIn.Not(IsDebug)) {
                    var stream = Client.GetStream();
                    stream.Write(tmp.ToArray(), 0, tmp.Count);
                    stream.Flush();
                }
            });
        }

        /// <summary>
        /// Logs after receiving, so on failure the log shows whatever partial bytes were collected.
        /// </summary>
        public bool Recv(out List<byte> bytes, bool writeLog = true) {
            var v = RecvInner(out bytes);

            if (writeLog) {
                AddLog("Recv:0x" + BytesToHexStr(bytes));
            }

            return v;
        }

        public bool Recv(out List<byte> bytes, int count, bool writeLog = true) {
            var v = RecvInner(out bytes, count);

            if (writeLog) {
                AddLog("Recv:0x" + BytesToHexStr(bytes));
            }

            return v;
        }

        public bool Recv(out string text, bool writeLog = true) {
            List<byte> bytes;
            var ret = RecvInner(out bytes);

            // Decodes whatever was collected even when the receive failed, so text can hold a
            // partial line.
            text = BytesToStr(bytes.ToArray());

            if (writeLog) {
                AddLog("Recv:" + text);
            }

            return ret;
        }

        /// <summary>
        /// Reads one byte per pass so nothing beyond the terminator is taken from the stream. After
        /// each pass the tail is compared with NewLine, so "OK\r\n" yields the bytes of "OK". With
        /// an empty NewLine the check matches at once and nothing is read.
        /// </summary>
        private bool RecvInner(out List<byte> bytes) {
            var bytesX = new List<byte>();

            var ret = Skin.ExceptionResult(() => {
                if (BoolMixIn.Not(CheckConnected())) {
                    Err.Common.ThrowException();
                }
                if (BoolMixIn.Not(IsDebug)) {
                    var stream = Client.GetStream();
                    // The stopwatch runs from the start of the call, so ReceiveTimeout bounds the
                    // total wait for a line, not the gap between bytes.
                    var watch = Stopwatch.StartNew();
                    var data = new byte[1];
                    var newLine = StrToBytes(NewLine);
                    while (true) {
                        bool isData = stream.DataAvailable;
                        if (isData) {
                            if (stream.Read(data, 0, data.Length) >= 1) {
                                bytesX.AddRange(data);
                            }
                        }

                        if (bytesX.Count >= newLine.Length) {
                            bool chk = true;
                            for (int i = 1; i <= newLine.Length; ++i) {
                                if (bytesX[bytesX.Count - i] != newLine[newLine.Length - i]) {
                                    chk = false;
                                }
                            }
                            if (chk) {
                                for (int i = 0; i < newLine.Length; ++i) {
                                    bytesX.RemoveAt(bytesX.Count - 1);
                                }

                                break;
                            }
                        }

                        // The timeout is checked only while no data is pending, so a steady stream
                        // without a terminator never times out. A ReceiveTimeout of 0 waits without
                        // limit, as on the socket.
                        if (!isData) {
                            if (Client.ReceiveTimeout > 0 && watch.ElapsedMilliseconds > Client.ReceiveTimeout) {
                                throw Exceptions.Timeout();
                            }
                            Thread.Sleep(1);
                        }
                    }
                }
            });

            bytes = bytesX;

            return ret;
        }

        /// <summary>
        /// Returns as soon as count bytes are collected, reading one byte at a time so later bytes
        /// stay in the stream. A count of 0 or less returns empty at once when nothing is pending,
        /// or one byte when data is pending.
        /// </summary>
        private bool RecvInner(out List<byte> bytes, int count) {
            var bytesX = new List<byte>();

            var ret = Skin.ExceptionResult(() => {
                if (BoolMixIn.Not(CheckConnected())) {
                    Err.Common.ThrowException();
                }
                if (BoolMixIn.Not(IsDebug)) {
                    var stream = Client.GetStream();
                    var watch = Stopwatch.StartNew();
                    var data = new byte[1];

                    while (true) {
                        bool isData = stream.DataAvailable;
                        if (isData) {
                            if (stream.Read(data, 0, data.Length) >= 1) {
                                bytesX.AddRange(data);
                            }
                            if (bytesX.Count >= count) {
                                break;
                            }
                        }
                        // This second check covers a count already met without new data, such as a
                        // count of 0 or less.
                        if (bytesX.Count >= count) {
                            break;
                        }

                        if (!isData) {
                            if (Client.ReceiveTimeout > 0 && watch.ElapsedMilliseconds > Client.ReceiveTimeout) {
                                throw Exceptions.Timeout();
                            }
                            Thread.Sleep(1);
                        }
                    }
                }
            });

            bytes = bytesX;

            return ret;
        }

        /// <summary>
        /// Returns 0 when disconnected; otherwise returns the number of bytes the socket has
        /// buffered and not yet read.
        /// </summary>
        public int Available {
            get {
                if (!Connected) return 0;

                return Client.Available;
            }
        }

        /// <summary>
        /// Looks up message text by this class name and a number.
        /// </summary>
        private static string ResStr(int no) {
            return Program.ResStr.Get("TcpClientEx", no);
        }
    }
}
