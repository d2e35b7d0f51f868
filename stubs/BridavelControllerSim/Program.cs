// Stand-in for the arc-welding robot controller that Bridavel (part 087) talks to through CCommRemote:
// listens on 127.0.0.1 only (port = first argument, default 1025, Bridavel's Robot0Port), keeps jobs
// loaded into it as files in a folder (second argument, default ./jobs), and answers the three kinds
// of frames Bridavel sends: control frames (ENQ cmd CR), text requests (SOH header STX text CR ETX/ETB
// sum) and 262-byte binary blocks (STX ... ETB). Joint angles, limits and state are its own values.
// "kommics [port] [x y z a b c]" instead runs the KOM-MICS position sender: it connects to the
// CKOMMICSrecieve listener (127.0.0.1, port 50000) and sends a type-A position frame every 100 ms,
// the tool point (mm, degrees) swinging 50 mm along X around the given pose.
// "serial [j1 .. j6]" instead runs the serial position stream that CCommPosition reads through the
// MSComm control: it opens a pseudo-terminal, names its device on the first output line (Bridavel's
// MSComm stand-in is pointed at it by MSCOMM_PORT<n>) and, from ENQ 's' CR (142-byte frames) or
// ENQ 'u' CR (262-byte frames, collision checking) to ENQ 'q' CR, sends a frame every 100 ms: the
// robot's joints (degrees) swinging around the given ones until a stop request (ENQ 'e' CR).
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Runtime.InteropServices;
using System.Text;
using System.Threading;

namespace BridavelControllerSim
{
    internal static class Program
    {
        const byte SOH = 1, STX = 2, ETX = 3, ENQ = 5, ACK = 6, CR = 13, ETB = 23;
        const byte QIT = 81, END = 90;
        static readonly byte[] ReplyHead = { 1, 57, 48, 44, 48, 48, 49, 2 };  // data reply
        static readonly byte[] OkHead = { 1, 57, 48, 44, 48, 48, 48, 2 };     // command done
        static readonly byte[] NameHead = { 1, 48, 50, 44, 48, 48, 49, 2 };   // file name echo

        static string jobDir;
        static readonly int[] angles = { 0, 0, 0, 0, -9000, 0 };            // hundredths of a degree
        static short state = 5;                                               // 5 = teach

        static int Main(string[] args)
        {
            if (args.Length > 0 && args[0] == "kommics") return Kommics(args.Skip(1).ToArray());
            if (args.Length > 0 && args[0] == "serial") return Serial(args.Skip(1).ToArray());
            int port = args.Length > 0 ? int.Parse(args[0]) : 1025;
            jobDir = Path.GetFullPath(args.Length > 1 ? args[1] : "jobs");
            Directory.CreateDirectory(jobDir);
            // Bridavel reads the first reply byte 10 ms after its request, so every reply path is
            // compiled before the first client comes.
            var warm = new MemoryStream(new byte[4096]);
            Reply(warm, ReplyHead, JobList(), ETX);
            Reply(warm, OkHead, "x".Split(' ')[0].Substring(0), ETB);
            var listener = new TcpListener(IPAddress.Loopback, port);
            listener.Start();
            Console.WriteLine("BridavelControllerSim on 127.0.0.1:" + ((IPEndPoint)listener.LocalEndpoint).Port + ", jobs in " + jobDir);
            while (true)
            {
                TcpClient c = listener.AcceptTcpClient();
                new Thread(() => Serve(c)) { IsBackground = true }.Start();
            }
        }

        static void Serve(TcpClient client)
        {
            using (client)
            {
                var s = client.GetStream();
                var r = new Reader(s);
                try
                {
                    while (true)
                    {
                        byte b = r.Byte();
                        if (b == ENQ) Control(s, r, r.Byte(), r.Byte());
                        else if (b == SOH) Text(s, r);
                        else Console.WriteLine("ignored byte " + b);
                    }
                }
                catch (EndOfStreamException) { }
                catch (IOException) { }
            }
        }

        // A binary exchange: cmd, ACK, request block, ACK, ACK, control block, ACK, data block, ACK, END.
        static void Control(Stream s, Reader r, byte cmd, byte cr)
        {
            if (cmd == QIT) { Send(s, ENQ, END, CR); return; }
            if (cmd != 116 && cmd != 77) { Console.WriteLine("control " + cmd); return; }
            Send(s, ENQ, ACK, CR);
            byte[] req = r.Bytes(262);
            int no = req[77] | req[78] << 8;
            Send(s, ENQ, ACK, CR);
            r.Bytes(3);
            var ctr = new byte[262]; ctr[0] = STX; ctr[3] = 1; ctr[4] = 2; ctr[261] = ETB;
            s.Write(ctr, 0, 262);
            r.Bytes(3);
            var data = new byte[262]; data[0] = STX; data[261] = ETB;
            if (cmd == 116 && no == 4) for (int i = 0; i < 6; i++) Put(data, 7 + 4 * i, angles[i]);
            else if (cmd == 116 && no == 1) { data[5] = (byte)state; data[6] = 0; }
            else if (cmd == 77 && no == 351) for (int i = 0; i < 15; i++) { Put(data, 3 + 8 * i, -18000); Put(data, 7 + 8 * i, 18000); }
            else if (cmd == 77 && no == 411) for (int i = 0; i < 6; i++) Put(data, 3 + 4 * i, 0);
            s.Write(data, 0, 262);
            r.Bytes(3);
            Send(s, ENQ, END, CR);
            Console.WriteLine((cmd == 116 ? "monitor " : "master data ") + no);
        }

        static void Text(Stream s, Reader r)
        {
            byte[] head = r.Bytes(7);
            var text = new List<byte>();
            byte b;
            while ((b = r.Byte()) != CR) text.Add(b);
            r.Byte();
            r.Bytes(2);
            string t = Encoding.ASCII.GetString(text.ToArray());
            Console.WriteLine("request " + t);
            if (head[1] == 50)      // file name: a job to load, followed by its packets
            {
                Reply(s, NameHead, t, ETB);
                ReceiveFile(s, r, Path.Combine(jobDir, t + ".JBI"));
                return;
            }
            string cmd = t.Split(' ')[0];
            switch (cmd)
            {
                case "RJDIR":
                    Reply(s, ReplyHead, JobList(), ETX);
                    r.Bytes(3);  // ENQ ACK1 CR
                    break;
                case "DELETE":
                    string f = Path.Combine(jobDir, t.Substring(7) + ".JBI");
                    bool found = File.Exists(f);
                    if (found) File.Delete(f);
                    Reply(s, OkHead, found ? "0000" : "2060", ETX);
                    break;
                case "RPOSC":
                    Reply(s, ReplyHead, "1000.00,0.00,500.00,180.00,0.00,0.00,0,1,0.00,0.00,0.00,0,0,0", ETX);
                    break;
                case "RGROUP":
                    Reply(s, ReplyHead, "1,0,", ETX);
                    break;
                case "PMOVJ":
                    Reply(s, OkHead, "0000", ETX);
                    break;
                case "HOLD":
                case "SVON":
                case "START":
                    if (cmd == "SVON" && state < 2) state = 5;
                    Reply(s, OkHead, "0000", ETX);
                    break;
                default:
                    Reply(s, OkHead, "E0001", ETX);
                    break;
            }
        }

        // Packets: STX, up to 256 data bytes, ETB (more follow) or ETX (last), two checksum bytes; each acked with ACK and '0'/'1'.
        static void ReceiveFile(Stream s, Reader r, string path)
        {
            using (var f = File.Create(path))
            {
                bool last = false;
                for (int n = 0; !last; n++)
                {
                    if (r.Byte() != STX) throw new IOException("packet without STX");
                    var data = new List<byte>();
                    while (true)
                    {
                        byte b = r.Byte();
                        if (data.Count == 256 || b == ETX) { last = b == ETX; break; }
                        data.Add(b);
                    }
                    r.Bytes(2);
                    f.Write(data.ToArray(), 0, data.Count);
                    Send(s, ACK, (byte)(n % 2 == 0 ? 48 : 49));
                }
            }
            Console.WriteLine("job stored " + path);
        }

        // Frame: STX, 'A', data size (Int16), 80 data bytes, ETB. Data: robot number, six joints
        // (Int32, 1/100 deg), hand byte at 25, X/Y/Z at 26 (Int32, 1/100 mm), A/B/C at 38 (Int16,
        // 1/100 deg), three travel axes at 44 and six positioner axes at 56 (Int32, 1/100).
        static int Kommics(string[] args)
        {
            int port = args.Length > 0 ? int.Parse(args[0]) : 50000;
            double[] pose = { 1000, 0, 500, 180, 0, 0 };
            for (int i = 0; i < 6 && i + 1 < args.Length; i++) pose[i] = double.Parse(args[i + 1], System.Globalization.CultureInfo.InvariantCulture);
            using (var c = new TcpClient())
            {
                // The listener may come up after the sender: try for ten seconds.
                for (int t = 0; ; t++)
                {
                    try { c.Connect(IPAddress.Loopback, port); break; }
                    catch (SocketException) { if (t == 100) throw; Thread.Sleep(100); }
                }
                var s = c.GetStream();
                Console.WriteLine("KOM-MICS sender connected to 127.0.0.1:" + port);
                for (int n = 0; ; n++)
                {
                    var f = new byte[85];
                    f[0] = STX; f[1] = (byte)'A'; f[2] = 80; f[3] = 0; f[84] = ETB;
                    f[4] = 1;
                    double x = pose[0] + 50 * Math.Sin(n / 20.0);
                    Put(f, 4 + 26, (int)Math.Round(x * 100));
                    Put(f, 4 + 30, (int)Math.Round(pose[1] * 100));
                    Put(f, 4 + 34, (int)Math.Round(pose[2] * 100));
                    for (int i = 0; i < 3; i++) { short v = (short)Math.Round(pose[3 + i] * 100); f[4 + 38 + 2 * i] = (byte)v; f[4 + 39 + 2 * i] = (byte)(v >> 8); }
                    s.Write(f, 0, f.Length);
                    Thread.Sleep(100);
                }
            }
        }

        [DllImport("libc")] static extern int posix_openpt(int flags);
        [DllImport("libc")] static extern int grantpt(int fd);
        [DllImport("libc")] static extern int unlockpt(int fd);
        [DllImport("libc")] static extern IntPtr ptsname(int fd);
        [DllImport("libc")] static extern IntPtr read(int fd, byte[] buf, IntPtr count);
        [DllImport("libc")] static extern IntPtr write(int fd, byte[] buf, IntPtr count);

        // Frame: STX, 'd', operating mode ('k' teach), state (1 moving), job and step (Int16), 15 axes
        // (Int32, 1/100: six joints, three travel axes, six positioner axes) at 8, general inputs
        // (15 bytes) at 68 and outputs at 83, specific inputs (20) at 98 and outputs at 118, padding,
        // the sum of the bytes from 1 (Int16) before the last byte, ETB. The general inputs are what
        // the bit frames (STX, 15 bytes, 15 masks, ETB) set; output bit 1 tells that the robot moves.
        static int Serial(string[] args)
        {
            double[] joints = { 0, 0, 0, 0, -90, 0 };
            for (int i = 0; i < 6 && i < args.Length; i++) joints[i] = double.Parse(args[i], System.Globalization.CultureInfo.InvariantCulture);
            int fd = posix_openpt(0x102);   // O_RDWR | O_NOCTTY
            if (fd < 0 || grantpt(fd) != 0 || unlockpt(fd) != 0) throw new IOException("no pseudo-terminal");
            string dev = Marshal.PtrToStringAnsi(ptsname(fd));
            // Bytes pass the line as they are: no echo, no line editing.
            System.Diagnostics.Process.Start(new System.Diagnostics.ProcessStartInfo("stty", "-F " + dev + " raw -echo") { UseShellExecute = false }).WaitForExit();
            Console.WriteLine(dev);
            int size = 0;
            bool moving = true;
            var inputs = new byte[15];
            new Thread(() =>
            {
                var got = new List<byte>();
                var b = new byte[256];
                while (true)
                {
                    int n = (int)read(fd, b, (IntPtr)b.Length);
                    if (n <= 0) { Thread.Sleep(50); continue; }   // no one has the line open yet
                    got.AddRange(b.Take(n));
                    while (got.Count >= 3)
                    {
                        if (got[0] == ENQ && got[2] == CR)
                        {
                            char c = (char)got[1];
                            if (c == 's') { size = 142; moving = true; }
                            else if (c == 'u') { size = 262; moving = true; }
                            else if (c == 'q') size = 0;
                            else if (c == 'e') moving = false;
                            if (c != ACK) Console.WriteLine("request " + c);
                            got.RemoveRange(0, 3);
                        }
                        else if (got[0] == STX && got.Count >= 32)
                        {
                            lock (inputs) for (int i = 0; i < 15; i++) inputs[i] = (byte)(inputs[i] & ~got[16 + i] | got[1 + i] & got[16 + i]);
                            got.RemoveRange(0, 32);
                        }
                        else if (got[0] == STX) break;
                        else got.RemoveAt(0);
                    }
                }
            }) { IsBackground = true }.Start();
            for (int n = 0, phase = 0; ; n++)
            {
                Thread.Sleep(100);
                int len = size;
                if (len == 0) continue;
                if (moving) phase++;
                var f = new byte[len];
                f[0] = STX; f[1] = (byte)'d'; f[2] = (byte)'k'; f[3] = (byte)(moving ? 1 : 0);
                f[4] = 1; f[6] = (byte)(n % 100);
                for (int i = 0; i < 6; i++)
                    Put(f, 8 + 4 * i, (int)Math.Round((joints[i] + (i == 0 ? 20 * Math.Sin(phase / 10.0) : 0)) * 100));
                lock (inputs) Array.Copy(inputs, 0, f, 68, 15);
                f[83] = (byte)(moving ? 1 : 0);
                int sum = 0;
                for (int i = 1; i < len - 3; i++) sum += f[i];
                f[len - 3] = (byte)sum; f[len - 2] = (byte)(sum >> 8); f[len - 1] = ETB;
                write(fd, f, (IntPtr)len);
            }
        }

        static string JobList()
        {
            return string.Join(",", Directory.GetFiles(jobDir, "*.JBI").Select(Path.GetFileNameWithoutExtension).OrderBy(n => n));
        }

        static void Reply(Stream s, byte[] head, string text, byte term)
        {
            var f = new List<byte>(head);
            f.AddRange(Encoding.ASCII.GetBytes(text));
            f.Add(CR); f.Add(term);
            int sum = 0;
            for (int i = 1; i < f.Count; i++) sum += f[i];
            f.Add((byte)(sum & 0xFF)); f.Add((byte)(sum >> 8 & 0xFF));
            s.Write(f.ToArray(), 0, f.Count);
        }

        static void Put(byte[] d, int at, int v) { for (int i = 0; i < 4; i++) d[at + i] = (byte)(v >> 8 * i); }
        static void Send(Stream s, params byte[] b) { s.Write(b, 0, b.Length); }

        sealed class Reader
        {
            readonly Stream s;
            public Reader(Stream s) { this.s = s; }
            public byte Byte() { int b = s.ReadByte(); if (b < 0) throw new EndOfStreamException(); return (byte)b; }
            public byte[] Bytes(int n) { var a = new byte[n]; for (int i = 0; i < n; i++) a[i] = Byte(); return a; }
        }
    }
}
