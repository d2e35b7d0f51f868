/*
 * Talks to a PLC over TCP with binary frames built by hand. Each request first drains stale input
 * with Clear, then Send wraps the payload in a fixed header with command codes, then Recv reads a
 * 9-byte response header, the stated remaining length and a 2-byte end code. Only the word device
 * "D" is supported, for block reads and writes of up to 960 words; random reads and bit operations
 * report not supported. In debug mode a TcpClient exists but never connects, sends or receives.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Net.Sockets;
using System.Diagnostics;
using Ralvero.Common.Data;

namespace Ralvero.Common.Device
{
    public partial class PlcCommForMcProtocol : PlcCommBase
    {
        public string HostName = "192.168.0.10";
        public int Port = 5000;

        private TcpClient _Tcp = null;

        protected override bool InitInner()
        {
            // Created even in debug mode, so IsOpen reports true without a connection.
            _Tcp = new TcpClient();

            if (IsDebug)
            {
                //無し
            }
            else
            {
                try
                {
                    // 5000 ms; ReceiveTimeout also bounds the manual polling loop in Recv.
                    _Tcp.SendTimeout = 5000;
                    _Tcp.ReceiveTimeout = 5000;
                    _Tcp.SendBufferSize = 51200;
                    _Tcp.ReceiveBufferSize = 51200;
                    _Tcp.Connect(HostName, Port);
                }
                catch (Exception ex)
                {
                    LastErrMsg = ex.Message;
                    return false;
                }
            }

            return true;
        }
        protected override bool TermInner()
        {
            if (_Tcp != null)
            {
                _Tcp.Close();
                _Tcp = null;
            }

            return true;
        }

        protected override bool ReadInner(string device, int address, List<short> values)
        {
            // An empty request succeeds without any traffic, and more than 960 words is rejected.
            if (values.Count <= 0)
            {
                return true;
            }

            if (values.Count > 960)
            {
                LastErrMsg = ResStr(1);
                return false;
            }

            List<byte> bytes = new List<byte>();
            // The 4-byte little-endian address has its top byte replaced by the device code, so
            // only 3 address bytes remain: D, 100 gives 64 00 00 A8, followed by a 2-byte count.
            bytes.AddRange(BitConverter.GetBytes(address));
            bytes[3] = DeviceToByte(device);
            bytes.AddRange(BitConverter.GetBytes((Int16)values.Count));

            //Clear
            if (!Clear())
            {
                return false;
            }

            //Send
            if (!Send(bytes, 1025, 0))
            {
                return false;
            }

            List<byte> recvs = new List<byte>();
            if (!Recv(out recvs))
            {
                return false;
            }

            if (!IsDebug)
            {
                // Each word is 2 little-endian bytes, and a length mismatch fails; in debug the
                // check is skipped, and values keep their zeros.
                if (recvs.Count != values.Count * 2)
                {
                    LastErrMsg = ResStr(2);
                    return false;
                }

                for (int i = 0; i < values.Count; i++)
                {
                    List<byte> list = new List<byte>();
                    list.Add(recvs[i * 2]);
                    list.Add(recvs[i * 2 + 1]);

                    values[i] = BitConverter.ToInt16(list.ToArray(), 0);
                }
            }

            return true;
        }
        protected override bool ReadInner(List<string> devices, List<int> addresses, List<short> values)
        {
            LastErrMsg = Exceptions.NotSupported().Message;

            return false;
        }
        protected override bool WriteInner(string device, int address, List<short> values)
        {
            if (values.Count <= 0)
            {
                return true;
            }

            if (values.Count > 960)
            {
                LastErrMsg = ResStr(3);
                return false;
            }

            List<byte> bytes = new List<byte>();
            bytes.AddRange(BitConverter.GetBytes(address));
            bytes[3] = DeviceToByte(device);
            bytes.AddRange(BitConverter.GetBytes((Int16)values.Count));
            // The words to write follow the count, 2 little-endian bytes each.
            for (int i = 0; i < values.Count; i++)
            {
                bytes.AddRange(BitConverter.GetBytes(values[i]));
            }

            //Clear
            if (!Clear())
            {
                return false;
            }

            //Send
            if (!Send(bytes, 5121, 0))
            {
                return false;
            }

            List<byte> recvs = new List<byte>();
            // The response body is discarded; the end-code check inside Recv decides success.
            if (!Recv(out recvs))
            {
                return false;
            }

            return true;
        }

        private byte DeviceToByte(string device)
        {
            if (device == "D")
            {
                return 0xA8;
            }

            // Any device other than D throws, and the exception is not caught in ReadInner or
            // WriteInner, so it reaches the caller.
            throw new Exception("Not Support Device");
        }
        private bool Send(List<byte> bytes, int cmd, int subCmd)
        {
            List<byte> subs = new List<byte>();

            subs.Add(0x50);//副号(Q系列以降用) 固定値
            subs.Add(0x00);
            subs.Add(0x00);//ネットワーク番号 PLC側CCLINK設定のnet番号と一致
            subs.Add(0xff);//PC番号 ff固定
            subs.Add(0xff);//要求先ユニットI/O番号 3e3f固定
            subs.Add(0x03);
            subs.Add(0x00);//要求先ユニット局番 0固定
            // The length covers the payload plus 6: the three 2-byte fields that follow, which are
            // the monitoring timer, the command and the sub-command.
            subs.AddRange(BitConverter.GetBytes((Int16)(bytes.Count + 6)));//要求先ユニット局番 ヘッダ長さ
            subs.Add(0x0a);
            subs.Add(0x00);//監視タイマ
            subs.AddRange(BitConverter.GetBytes((Int16)cmd));//コマンド
            subs.AddRange(BitConverter.GetBytes((Int16)subCmd));//サブコマンド
            subs.AddRange(bytes);

            if (!Send(subs))
            {
                return false;
            }

            return true;
        }
        private bool Send(List<byte> bytes)
        {
            try
            {
                if (bytes.Count > 8194) //UDP制約
                {
                    LastErrMsg = ResStr(4);
                    return false;
                }

                if (IsDebug)
                {
                    //無い
                }
                else
                {
                    // GetStream throws when the socket is not connected, and the catch turns that
                    // into LastErrMsg and false.
                    NetworkStream ns = _Tcp.GetStream();

                    ns.Write(bytes.ToArray(), 0, bytes.Count);
                    ns.Flush();
                }

                return true;
            }
            catch (Exception ex)
            {
                LastErrMsg = ex.Message;
                return false;
            }
        }
        private bool Recv(out List<byte> bytes)
        {
            bytes = new List<byte>();

            List<byte> header = new List<byte>();
            // Bytes 7 and 8 of the fixed 9-byte header give the little-endian length of the rest,
            // end code included; e.g. 0x06, 0x00 means 6 bytes, which is the end code plus two
            // words.
            if (!Recv(out header, 9))
            {
                return false;
            }

            //追加状態バイトサイズを取得
            int count;
            if (IsDebug)
            {
                count = 10; //終了コード含む
            }
            else
            {
                count = header[7] + header[8] * 256; //終了コード含む
            }

            List<byte> remainder = new List<byte>();
            if (!Recv(out remainder, count))
            {
                return false;
            }

            if (!IsDebug)
            {
                //終了コード
                int endCode = remainder[0] + remainder[1] * 256;
                // A nonzero end code is formatted into the error message and fails the request.
                if (endCode != 0)
                {
                    LastErrMsg = string.Format(ResStr(5), endCode);
                    return false;
                }

                // Strips the 2-byte end code so callers get only data; in debug bytes stays empty.
                bytes = remainder.GetRange(2, remainder.Count - 2);
            }

            return true;
        }
        private bool Recv(out List<byte> bytes, int count)
        {
            bytes = new List<byte>();

            try
            {
                if (IsDebug)
                {
                    return true;
                }

                NetworkStream ns = _Tcp.GetStream();

                Stopwatch sw = Stopwatch.StartNew();

                byte[] buf = new byte[1024];
                while (true)
                {
                    if (ns.DataAvailable)
                    {
                        // A read never exceeds the bytes still needed, so any following frame
                        // stays in the stream.
                        int length = ns.Read(buf, 0, Math.Min(buf.Length, count - bytes.Count));

                        for (int i = 0; i < length; i++)
                        {
                            bytes.Add(buf[i]);

                            if (bytes.Count >= count)
                            {
                                return true;
                            }
                        }
                    }

                    // The timeout is measured over the whole frame, not per read, so a slow
                    // trickle still fails after 5000 ms.
                    if (sw.ElapsedMilliseconds > _Tcp.ReceiveTimeout)
                    {
                        LastErrMsg = ResStr(6);
                        return false;
                    }

                    System.Threading.Thread.Sleep(5);
                }
            }
            catch (Exception ex)
            {
                LastErrMsg = ex.Message;
                return false;
            }
        }

        private bool Clear()
        {
            try
            {
                if (IsDebug)
                {
                    //無い
                }
                else
                {
                    NetworkStream ns = _Tcp.GetStream();

                    // Loops until nothing is pending, and bytes that arrive just afterwards can
                    // remain.
                    while (ns.DataAvailable)
                    {
                        byte[] bytes = new byte[1024];
                        ns.Read(bytes, 0, bytes.Length);
                    }
                }

                return true;
            }
            catch (Exception ex)
            {
                LastErrMsg = ex.Message;
                return false;
            }
        }

        public override bool IsOpen
        {
            get
            {
                if (_Tcp == null)
                {
                    return false;
                }

                if (IsDebug)
                {
                    return true;
                }

                // Connected reflects the last socket operation, so a dropped peer can still report
                // true until a send or receive fails.
                return _Tcp.Connected;
            }
        }

        private static string ResStr(int no)
        {
            return ResString.GetStr("Device_PlcCommForMcProtocol", no);
        }
    }
    public partial class PlcCommForMcProtocol
    {
        protected override bool ReadBitInner(string device, int address, List<bool> values)
        {
            LastErrMsg = Exceptions.NotSupported().Message;

            return false;
        }
        protected override bool WriteBitInner(string device, int address, List<bool> values)
        {
            LastErrMsg = Exceptions.NotSupported().Message;

            return false;
        }
        protected override string GetDeviceName(string device, int address)
        {
            bool isHex = device.EqualsAny("X", "Y", "B", "W", "SB", "SW");

            // Padded to four digits (D, 100 gives "D0100"; X, 26 gives "X001a"); in this class the
            // name is used only for log text.
            return device + address.ToString(isHex ? "x4" : "d4");
        }
    }
}
