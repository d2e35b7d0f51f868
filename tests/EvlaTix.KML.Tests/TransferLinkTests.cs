using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.NetworkInformation;
using System.Net.Sockets;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using EvlaTix.KML;
using EvlaTix.KMLib;
using EvlaTix.KMLL;
using EvlaTix.KMLL.TransferRobots;
using EvlaTix.KMLL.TransferRobots.Uis;
using EvlaTix.NcLib;
using GalleVio;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;
using GalleVio.TransferRobots;
using Ralvero.Common.Data;
using Ralvero.Valvario.KMC;
using Xunit;

namespace EvlaTix.KML.Tests
{
    /// <summary>
    /// The transfer robot's link on the logger (TransferRobotLinkageSeq over TransferRobotNc): the link and schedule from
    /// the stand-in server, the robot from its controller's stand-in (bin/TransferRobotSim), shown by LinkStatusCtrl
    /// </summary>
    public class TransferLinkTests : IDisposable
    {
        /// <summary>The logger as the link sees it: its server client and its config (the robot's machine id)</summary>
        private class LinkLogger : ILogger
        {
            public WebService Service { get; set; }
            public Config Config { get; } = new Config();
            public IList<NcLibBase> NcPlugins => new List<NcLibBase>();
            public NcLibBase GetNcPlugin(string guid) => null;
            public bool NcPluginInitialized => false;
            public void JoinIni(IniBase ini) { }
            public void PreValidateLoggerConfig(Config config) { }
            public NetworkInterface GetWiredNic() => null;
            public List<IPAddress> GetLocalIpv4Address() => new List<IPAddress>();
            public int GetLoggerMngNo() => -1;
            public MachineMajorType LoggerMajorType => MachineMajorType.Unknown;
            public void IgnoreFormClose(Action act) => act();
            public OperationType OperationType => OperationType.None;
            public INcPath GetNcPath(int pathNo) => null;
            public Config EditedConfig => Config;
            public MachineInfo McInfo => Config.Mc.McInfo;
            public EvlaTix.KMLib.ToolRelated.ToolInfos ToolInfos => null;
            public string TempDir => Path.GetTempPath();
            public string ExeResourcesDir => "";
            public NcPathDebug GetNcPathDebug(int pathNo = 0) => new NcPathDebug();
            public (bool, bool) CheckMcMacAddress(string ipAdr, bool debug) => (true, true);
        }

        readonly string DataDir = Path.Combine(Path.GetTempPath(), "kmllink-" + Guid.NewGuid().ToString("N"));
        readonly System.ServiceModel.ServiceHost Host;
        /// <summary>The robot's logger's server client, which polls its callback's notifications (a transfer robot: every 5 s)</summary>
        readonly WebService Ws = new WebService(callbackSupport: true, mcId: "tr-01", majorType: MachineMajorType.搬送ロボット);
        readonly string Address = "http://127.0.0.1:" + TransferRobotTests.FreePort();
        readonly ILogger OldLogger = Program.Logger;
        readonly Process Controller;
        /// <summary>What the controller was written, as it logs it</summary>
        readonly System.Collections.Concurrent.ConcurrentQueue<string> Written = new System.Collections.Concurrent.ConcurrentQueue<string>();
        readonly TransferRobotNc Nc = new TransferRobotNc();
        readonly TransferRobotLinkageSeq Seq;

        public TransferLinkTests()
        {
            Directory.CreateDirectory(DataDir);
            foreach (var f in Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SampleData")))
                File.Copy(f, Path.Combine(DataDir, Path.GetFileName(f)));
            // tr-01 has a paused machine mc-001 (its station 3, its task 5) and a machine mc-002 that stops in 30 minutes
            var schedules = new TransferRobotScheduleInfos { TransferRobotId = "tr-01", LinkInfoId = "link-01", CreateDate = DateTimeOffset.Now };
            schedules.Schedules.Add(1, new TransferRobotScheduleInfo { TargetMcId = "mc-001", StationNo = 3, TaskNo = 5, PauseDate = DateTimeOffset.Now.AddMinutes(-2) });
            schedules.Schedules.Add(2, new TransferRobotScheduleInfo { TargetMcId = "mc-002", StationNo = 6, TaskNo = 7, TimeToAction = 30 });
            File.WriteAllText(Path.Combine(DataDir, "transfer_robot_schedules.tsv"), "tr-01\t" + schedules.ToConfigString().Replace("\\", "\\\\").Replace("\r", "").Replace("\n", "\\n") + "\n");
            Host = KmcServer.Program.Open(Address, new KmcServer.DataStore(DataDir));
            Ws.Init("admin", "admin123", Address);

            // The link of tr-01 in stop order: mc-001 waits at station 2, mc-002 at 4
            var link = new TransferLinkInfoConfig { InfoName = "Cell A", IsEnabled = true, TransferRobotId = "tr-01", TargetMcIds = { "mc-001", "mc-002" }, PreMovementMinForStop = 5 };
            link.McConfigs["mc-001"] = new TransferLinkMcConfig { McId = "mc-001", IsEnable = true, StandbyStationNo = 2 };
            link.McConfigs["mc-002"] = new TransferLinkMcConfig { McId = "mc-002", IsEnable = true, StandbyStationNo = 4 };
            var info = new TransferLinkInfo { Id = "link-01" };
            info.SetInfoFromConfig(link);
            Ws.UpdateTransferLinkInfo(new UpdateTransferLinkInfoArgs { Data = info });

            var logger = new LinkLogger { Service = Ws };
            logger.Config.Mc.McInfo.McId = "tr-01";
            Program.Logger = logger;

            var port = TransferRobotTests.FreePort();
            Controller = TransferRobotTests.StartController(port);
            // What it logs is read to its end, so that it never waits on a full pipe
            new Thread(() => { for (string line; (line = Controller.StandardOutput.ReadLine()) != null;) Written.Enqueue(line); }) { IsBackground = true }.Start();
            Nc.Robot.Init(new TransferRobotTests.RobotConfig { ConnectPort = port });
            Seq = new TransferRobotLinkageSeq(Nc);
        }

        public void Dispose()
        {
            Seq.Term();
            Nc.Robot.Term();
            if (!Controller.HasExited) Controller.Kill();
            Program.Logger = OldLogger;
            Ws.Dispose();
            Host.Close();
            Directory.Delete(DataDir, true);
        }

        private static void WaitFor(Func<bool> done)
        {
            var end = DateTime.Now.AddSeconds(20);
            while (!done() && DateTime.Now < end) Thread.Sleep(50);
        }

        private static T Field<T>(object o, string name) => (T)o.GetType().GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(o);

        [Fact]
        public void LinkRunsTheServersScheduleOnTheRobotShowsItAndReportsTheLostRobot()
        {
            Seq.SetLinkEnabled(true);
            Seq.Init();

            // The paused machine comes first: the robot goes to its station and runs its task there; nothing else due, it goes to its charger
            WaitFor(() => Written.Contains("register 40098 = 5") && Written.Last(x => x.StartsWith("register 40015")) == "register 40015 = 9");
            var written = Written.Where(x => x.StartsWith("register 400")).ToList();
            Assert.True(written.IndexOf("register 40015 = 3") < written.IndexOf("register 40098 = 5"), string.Join(",", written));
            Assert.Equal("register 40015 = 9", written.Last());
            Assert.Equal(5u, Nc.Robot.StatusInfo.RunningMissionID);

            using (var ctrl = new LinkStatusCtrl { LinkageSeq = Seq })
            {
                ctrl.Draw();
                Assert.True(Field<Panel>(ctrl, "pnlLinkInfo").Visible);
                Assert.Equal("Stop order", Field<Label>(ctrl, "lblExecOrder").Text);
                // In stop order: the paused mc-001, then mc-002 stopping in 30 minutes
                var rows = Field<DataGridView>(ctrl, "dgvLinkInfo").Rows.Cast<DataGridViewRow>().Select(r => r.Cells[1].Value + ": " + r.Cells[2].Value);
                Assert.Equal(new[] { "MC-1 Vertical center: Paused", "MC-2 Horizontal center: Stop in 30.0 min" }, rows);

                // The robot's controller gone, the link reports it to the server as the robot's alarm and ends
                Controller.Kill();
                Controller.WaitForExit();
                var alarms = Path.Combine(DataDir, "transfer_robot_alarms.tsv");
                WaitFor(() => !Seq.LinkEnabled && File.ReadAllText(alarms).Contains("tr-01"));
                Assert.False(Seq.LinkEnabled);
                Assert.False(Nc.Robot.IsConnected);
                Assert.Contains("\tTransfer robot not connected\t", File.ReadAllText(alarms));
                ctrl.Draw();
                Assert.False(Field<Panel>(ctrl, "pnlLinkInfo").Visible);
            }
        }

        [Fact]
        public void TheViewersLinkDisableReachesTheLinkAsItsCallbackAndStopsTheRobot()
        {
            Seq.SetLinkEnabled(true);
            Seq.Init();
            WaitFor(() => Nc.Robot.IsConnected);
            Assert.DoesNotContain("coil 3 ON", Written);

            // The robot control's «Link disable», sent as RobotControlForm sends it
            using (var viewer = new WebService())
            {
                viewer.Init("admin", "admin123", Address);
                viewer.SendTransferRobotAction(new SendTransferRobotActionArgs { TransferRobotId = "tr-01", ActionType = TransferRobotControlType.LinkDisable });
            }

            // The robot's stand-in is told to stop moving
            WaitFor(() => Written.Contains("coil 3 ON"));
            Assert.Contains("coil 3 ON", Written);
            Assert.False(Seq.LinkEnabled);
        }
    }
}
