using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Threading;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.Device;
using Xunit;

namespace Ralvero.Common.Tests
{
    public class DeviceJobTests
    {
        /// <summary>
        /// A one-connection PLC on 127.0.0.1: reads whole requests with readRequest and answers each
        /// with answer(request); every request is kept in Requests.
        /// </summary>
        private class LoopbackPlc : IDisposable
        {
            private readonly TcpListener _listener = new TcpListener(IPAddress.Loopback, 0);
            private readonly Thread _thread;
            public List<byte[]> Requests { get; } = new List<byte[]>();
            public int Port => ((IPEndPoint)_listener.LocalEndpoint).Port;

            public LoopbackPlc(Func<Stream, byte[]> readRequest, Func<byte[], byte[]> answer)
            {
                _listener.Start();
                _thread = new Thread(() =>
                {
                    try
                    {
                        using (var client = _listener.AcceptTcpClient())
                        using (var stream = client.GetStream())
                        {
                            while (true)
                            {
                                var request = readRequest(stream);
                                lock (Requests) { Requests.Add(request); }
                                var reply = answer(request);
                                stream.Write(reply, 0, reply.Length);
                            }
                        }
                    }
                    catch (Exception) { } // the client closed
                }) { IsBackground = true };
                _thread.Start();
            }

            public static byte[] ReadExactly(Stream stream, int count)
            {
                var buf = new byte[count];
                for (int read = 0; read < count;)
                {
                    var n = stream.Read(buf, read, count - read);
                    if (n <= 0) { throw new EndOfStreamException(); }
                    read += n;
                }
                return buf;
            }

            public void Dispose() => _listener.Stop();
        }

        private static byte[] Be32(int value) => new[] { (byte)(value >> 24), (byte)(value >> 16), (byte)(value >> 8), (byte)value };

        [Fact]
        public void Fins_writes_and_reads_back_a_data_memory_area_over_fins_tcp()
        {
            var dm = new Dictionary<int, byte[]>(); // the PLC's D area, word address → 2 bytes
            Func<Stream, byte[]> readPacket = s =>
            {
                var head = LoopbackPlc.ReadExactly(s, 8); // "FINS" + length
                var length = (head[4] << 24) | (head[5] << 16) | (head[6] << 8) | head[7];
                return head.Concat(LoopbackPlc.ReadExactly(s, length)).ToArray();
            };
            Func<byte[], byte[]> answer = req =>
            {
                var command = req[11];
                if (command == 0) // node address request → client node 0x0A, server node 0x01
                {
                    return "FINS".Select(c => (byte)c).Concat(Be32(16)).Concat(Be32(1)).Concat(Be32(0)).Concat(Be32(0x0A)).Concat(Be32(0x01)).ToArray();
                }
                var frame = req.Skip(16).ToArray();
                var area = frame[12];
                var adr = (frame[13] << 8) | frame[14];
                var count = (frame[16] << 8) | frame[17];
                var data = new List<byte>();
                Assert.Equal(0x82, area); // D, word access
                if (frame[10] == 0x01 && frame[11] == 0x02) // memory area write
                {
                    for (int i = 0; i < count; i++) { dm[adr + i] = frame.Skip(18 + i * 2).Take(2).ToArray(); }
                }
                else // memory area read
                {
                    for (int i = 0; i < count; i++) { data.AddRange(dm.ContainsKey(adr + i) ? dm[adr + i] : new byte[2]); }
                }
                // Response header: ICF with the response bit, addresses swapped, same SID, MRC/SRC, end code 0000.
                var res = new List<byte> { 0xC0, 0x00, 0x02, frame[6], frame[7], frame[8], frame[3], frame[4], frame[5], frame[9], frame[10], frame[11], 0x00, 0x00 };
                res.AddRange(data);
                return "FINS".Select(c => (byte)c).Concat(Be32(8 + res.Count)).Concat(Be32(2)).Concat(Be32(0)).Concat(res).ToArray();
            };

            using (var plc = new LoopbackPlc(readPacket, answer))
            {
                var fins = new PlcCommForFins { HostName = "127.0.0.1", Port = plc.Port };
                Assert.True(fins.Init(false), fins.LastErrMsg);
                try
                {
                    Assert.True(fins.Write("D", 100, new List<short> { 0x1234, -2 }, false), fins.LastErrMsg);
                    List<short> values;
                    Assert.True(fins.Read("D", 100, 3, out values, false), fins.LastErrMsg);
                    Assert.Equal(new short[] { 0x1234, -2, 0 }, values);
                }
                finally
                {
                    fins.Term();
                }

                // The write went out as FINS/TCP command 2 holding the FINS frame: ICF 80, GCT 02,
                // destination node 01 and source node 0A from the allocation, SID 0, 0102, D area
                // 82, word 0064, bit 00, 2 elements, then the words big-endian.
                var write = plc.Requests[1];
                Assert.Equal(new byte[] { 0x46, 0x49, 0x4E, 0x53, 0, 0, 0, 30, 0, 0, 0, 2, 0, 0, 0, 0,
                    0x80, 0x00, 0x02, 0x00, 0x01, 0x00, 0x00, 0x0A, 0x00, 0x00, 0x01, 0x02,
                    0x82, 0x00, 0x64, 0x00, 0x00, 0x02, 0x12, 0x34, 0xFF, 0xFE }, write);
            }
        }

        [Fact]
        public void Tcp_line_receive_with_the_default_timeout_waits_for_a_late_reply()
        {
            Func<byte[], byte[]> lateAnswer = req => { Thread.Sleep(300); return SJis.Encoding.GetBytes("PONG\r\n"); };
            using (var peer = new LoopbackPlc(s => LoopbackPlc.ReadExactly(s, 6), lateAnswer))
            using (var tcp = new TcpClientEx())
            {
                Assert.True(tcp.Connect("127.0.0.1", peer.Port));
                Assert.True(tcp.Send("PING"));
                string text;
                Assert.True(tcp.Recv(out text));
                Assert.Equal("PONG", text);
            }
        }

        [Fact]
        public void Udp_line_receive_with_the_default_timeout_waits_for_a_late_reply()
        {
            using (var peer = new UdpClient(new IPEndPoint(IPAddress.Loopback, 0)))
            using (var udp = new UdpClientEx())
            {
                var answering = new Thread(() =>
                {
                    var from = new IPEndPoint(IPAddress.Any, 0);
                    peer.Receive(ref from);
                    Thread.Sleep(300);
                    var reply = SJis.Encoding.GetBytes("PONG\r\n");
                    peer.Send(reply, reply.Length, from);
                }) { IsBackground = true };
                answering.Start();
                Assert.True(udp.Connect("127.0.0.1", ((IPEndPoint)peer.Client.LocalEndPoint).Port, 0));
                Assert.True(udp.Send("PING"));
                string text;
                Assert.True(udp.Recv(out text));
                Assert.Equal("PONG", text);
                Assert.True(udp.Connected);
            }
        }

        [Fact]
        public void Mc_protocol_read_encodes_the_head_device_and_decodes_the_words_of_the_reply()
        {
            Func<Stream, byte[]> readRequest = s =>
            {
                var head = LoopbackPlc.ReadExactly(s, 9);
                return head.Concat(LoopbackPlc.ReadExactly(s, head[7] | (head[8] << 8))).ToArray();
            };
            // 3E binary reply: subheader D000, route echoed, length 6, end code 0000, two words.
            Func<byte[], byte[]> answer = req => new byte[] { 0xD0, 0x00, 0x00, 0xFF, 0xFF, 0x03, 0x00, 0x06, 0x00, 0x00, 0x00, 0x34, 0x12, 0xFE, 0xFF };

            using (var plc = new LoopbackPlc(readRequest, answer))
            {
                var mc = new PlcCommForMcProtocol { HostName = "127.0.0.1", Port = plc.Port };
                Assert.True(mc.Init(false), mc.LastErrMsg);
                List<short> values;
                try
                {
                    Assert.True(mc.Read("D", 70000, 2, out values, false), mc.LastErrMsg);
                }
                finally
                {
                    mc.Term();
                }
                Assert.Equal(new short[] { 0x1234, -2 }, values);
                // Batch read 0401/0000 of D70000: the head device number in three bytes
                // little-endian (70000 = 0x011170), then device code A8, then 2 points.
                Assert.Equal(new byte[] { 0x50, 0x00, 0x00, 0xFF, 0xFF, 0x03, 0x00, 0x0C, 0x00, 0x0A, 0x00,
                    0x01, 0x04, 0x00, 0x00, 0x70, 0x11, 0x01, 0xA8, 0x02, 0x00 }, plc.Requests[0]);
            }
        }

        [Fact]
        public void Dio_debug_simulator_reads_an_output_back_on_an_input_set_to_follow_it()
        {
            // The simulator's panel keeps its input settings beside the executable; input 0 follows output 3.
            var name = "Test" + Guid.NewGuid().ToString("N");
            var path = Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "DioDebug" + name + ".param");
            using (var ini = new IniOnMemory(path))
            {
                ini.Section = "Ins";
                ini.SubKey = "0";
                ini.SetValue<string>("Mode", "OutSync");
                ini.SetValue<int>("SyncNo", 3);
            }
            var dio = new DioForDebugForm(name);
            try
            {
                Assert.True(dio.Open(""));
                Assert.True(dio.OutputBit(3, true));
                Assert.True(WaitInput(dio, 0, true), "IN0 did not follow OUT3 on");
                bool echo;
                Assert.True(dio.EchoBackBit(3, out echo) && echo);
                Assert.True(dio.OutputBit(3, false));
                Assert.True(WaitInput(dio, 0, false), "IN0 did not follow OUT3 off");
            }
            finally
            {
                dio.Close();
                File.Delete(path);
            }
        }

        private static bool WaitInput(DioBase dio, short bit, bool expected)
        {
            var sw = Stopwatch.StartNew();
            while (sw.ElapsedMilliseconds < 5000)
            {
                bool on;
                if (dio.InputBit(bit, out on, false) && on == expected) { return true; }
                Thread.Sleep(20);
            }
            return false;
        }
    }
}
