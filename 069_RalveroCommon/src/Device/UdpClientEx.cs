/*
 * Wraps UdpClient as a line-oriented or count-oriented request and reply channel bound to one
 * remote endpoint. Connect closes any previous socket and binds a new UdpClient on the local port.
 * It then applies the timeouts and buffer sizes and connects to the remote host; in debug mode it
 * binds but skips those steps and only marks itself connected. Outgoing data always gets NewLine
 * appended. Incoming datagrams are split into single bytes in RecvBuffer, a queue shared by both
 * receive methods, so bytes past a line end or past a requested count stay for the next call.
 * Receive loops poll Available and sleep 1 ms. A receive timeout sets HasRecvTimeout, which makes
 * Connected false until Close or Connect runs. Public operations return the bool from
 * Skin.ExceptionResult.
 */
using Ralvero.Common.Data;
using Err = Ralvero.Common.Data.Err;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;

namespace Ralvero.Common.Device
{
    /// <summary>UdpClientを拡張したクラス</summary>
    public class UdpClientEx : IDisposable
    {
        /// <summary>ソケットタイプ</summary>
        private UdpClient Client { get; set; }

        /// <summary>新しいインスタンスを生成する</summary>
        public UdpClientEx()
        {
            // An unbound client exists from construction, so Close and Dispose before Connect have
            // an object to close.
            this.Client = new UdpClient();
            this.IsDebug = false;
            // The default line terminator is CR LF; it is appended on send and looked for on
            // receive.
            this.NewLine = "\r\n";
            this.ConnectedForDebug = false;
            // A timeout of 0 applied in Connect means blocking socket calls and a polling receive
            // wait forever.
            this.SendTimeout = 0;
            this.ReceiveTimeout = 0;
            // The buffer sizes are applied to the socket only in Connect.
            this.SendBufferSize = 8192;
            this.ReceiveBufferSize = 8192;
        }

        /// <summary>接続する</summary>
        /// <param name="hostname"></param>
        /// <param name="remotePort"></param>
        /// <param name="localPort"></param>
        /// <returns></returns>
        public bool Connect(string hostname, int remotePort, int localPort)
        {
            // Closing first releases the previous socket and clears HasRecvTimeout.
            Close();
            // Without an explicit Name, log entries use the host name.
            if (Name.IsNullOrWhiteSpace())
            {
                Name = hostname;
            }
            return Skin.ExceptionResult(() =>
                Skin.Log(Name, "Connect " + new { hostname, remotePort, localPort }.GetDump(),
            () =>
            {
                // The socket is bound to localPort even in debug mode.
                this.Client = new UdpClient(localPort);
                if (this.IsDebug)
                {
                    this.ConnectedForDebug = true;
                }
                else
                {
                    this.Client.Client.SendTimeout = SendTimeout;
                    this.Client.Client.ReceiveTimeout = ReceiveTimeout;
                    this.Client.Client.SendBufferSize = SendBufferSize;
                    this.Client.Client.ReceiveBufferSize = ReceiveBufferSize;
                    // Connecting a UDP socket fixes the default destination for Send and makes the
                    // socket accept datagrams only from that host and port.
                    this.Client.Connect(hostname, remotePort);
                    // EndPoint is passed by reference to every later Receive call.
                    this.EndPoint = this.Client.Client.RemoteEndPoint as IPEndPoint;
                }
                // Bytes left from an earlier session are dropped.
                this.RecvBuffer.Clear();
            }));
        }

        /// <summary>終了処理</summary>
        public void Dispose()
        {
            Close();
        }

        /// <summary>接続を終了する</summary>
        /// <returns></returns>
        public bool Close()
        {
            return Skin.ExceptionResult(() => Skin.Log(Name, "Close",
            () =>
            {
                // Clearing the timeout flag lets Connected follow the socket again after a later
                // Connect.
                this.HasRecvTimeout = false;
                if (this.IsDebug)
                {
                    this.ConnectedForDebug = false;
                    this.Client.Close();
                }
                else
                {
                    this.Client.Close();
                }

            }));
        }

        /// <summary>接続中かどうか</summary>
        public bool Connected
        {
            get
            {
                // In debug mode only the flag counts; otherwise the socket must exist, must not
                // have timed out, and must be connected.
                if (this.IsDebug) return this.ConnectedForDebug;
                if (this.Client == null) return false;
                if (this.Client.Client == null) return false;
                // After a receive timeout, every send or receive fails CheckConnected until the
                // channel is reconnected.
                if (this.HasRecvTimeout) return false;
                return this.Client.Client.Connected;
            }
        }

        /// <summary>受信バッファをクリアする</summary>
        /// <returns></returns>
        public bool ClearReceiveBuffer()
        {
            return Skin.ExceptionResult(() =>
            {
                // CheckConnected has already recorded the error text that
                // Err.Common.ThrowException raises.
                if (!CheckConnected()) Err.Common.ThrowException();
                if (!IsDebug)
                {
                    // ソケットからのデータを受信し、受信バッファをクリア
                    while (this.Client.Available >= 1)
                    {
                        // Reads and discards whole datagrams until the socket reports nothing
                        // pending.
                        this.Client.Receive(ref this.EndPoint);
                    }
                }
                // キューの中もクリア
                this.RecvBuffer.Clear();
            });
        }

        /// <summary>モード</summary>
        public bool IsDebug { get; set; }
        /// <summary>名称</summary>
        public string Name { get; set; } = "";
        /// <summary>文字列の送受信で使用するエンコード</summary>
        public Encoding Encoding { get; set; } = SJis.Encoding;
        /// <summary>送受信で使用する改行文字</summary>
        public string NewLine { get; set; }
        /// <summary>接続中かどうか（デバッグ用）</summary>
        private bool ConnectedForDebug { get; set; }
        /// <summary>送信最大待ち時間</summary>
        public int SendTimeout { get; set; }
        /// <summary>受信最大待ち時間</summary>
        public int ReceiveTimeout { get; set; }
        /// <summary>送信バッファサイズ</summary>
        public int SendBufferSize { get; set; }
        /// <summary>受信バッファサイズ</summary>
        public int ReceiveBufferSize { get; set; }
        /// <summary>ソケットから受信したが、使われていないデータ</summary>
        private Queue<byte> RecvBuffer { get; } = new Queue<byte>();
        /// <summary>
        /// This is a field rather than a property because it is passed to Receive by ref, which
        /// properties cannot be.
        /// </summary>
        private IPEndPoint EndPoint;

        /// <summary>バイト配列を文字列に変換する</summary>
        /// <param name="bytes"></param>
        /// <returns></returns>
        public string BytesToStr(byte[] bytes)
        {
            return Encoding.GetString(bytes);
        }
        /// <summary>文字列をバイト配列に変換する</summary>
        /// <param name="str"></param>
        /// <returns></returns>
        public byte[] StrToBytes(string str)
        {
            return Encoding.GetBytes(str);
        }
        /// <summary>バイト配列を16進数の文字列に変換する</summary>
        /// <param name="bytes"></param>
        /// <returns></returns>
        private string BytesToHexStr(IEnumerable<byte> bytes)
        {
            var sb = new StringBuilder();
            // Two lowercase hex digits per byte, so {0x0A, 0xFF} becomes "0aff".
            foreach(var x in bytes) sb.Append(x.ToString("x2"));
            return sb.ToString();
        }
        /// <summary>ログ出力する</summary>
        /// <param name="msg"></param>
        private void AddLog(string msg)
        {
            Log.Add(Name, msg);
        }
        /// <summary>接続状況を判定する</summary>
        /// <returns></returns>
        private bool CheckConnected()
        {
            if (!Connected)
            {
                // The error text is stored before returning false, so callers can throw it.
                Err.Common.SetErr(Exceptions.NotInitialized().Message);
                return false;
            }
            return true;
        }
        /// <summary>バイト配列を送信する</summary>
        /// <param name="bytes"></param>
        /// <param name="writeLog"></param>
        /// <returns></returns>
        public bool Send(List<byte> bytes, bool writeLog = true)
        {
            // The logged text does not include the NewLine that SendInner appends.
            if (writeLog) AddLog("Send:0x" + BytesToHexStr(bytes));
            return SendInner(bytes);
        }
        /// <summary>文字列を送信する</summary>
        /// <param name="text"></param>
        /// <param name="writeLog"></param>
        /// <returns></returns>
        public bool Send(string text, bool writeLog = true)
        {
            if (writeLog) AddLog("Send:" + text);
            return SendInner(StrToBytes(text));
        }
        /// <summary>バイト配列を送信する</summary>
        /// <param name="bytes"></param>
        /// <returns></returns>
        private bool SendInner(IEnumerable<byte> bytes)
        {
            return Skin.ExceptionResult(() =>
            {
                if (!CheckConnected()) Err.Common.ThrowException();
                // The input is copied so that appending the terminator never changes the caller's
                // list. For example, "AT" with "\r\n" goes out as one 4-byte datagram.
                var list = new List<byte>(bytes);
                list.AddRange(StrToBytes(this.NewLine));
                if (!this.IsDebug)
                {
                    // In debug mode nothing is sent, but the connection check above still applies.
                    this.Client.Send(list.ToArray(), list.Count);
                }
            });
        }
        /// <summary>バイト配列を受信する</summary>
        /// <param name="bytes"></param>
        /// <param name="writeLog"></param>
        /// <returns></returns>
        public bool Recv(out List<byte> bytes, bool writeLog = true)
        {
            var b = RecvInner(out bytes);
            // The log is written even after a failure, showing whatever bytes were collected,
            // possibly none or a partial line.
            if (writeLog) AddLog("Recv:0x" + BytesToHexStr(bytes));
            return b;
        }
        /// <summary>バイト配列をbyte数分受信する</summary>
        /// <param name="bytes"></param>
        /// <param name="count"></param>
        /// <param name="writeLog"></param>
        /// <returns></returns>
        public bool Recv(out List<byte> bytes, int count, bool writeLog = true)
        {
            var b = RecvInner(out bytes, count);
            if (writeLog) AddLog("Recv:0x" + BytesToHexStr(bytes));
            return b;
        }

        /// <summary>文字列を受信する</summary>
        /// <param name="text"></param>
        /// <param name="writeLog"></param>
        /// <returns></returns>
        public bool Recv(out string text, bool writeLog = true)
        {
            List<byte> bytes;
            var b = RecvInner(out bytes);
            // Text is decoded even after a failed receive; in debug mode the bytes are empty, so
            // the text is empty.
            text = BytesToStr(bytes.ToArray());
            if (writeLog) AddLog("Recv:" + text);
            return b;
        }
        /// <summary>バイト配列を受信する</summary>
        /// <param name="bytes"></param>
        /// <returns></returns>
        private bool RecvInner(out List<byte> bytes)
        {
            var bytesX = new List<byte>();
            var b = Skin.ExceptionResult(() =>
            {
                if (!CheckConnected()) Err.Common.ThrowException();
                if (!this.IsDebug)
                {
                    // 受信にかかった時間
                    var sw = System.Diagnostics.Stopwatch.StartNew();
                    // 改行文字
                    var newLineBytes = StrToBytes(this.NewLine);
                    // Each pass moves at most one byte from the queue into the reply, and the
                    // terminator is checked after every byte.
                    while (true)
                    {
                        // ソケットにデータが存在するか
                        var isExist = this.Client.Available >= 1;
                        // データが存在するならデータを受信してキューに入れる
                        if (isExist)
                        {
                            // A whole datagram is queued, and bytes after the terminator stay in
                            // RecvBuffer for the next call.
                            var bytesArray = this.Client.Receive(ref this.EndPoint);
                            this.RecvBuffer.EnqueueRange(bytesArray);
                        }
                        // キューにデータが存在するならデータを取り出して応答配列に入れる
                        if (this.RecvBuffer.Any())
                        {
                            bytesX.Add(this.RecvBuffer.Dequeue());
                        }
                        // 応答配列に改行が来たらループを抜ける
                        if (bytesX.Count >= newLineBytes.Length)
                        {
                            // Compares the reply's tail with the terminator bytes; with "\r\n", a
                            // reply ending 0x0D 0x0A matches and both bytes are removed.
                            var b0 = true;
                            for (int i = 1; i <= newLineBytes.Length; i++)
                            {
                                if (bytesX[bytesX.Count - i] != newLineBytes[newLineBytes.Length - i])
                                {
                                    b0 = false;
                                }
                            }
                            if (b0)
                            {
                                // 改行を除去
                                for (int i = 0; i < newLineBytes.Length; i++)
                                {
                                    bytesX.RemoveAt(bytesX.Count - 1);
                                }
                                break;
                            }
                        }
                        // 以下の条件で待つ
                        // ・ソケットにデータが存在しない
                        // ・キューにデータが存在しない
                        // ・応答に改行が含まれていない
                        if (!isExist)
                        {
                            // The loop sleeps only when the socket has nothing pending and the
                            // queue is empty, so queued bytes are drained without delay.
                            if (!this.RecvBuffer.Any())
                            {
                                // The limit is the socket's ReceiveTimeout in milliseconds (0: no
                                // limit). It counts from the start of the call, not from the last byte.
                                if (Client.Client.ReceiveTimeout > 0 && sw.ElapsedMilliseconds > Client.Client.ReceiveTimeout)
                                {
                                    this.HasRecvTimeout = true;
                                    // Setting the flag makes Connected false, so later calls fail
                                    // until Close or Connect.
                                    throw Exceptions.Timeout();
                                }
                                Thread.Sleep(1);
                            }
                        }
                    }
                }
            });
            // Bytes collected before a failure are still handed back through the out parameter.
            bytes = bytesX;
            return b;
        }
        /// <summary>バイト配列をbyte数分受信する</summary>
        /// <param name="bytes"></param>
        /// <param name="count"></param>
        /// <returns></returns>
        private bool RecvInner(out List<byte> bytes, int count)
        {
            // A reply ends after exactly count bytes with no terminator handling. With count 0 or
            // less the first pass stops at once, returning one byte if the queue held any and
            // otherwise none.
            var bytesX = new List<byte>();
            var b = Skin.ExceptionResult(() =>
            {
                if (!CheckConnected()) Err.Common.ThrowException();
                if (!this.IsDebug)
                {
                    // 受信にかかった時間
                    var sw = System.Diagnostics.Stopwatch.StartNew();
                    while (true)
                    {
                        // ソケットにデータが存在するか
                        var isExist = this.Client.Available >= 1;
                        // データが存在するならデータを受信してキューに入れる
                        if (isExist)
                        {
                            var bytesArray = this.Client.Receive(ref this.EndPoint);
                            this.RecvBuffer.EnqueueRange(bytesArray);
                        }
                        // キューにデータが存在するならデータを取り出して応答配列に入れる
                        if (this.RecvBuffer.Any())
                        {
                            bytesX.Add(this.RecvBuffer.Dequeue());
                        }
                        // 指定数に達したら終了
                        if (bytesX.Count >= count)
                        {
                            // Because a single byte is added per pass, the result never exceeds
                            // count when count is positive.
                            break;
                        }
                        // 以下の条件で待つ
                        // ・ソケットにデータが存在しない
                        // ・キューにデータが存在しない
                        if (!isExist)
                        {
                            if (!this.RecvBuffer.Any())
                            {
                                if (Client.Client.ReceiveTimeout > 0 && sw.ElapsedMilliseconds > Client.Client.ReceiveTimeout)
                                {
                                    this.HasRecvTimeout = true;
                                    // The time limit is counted from the start of the call, as in
                                    // the line-based receive.
                                    throw Exceptions.Timeout();
                                }
                                Thread.Sleep(1);
                            }
                        }
                    }
                }
            });
            bytes = bytesX;
            return b;
        }

        /// <summary>受信可能なバイト数</summary>
        public int Available
        {
            get
            {
                // Reports 0 when not connected, including after a receive timeout.
                if (!Connected) return 0;
                // Bytes pending on the socket plus bytes already queued from earlier datagrams.
                return this.Client.Available + this.RecvBuffer.Count();
            }
        }
        /// <summary>受信でタイムアウトしたか</summary>
        private bool HasRecvTimeout { get; set; }
    }
}
