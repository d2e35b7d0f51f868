using System;
using System.Diagnostics;
using System.IO;
using System.Net;
using System.Net.Sockets;
using EvlaTix.KMLL.TransferRobots;
using GalleVio.SqlServerModel;
using Xunit;

namespace EvlaTix.KML.Tests
{
    /// <summary>The transfer robot link (TransferRobot) against the controller's stand-in, bin/TransferRobotSim</summary>
    public class TransferRobotTests
    {
        /// <summary>The robot's settings as the logger hands them to the link</summary>
        internal class RobotConfig : ITransferRobotConfig
        {
            public bool IsDebug => false;
            public string ConnectIp => "127.0.0.1";
            public int ConnectPort { get; set; }
            public int ChargeStationNo => 9;
            public double CanOperationChargePercent => 30;
        }

        internal static int FreePort()
        {
            var l = new TcpListener(IPAddress.Loopback, 0);
            l.Start();
            var port = ((IPEndPoint)l.LocalEndpoint).Port;
            l.Stop();
            return port;
        }

        internal static Process StartController(int port)
        {
            var dir = AppDomain.CurrentDomain.BaseDirectory;
            while (!File.Exists(Path.Combine(dir, "All.sln"))) dir = Path.GetDirectoryName(dir.TrimEnd('/'));
            var exe = Path.Combine(dir, "bin", "TransferRobotSim", "TransferRobotSim.exe");
            var process = Process.Start(new ProcessStartInfo("mono", $"\"{exe}\" {port}") { UseShellExecute = false, RedirectStandardOutput = true });
            // Its first line says it listens
            process.StandardOutput.ReadLine();
            return process;
        }

        [Fact]
        public void LinkReadsTheRobotsStatusMovesItToAStationAndCannotOpenWithoutItsController()
        {
            var port = FreePort();
            var controller = StartController(port);
            var robot = new TransferRobot();
            try
            {
                Assert.True(robot.Init(new RobotConfig { ConnectPort = port }));
                Assert.True(robot.Open());

                robot.RefreshData();
                Assert.True(robot.IsConnected);
                Assert.Equal(1, robot.StatusInfo.CurrentStationNo);
                Assert.Equal(80, robot.StatusInfo.CurrentBatteryRatio);
                Assert.Equal(TransferRobotDetOperationType.SystemIdle, robot.StatusInfo.TransferRobotDetOperationType);
                Assert.False(robot.StatusInfo.IsCharging);

                // The move is written to the controller, which reports the new station once the robot is there
                Assert.True(robot.MoveToStation(3));
                robot.RefreshData();
                Assert.Equal(3, robot.StatusInfo.CurrentStationNo);
                Assert.Equal(TransferRobotDetOperationType.SystemIdle, robot.StatusInfo.TransferRobotDetOperationType);

                // Charging is written and read back until the robot says it charges
                Assert.True(robot.StartCharging());
                Assert.True(robot.StatusInfo.IsCharging);
                Assert.Equal(1, robot.CreateRobotData().IsCharging);

                // With the controller gone the link cannot open again
                controller.Kill();
                controller.WaitForExit();
                Assert.False(robot.Open());
                Assert.False(robot.IsConnected);
            }
            finally
            {
                robot.Term();
                if (!controller.HasExited) controller.Kill();
            }
        }
    }
}
