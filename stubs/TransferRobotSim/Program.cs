// Stand-in for the transfer robot's controller that the data logger's TransferRobot (part 071) drives: listens
// on 127.0.0.1 only, at the port of its first argument (5020 without one), and answers each request as
// TransferRobot reads it: a 6-byte header (transaction, protocol, length) before unit and function, and a reply
// of the same header, unit, function, one length byte and that many bytes (register values big-endian, bits
// packed from the lowest). Reads: functions 1/2 (bits), 3/4 (registers). Writes (5 a bit, 6 a register,
// 10/16 registers) are answered with the written value after its length byte. The robot acts on them:
// coil 9 starts and coil 10 stops charging, register 40015 moves it to a station (station 0 and the system
// status 7 while it moves, then the station and status 2), register 40097 runs a mission; its battery ratio
// falls while it moves and rises while it charges.
using System;
using System.Linq;
using System.Collections.Generic;
using System.Net;
using System.Net.Sockets;
using System.Threading;

namespace TransferRobotSim
{
    internal static class Program
    {
        // Addresses the logger reads (TransferData) and writes (TransferWriteData)
        private const int Emergency = 10001, Charging = 10004;
        private const int SystemStatus = 30001, PositioningStatus = 30002, CurrentStation = 30015, OperationStatus = 30016;
        private const int BatteryLife = 30036, BatteryRatio = 30037, BatteryStatus = 30038, MissionId = 30097, MissionState = 30099, MissionResult = 30100;
        private const int StartChargingCoil = 9, StopChargingCoil = 10, StopMoveCoil = 3, MoveToStationReg = 40015, ExecMissionReg = 40097;
        private const int MoveMSec = 300;

        private static readonly object Lock = new object();
        private static readonly Dictionary<int, bool> Bits = new Dictionary<int, bool>();
        private static readonly Dictionary<int, ushort> Regs = new Dictionary<int, ushort>();
        private static double battery = 80;
        private static DateTime lastTick = DateTime.Now;
        private static int movingTo = -1;
        private static DateTime moveEnd;

        private static int Main(string[] args)
        {
            var port = args.Length > 0 ? int.Parse(args[0]) : 5020;
            Regs[SystemStatus] = 2;
            Regs[PositioningStatus] = 0xFF;
            Regs[CurrentStation] = 1;
            Regs[OperationStatus] = 3;
            var listener = new TcpListener(IPAddress.Loopback, port);
            listener.Start();
            Console.WriteLine($"TransferRobotSim listening on 127.0.0.1:{port}");
            while (true)
            {
                var client = listener.AcceptTcpClient();
                new Thread(() => Serve(client)) { IsBackground = true }.Start();
            }
        }

        private static void Serve(TcpClient client)
        {
            using (client)
            {
                var stream = client.GetStream();
                try
                {
                    while (true)
                    {
                        var head = ReadExactly(stream, 6);
                        if (head == null) return;
                        // A write of several registers is read by its own byte count
                        var first = ReadExactly(stream, 2);
                        if (first == null) return;
                        var multi = first[1] == 10 || first[1] == 16;
                        var rest = ReadExactly(stream, multi ? 5 : ((head[4] << 8) | head[5]) - 2);
                        var tail = multi && rest != null ? ReadExactly(stream, rest[4]) : new byte[0];
                        if (rest == null || tail == null) return;
                        var body = first.Concat(rest).Concat(tail).ToArray();
                        var data = Handle(body[1], body);
                        var reply = new List<byte> { head[0], head[1], head[2], head[3] };
                        var len = 3 + data.Count;
                        reply.Add((byte)(len >> 8));
                        reply.Add((byte)len);
                        reply.Add(body[0]);
                        reply.Add(body[1]);
                        reply.Add((byte)data.Count);
                        reply.AddRange(data);
                        stream.Write(reply.ToArray(), 0, reply.Count);
                    }
                }
                catch (Exception ex) when (ex is System.IO.IOException || ex is SocketException || ex is ObjectDisposedException)
                {
                }
            }
        }

        private static byte[] ReadExactly(NetworkStream stream, int count)
        {
            var buf = new byte[count];
            for (var got = 0; got < count;)
            {
                var n = stream.Read(buf, got, count - got);
                if (n <= 0) return null;
                got += n;
            }
            return buf;
        }

        private static int Word(byte[] b, int i) => (b[i] << 8) | b[i + 1];

        private static List<byte> Handle(byte func, byte[] body)
        {
            lock (Lock)
            {
                Tick();
                var address = Word(body, 2);
                switch (func)
                {
                    case 1:
                    case 2:
                        {
                            var count = Word(body, 4);
                            var bytes = new byte[(count + 7) / 8];
                            for (var i = 0; i < count; i++)
                            {
                                if (Bits.TryGetValue(address + i, out var on) && on) bytes[i / 8] |= (byte)(1 << (i % 8));
                            }
                            return new List<byte>(bytes);
                        }
                    case 3:
                    case 4:
                        {
                            var count = Word(body, 4);
                            var bytes = new List<byte>();
                            for (var i = 0; i < count; i++)
                            {
                                Regs.TryGetValue(address + i, out var v);
                                bytes.Add((byte)(v >> 8));
                                bytes.Add((byte)v);
                            }
                            return bytes;
                        }
                    case 5:
                        WriteCoil(address, Word(body, 4) == 0xFF00);
                        return new List<byte> { body[4], body[5] };
                    case 6:
                        WriteRegister(address, (ushort)Word(body, 4));
                        return new List<byte> { body[4], body[5] };
                    case 10:
                    case 16:
                        {
                            var count = Word(body, 4);
                            for (var i = 0; i < count; i++) WriteRegister(address + i, (ushort)Word(body, 7 + i * 2));
                            return new List<byte> { body[4], body[5] };
                        }
                    default:
                        return new List<byte>();
                }
            }
        }

        private static void WriteCoil(int address, bool on)
        {
            Console.WriteLine($"coil {address} {(on ? "ON" : "OFF")}");
            if (!on) return;
            if (address == StartChargingCoil) Bits[Charging] = true;
            if (address == StopChargingCoil) Bits[Charging] = false;
            if (address == StopMoveCoil && movingTo >= 0) { movingTo = -1; Regs[SystemStatus] = 2; }
        }

        private static void WriteRegister(int address, ushort value)
        {
            Console.WriteLine($"register {address} = {value}");
            Regs[address] = value;
            if (address == MoveToStationReg)
            {
                Bits[Charging] = false;
                movingTo = value;
                moveEnd = DateTime.Now.AddMilliseconds(MoveMSec);
                Regs[CurrentStation] = 0;
                Regs[SystemStatus] = 7;
            }
            // The mission id: one register (function 6) or two, high word first (function 16, as its id reads back)
            if (address == ExecMissionReg || address == ExecMissionReg + 1)
            {
                Regs[MissionId + address - ExecMissionReg] = value;
                Regs[MissionState] = 3;
                Regs[MissionResult] = 0;
            }
        }

        /// <summary>The robot's state moves on with the time since the last request</summary>
        private static void Tick()
        {
            var now = DateTime.Now;
            var sec = (now - lastTick).TotalSeconds;
            lastTick = now;
            if (movingTo >= 0)
            {
                battery -= sec * 0.5;
                if (now >= moveEnd)
                {
                    Regs[CurrentStation] = (ushort)movingTo;
                    Regs[SystemStatus] = 2;
                    movingTo = -1;
                }
            }
            else if (Bits.TryGetValue(Charging, out var charging) && charging)
            {
                battery += sec * 2;
            }
            if (Regs.TryGetValue(MissionState, out var state) && state == 3)
            {
                Regs[MissionState] = 5;
                Regs[MissionResult] = 1;
            }
            battery = Math.Max(0, Math.Min(100, battery));
            Regs[BatteryRatio] = (ushort)Math.Round(battery);
            Regs[BatteryLife] = (ushort)(battery * 3);
            Regs[BatteryStatus] = (ushort)(Bits.TryGetValue(Charging, out var c) && c ? 1 : 0);
            Bits[Emergency] = false;
        }
    }
}
