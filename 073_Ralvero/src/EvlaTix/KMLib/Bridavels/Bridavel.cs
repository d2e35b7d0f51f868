using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.Work;

namespace EvlaTix.KMLib.Bridavels
{
    /// <summary>
    /// The robot teaching program (Bridavel) as the viewer's 3D server: started with a machine's robot file and a part's
    /// work file (its two quoted arguments), then sent the recorded positions of a welder's robots on its position port
    /// (127.0.0.1:50000), one type-A frame a robot. Each start is told to its listeners (the usage history).
    /// </summary>
    public class Bridavel
    {
        /// <summary>Raised with the process of Bridavel about to start</summary>
        public static event EventHandler<Process> ProcessStartingCommon = delegate { };

        public static Bridavel Instance { get; } = new Bridavel();

        /// <summary>Debugging: the server is not started here, one started by hand (in a debugger) takes the positions</summary>
        public static bool IsDebug { get; set; }

        /// <summary>The port Bridavel's position receiver listens on</summary>
        public const int PositionPort = 50000;

        /// <summary>Bridavel.exe beside the viewer's folder (bin/Bridavel/)</summary>
        static string ExePath => Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "Bridavel", "Bridavel.exe"));

        TcpClient Client;

        /// <summary>Starts Bridavel as its shortcut does, -k and the robot (.ROBO) and work (.WORK) files; an empty path leaves that model out</summary>
        public void StartTchmmore(string mcFilePath, string partsFilePath)
        {
            if (IsDebug) return;
            var process = new Process { StartInfo = new ProcessStartInfo(ExePath, "-k \"" + mcFilePath + "\" \"" + partsFilePath + "\"") { UseShellExecute = false } };
            ProcessStartingCommon(this, process);
            process.Start();
        }

        /// <summary>Sends each path's (robot's) position at time: its speed, tool point, slide and positioner axes</summary>
        public void SendPosData(List<PathResult> pathResults, TimeSpan time)
        {
            lock (this)
            {
                try
                {
                    // A receiver that closed the connection (Bridavel ended) is connected again
                    if (Client == null || !Client.Connected || Client.Client.Poll(0, SelectMode.SelectRead) && Client.Available == 0)
                    {
                        Client?.Close();
                        Client = new TcpClient();
                        Client.Connect(IPAddress.Loopback, PositionPort);
                    }
                    var stream = Client.GetStream();
                    for (var i = 0; i < pathResults.Count; i++)
                    {
                        var frame = CreateFrame(i + 1, pathResults[i], time);
                        stream.Write(frame, 0, frame.Length);
                    }
                }
                catch (Exception)
                {
                    Client?.Close();
                    Client = null;
                    throw;
                }
            }
        }

        /// <summary>STX 'A' size(80) robot joints(6×4, left to Bridavel) speed(1) X Y Z(4, 1/100 mm) A B C(2, 1/100°) R S T(4) U V W J K L(4) ETB, little-endian</summary>
        static byte[] CreateFrame(int robotNo, PathResult path, TimeSpan time)
        {
            var frame = new byte[85];
            frame[0] = 2;
            frame[1] = (byte)'A';
            frame[2] = 80;
            frame[4] = (byte)robotNo;
            double Value(CutResultTrendType type)
            {
                var values = path.Trends[type];
                var index = Math.Min((int)(time.TotalMilliseconds / path.TrendInterval), values.Count - 1);
                return index < 0 || double.IsNaN(values[index]) ? 0 : values[index];
            }
            frame[29] = (byte)Math.Max(0, Math.Min(255, Value(CutResultTrendType.RobotSp)));
            void Put(int at, CutResultTrendType type, int size)
            {
                var bytes = BitConverter.GetBytes((int)Math.Round(Value(type) * 100));
                Array.Copy(bytes, 0, frame, at, size);
            }
            new[] { CutResultTrendType.RobotX, CutResultTrendType.RobotY, CutResultTrendType.RobotZ }.Select((t, n) => (t, n)).ToList().ForEach(x => Put(30 + 4 * x.n, x.t, 4));
            new[] { CutResultTrendType.EulerA, CutResultTrendType.EulerB, CutResultTrendType.EulerC }.Select((t, n) => (t, n)).ToList().ForEach(x => Put(42 + 2 * x.n, x.t, 2));
            new[] { CutResultTrendType.SlideR, CutResultTrendType.SlideS, CutResultTrendType.SlideT, CutResultTrendType.PosU, CutResultTrendType.PosV,
                CutResultTrendType.PosW, CutResultTrendType.PosJ, CutResultTrendType.PosK, CutResultTrendType.PosL }.Select((t, n) => (t, n)).ToList().ForEach(x => Put(48 + 4 * x.n, x.t, 4));
            frame[84] = 23;
            return frame;
        }
    }

    /// <summary>The second robot teaching program (Bridavel2), as Bridavel</summary>
    public static class Bridavel2
    {
        /// <summary>Raised with the process of Bridavel2 about to start</summary>
        public static event EventHandler<Process> ProcessStartingCommon = delegate { };
    }
}
