// Stand-in for the welding robot controller that the teach pendant RobotRemoteControl (part 086)
// drives: listens on 127.0.0.1 only, at PORT_NO of its App.config (or the first argument), sends
// 0xFF frames (LCD rows in Shift_JIS, attributes, scroll, LEDs, mode, monitor mode, step end) and
// acts on and logs each 0xFE button frame and each 0xFD route command it receives.
using System;
using System.Collections.Generic;
using System.Configuration;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;

namespace RobotControllerSim
{
    internal static class Program
    {
        // Key bits as the pendant lays them out (FormMain.KeyNames).
        private static readonly string[] KeyNames = ("Start Minus Dot 0 3 2 1 6 5 4 9 8 7 Output3 Comeback Consecutive Work Advance2 Retreat Memory " +
            "IndicationPointMovement InterferenceRelease Wire2 Wire1 Search Elimination Amendment Add Action Axis Tool2 Tool1 LowSpeed HighSpeed " +
            "EmergencyStopRelease Op12 Op10 Op8 Op6 Op4 Op2 Op11 Op9 Op7 Op5 Op3 Op1 Down Right Up Right2 Left Left2 Return F5 F4 F2 F3 Monitor F1 " +
            "Output2 Output1 Advance").Split(' ');

        // Keys that toggle a lamp: key name -> LED bit (FormMain.LampNames; bit 6 is the emergency stop).
        private static readonly Dictionary<string, int> LampOfKey = new Dictionary<string, int>
        {
            { "Search", 0 }, { "Elimination", 1 }, { "Amendment", 2 }, { "Add", 3 }, { "Consecutive", 4 }, { "Work", 5 },
            { "InterferenceRelease", 7 }, { "Output3", 8 }, { "Output2", 9 }, { "Output1", 11 },
        };

        private static readonly Encoding Sjis = Encoding.GetEncoding("Shift_JIS");
        private static readonly object SendLock = new object();
        private static NetworkStream stream;
        private static readonly byte[] leds = new byte[5];
        private static int mode = 1;            // 0 EMERGENCY_STOP, 1 TEACH, 2 TEST, 3 WORK
        private static bool monitor;
        private static bool fenceOpen;
        private static string input = "";
        private static byte[] lastButtons = new byte[9];

        private static void Main(string[] args)
        {
            int port = args.Length > 0 ? int.Parse(args[0]) : int.Parse(ConfigurationManager.AppSettings["PORT_NO"] ?? "10001");
            var listener = new TcpListener(IPAddress.Loopback, port);
            listener.Start();
            Log($"listening on 127.0.0.1:{port}");
            while (true)
            {
                using (TcpClient client = listener.AcceptTcpClient())
                {
                    Log("pendant connected");
                    stream = client.GetStream();
                    try
                    {
                        Serve();
                    }
                    catch (Exception ex) when (ex is IOException || ex is ObjectDisposedException)
                    {
                    }
                    Log("pendant disconnected");
                }
            }
        }

        private static void Serve()
        {
            lastButtons = new byte[9];
            Array.Clear(leds, 0, leds.Length);
            mode = 1;
            monitor = false;
            fenceOpen = false;
            input = "";
            SendScreen();
            bool running = true;
            // Alive signal: the LED frame and the clock row every second.
            var alive = new Thread(() =>
            {
                try
                {
                    while (running)
                    {
                        Row(0, 0, $"ROBOT CONTROLLER SIM   {DateTime.Now:HH:mm:ss}  ");
                        Send(Leds());
                        Thread.Sleep(1000);
                    }
                }
                catch (Exception)
                {
                }
            }) { IsBackground = true };
            alive.Start();
            var buf = new List<byte>();
            var recv = new byte[1024];
            try
            {
                int n;
                while ((n = stream.Read(recv, 0, recv.Length)) > 0)
                {
                    buf.AddRange(recv.Take(n));
                    while (buf.Count > 0)
                    {
                        if (buf[0] == 0xFE && buf.Count >= 10)
                        {
                            OnButtons(buf.Skip(1).Take(9).ToArray());
                            buf.RemoveRange(0, 10);
                        }
                        else if (buf[0] == 0xFD && buf.Count >= 3 && buf.Count >= 3 + buf[2])
                        {
                            OnRouteCommand(buf[1], Encoding.ASCII.GetString(buf.Skip(3).Take(buf[2]).ToArray()));
                            buf.RemoveRange(0, 3 + buf[2]);
                        }
                        else if (buf[0] != 0xFE && buf[0] != 0xFD)
                        {
                            buf.RemoveAt(0);
                        }
                        else
                        {
                            break;
                        }
                    }
                }
            }
            finally
            {
                running = false;
            }
        }

        private static void SendScreen()
        {
            Send(new byte[] { 0xFF, 0x1A, 0x00, 0x00, 0x08 });            // clear rows 0..7
            Send(Mode());
            Row(1, 0, "ﾃｨｰﾁﾝｸﾞ ﾍﾟﾝﾀﾞﾝﾄ  教示ペンダント");
            Row(2, 0, "PROGRAM  P0001   STEP 001/010");
            Row(3, 0, "INPUT:");
            Row(4, 0, "ALARM  NONE");
            Row(5, 0, "KEY  -");
            Row(6, 0, "MOVE -");
            Row(7, 0, " PROG    STEP    EDIT    MON     MENU");
            Attrib(0x1D, 2, Enumerable.Range(0, 7));                       // reverse "PROGRAM"
            Attrib(0x17, 4, Enumerable.Range(0, 5));                       // underline "ALARM"
            Attrib(0x1C, 4, Enumerable.Range(7, 4));                       // blink "NONE"
            Send(Leds());
        }

        /// <summary>0x18: one row's text from a column, Shift_JIS, at most 63 bytes a frame</summary>
        private static void Row(int row, int col, string text)
        {
            // A Shift_JIS byte is one LCD column: pad or cut the row to the screen's 40 columns.
            byte[] data = Sjis.GetBytes(text).Concat(Enumerable.Repeat((byte)' ', 40)).Take(40 - col).ToArray();
            for (int i = 0; i < data.Length; )
            {
                int len = Math.Min(60, data.Length - i);
                if (len < data.Length - i && len > 0 && IsLeadByte(data, i, i + len - 1))
                {
                    len--;                                                  // do not split a double-byte character
                }
                int c = col + i;
                var frame = new List<byte> { 0xFF, 0x18, (byte)((len & 0x3F) | ((c & 3) << 6)), (byte)((row << 4) | ((c >> 2) & 0x0F)) };
                frame.AddRange(data.Skip(i).Take(len));
                Send(frame.ToArray());
                i += len;
            }
        }

        private static bool IsLeadByte(byte[] data, int from, int at)
        {
            bool lead = false;
            for (int k = from; k <= at; k++)
            {
                lead = !lead && ((data[k] >= 0x81 && data[k] <= 0x9F) || (data[k] >= 0xE0 && data[k] <= 0xFC));
            }
            return lead;
        }

        /// <summary>0x17 underline, 0x1C blink, 0x1D reverse: 40 bits over 6 bytes of 7 bits</summary>
        private static void Attrib(byte cmd, int row, IEnumerable<int> columns)
        {
            var frame = new byte[9];
            frame[0] = 0xFF;
            frame[1] = cmd;
            frame[2] = (byte)row;
            foreach (int c in columns)
            {
                frame[3 + c / 7] |= (byte)(1 << (c % 7));
            }
            Send(frame);
        }

        private static byte[] Leds()
        {
            return new byte[] { 0xFF, 0x1F }.Concat(leds).ToArray();
        }

        /// <summary>0x30: bit 0..3 the mode, bit 5 own control; the second byte's bit 7 the open safety fence</summary>
        private static byte[] Mode()
        {
            return new byte[] { 0xFF, 0x30, (byte)((1 << mode) | 0x20), (byte)(fenceOpen ? 0x80 : 0x00) };
        }

        /// <summary>0x14 LCD command: a write at 0x4B17 of 1 turns the monitor on, at 0x4000 of 0 off</summary>
        private static byte[] MonitorCommand(bool on)
        {
            var cmd = new byte[14];
            cmd[2] = (byte)(on ? 0x17 : 0x00);
            cmd[3] = (byte)(on ? 0x4B : 0x40);
            cmd[5] = (byte)'L';
            cmd[6] = 2;
            cmd[8] = (byte)(on ? 1 : 0);
            // 7 data bytes, then a byte of their high bits (all 0 here)
            return new byte[] { 0xFF, 0x14, 16 }.Concat(cmd.Take(7)).Concat(new byte[] { 0 }).Concat(cmd.Skip(7)).Concat(new byte[] { 0 }).ToArray();
        }

        private static void OnButtons(byte[] buttons)
        {
            for (int bit = 0; bit < 72; bit++)
            {
                bool now = ((buttons[bit / 8] >> (bit % 8)) & 1) == 1;
                bool before = ((lastButtons[bit / 8] >> (bit % 8)) & 1) == 1;
                if (now == before)
                {
                    continue;
                }
                string name = bit < KeyNames.Length ? KeyNames[bit] : "?";
                Log($"button frame FE {BitConverter.ToString(buttons)}: bit {bit} ({name}) {(now ? "down" : "up")}");
                if (now)
                {
                    OnKey(name, bit);
                }
            }
            lastButtons = buttons;
        }

        private static void OnKey(string name, int bit)
        {
            Row(5, 0, $"KEY  bit {bit} {name}");
            if (LampOfKey.TryGetValue(name, out int led))
            {
                leds[led / 8] ^= (byte)(1 << (led % 8));
                Send(Leds());
            }
            else if (name == "EmergencyStopRelease")
            {
                leds[0] ^= 0x40;
                mode = (leds[0] & 0x40) != 0 ? 0 : 1;
                Row(4, 0, mode == 0 ? "ALARM  EMERGENCY STOP" : "ALARM  NONE");
                Send(Leds());
                Send(Mode());
            }
            else if (name == "F1" || name == "F2" || name == "F3")
            {
                mode = name[1] - '0';
                Send(Mode());
            }
            else if (name == "F4")
            {
                fenceOpen = !fenceOpen;
                Send(Mode());
                Row(4, 0, fenceOpen ? "ALARM  SAFETY FENCE OPEN" : "ALARM  NONE");
            }
            else if (name == "Monitor")
            {
                monitor = !monitor;
                Send(MonitorCommand(monitor));
                Send(Leds());
            }
            else if (name.Length == 1 || name == "Dot" || name == "Minus")
            {
                input = (input + (name == "Dot" ? "." : name == "Minus" ? "-" : name));
                input = input.Substring(Math.Max(0, input.Length - 20));
                Row(3, 0, "INPUT: " + input);
            }
            else if (name == "Return")
            {
                input = "";
                Row(3, 0, "INPUT:");
            }
        }

        /// <summary>0xFD route step: moves (a second) and reports the step end (0x35).</summary>
        private static void OnRouteCommand(byte command, string target)
        {
            string move = command == 0 ? "EXMOVL" : command == 1 ? "EXMOVJ" : "?";
            Log($"route command {move} {target}");
            Row(6, 0, $"MOVE {move} {target}");
            new Thread(() =>
            {
                Thread.Sleep(1000);
                try
                {
                    Send(new byte[] { 0xFF, 0x35, 0x00 });
                    Log("step end sent");
                }
                catch (Exception)
                {
                }
            }) { IsBackground = true }.Start();
        }

        private static void Send(byte[] frame)
        {
            lock (SendLock)
            {
                stream.Write(frame, 0, frame.Length);
            }
        }

        private static void Log(string msg)
        {
            Console.WriteLine($"{DateTime.Now:HH:mm:ss.fff} {msg}");
        }
    }
}
