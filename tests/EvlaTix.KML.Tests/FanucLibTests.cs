using System;
using System.IO;
using System.Linq;
using System.Collections.Generic;
using EvlaTix.FanucLib;
using EvlaTix.KML.Machine.Focas;
using EvlaTix.KMLib;
using EvlaTix.KMLib.WorkerDataLinkages;
using EvlaTix.KMLL;
using EvlaTix.NcLib;
using Focas1Sim;
using GalleVio.SqlServerModel;
using Ralvero.Common.Data;
using Xunit;

namespace EvlaTix.KML.Tests
{
    /// <summary>
    /// The FANUC NC plug-in as the logger uses it: PluginMng loads FanucLib with the key "Nc", and its FanucNc reads
    /// the CNC (the FOCAS stand-in's FocasCnc) that the machine config's address and port name.
    /// </summary>
    public class FanucLibTests : IDisposable
    {
        private const int Port = 18193;
        private readonly FocasCnc Cnc = new FocasCnc();
        private readonly PluginMng<NcLibBase> Mng = new PluginMng<NcLibBase>();

        public FanucLibTests()
        {
            Cnc.Axes[0].Absolute = 12345;
            Cnc.Axes[1].Absolute = -2500;
            Cnc.Alarms.Add(new FocasAlarm { No = 1001, Type = 2, Msg = "SPINDLE OVERHEAT" });
            Cnc.Programs[1000] = "%\nO1000(BRACKET)\nG90G0X0Y0\nM30\n%";
            Cnc.Programs[2000] = "%\nO2000\nM99\n%";
            Cnc.MainPrgNo = Cnc.PrgNo = 1000;
            lock (FocasCnc.ByPort) FocasCnc.ByPort[Port] = Cnc;
            Program.Logger.Config.Mc.IpAdr = "127.0.0.1";
            Program.Logger.Config.Mc.Port = Port;
        }

        public void Dispose()
        {
            Program.Logger.Config.Fanuc.ReadOpePanelHistoryEnabled = false;
            Program.Logger.Config.Fanuc.GetPgIsMapps = false;
            Mng.Term();
            lock (FocasCnc.ByPort) FocasCnc.ByPort.Remove(Port);
        }

        private NcLibBase LoadFanuc()
        {
            Mng.Init(new FileInfo(typeof(FanucNc).Assembly.Location), "Nc");
            return Mng.Plugins.Single(x => x.Name == "FANUC");
        }

        [Fact]
        public void FanucNcReadsTheCncsAxesAlarmsAndProgramAndWritesAMacroVariable()
        {
            var nc = LoadFanuc();
            Assert.True(nc.NcOpen());
            Assert.True(nc.IsConnected);

            Assert.True(nc.GetAxisData(out var absolute, out _, out _));
            Assert.Equal(12.345, absolute[McAxisType.X], 3);
            Assert.Equal(-2.5, absolute[McAxisType.Y], 3);

            Assert.True(nc.GetCncAlarm(out var alarms));
            Assert.Contains(alarms, x => x.Contains("1001"));

            Assert.True(nc.GetNowPrgNo(out var mainPrg, out _));
            Assert.Equal("O1000", mainPrg);
            Assert.True(nc.GetPrg(out var prg, mainPrg));
            Assert.Contains(prg, x => x.Contains("G90G0X0Y0"));

            // The program list, which the logger reads through the FocasEx it hands FanucNc
            var focas = new FocasEx();
            Assert.True(focas.Open(false, "127.0.0.1", Port));
            Assert.True(focas.GetPgNoList(out var prgNos));
            Assert.Equal(new[] { 1000, 2000 }, prgNos);
            focas.Close();

            Assert.True(nc.SetMacroVariable(500, 42));
            Assert.Equal(42, nc.GetMacroVariable(500).Value);
            Assert.Equal(42, Cnc.Macros[500]);
        }

        [Fact]
        public void AProgramLongerThanOneUploadBufferIsReadWhole()
        {
            // about 3000 bytes: the CNC hands it over in several parts, the last one shorter
            Cnc.Programs[3000] = "%\nO3000(PLATE)\n" + string.Join("", Enumerable.Range(1, 150).Select(i => $"G01X{i}.Y-{i}.F300\n")) + "M30\n%";
            Cnc.MainPrgNo = Cnc.PrgNo = 3000;
            var nc = LoadFanuc();
            Assert.True(nc.NcOpen());
            Assert.True(nc.GetNowPrgNo(out var mainPrg, out _));
            Assert.True(nc.GetPrg(out var prg, mainPrg));
            Assert.Equal(Cnc.Programs[3000].Split('\n'), prg);
        }

        [Fact]
        public void HighSpeedSamplingSetOnTheCncReadsItsFeedAxisAndSpindle()
        {
            var focas = new FocasEx();
            Assert.True(focas.Open(false, "127.0.0.1", Port));
            var setting = new HighSpeedSamplingSetting
            {
                Detail = new HighSpeedSamplingDetail
                {
                    MeasDevice = HighSamplingMeasDevice.Focas,
                    AxisDetails = new List<AxisDetail>
                    {
                        new AxisDetail { Axis = AxisType.Main, MainAxisNo = 1, DataType = 5 },
                        new AxisDetail { Axis = AxisType.INNER_NC_X, DataType = 1 },
                        new AxisDetail { Axis = AxisType.X, DataType = 1 },   // not the NC's own: no channel
                    }
                }
            };
            var axisIndexes = new Dictionary<McAxisType, int> { [McAxisType.X] = 0, [McAxisType.Y] = 1, [McAxisType.Z] = 2 };
            Assert.True(focas.SdtClearChannel());
            Assert.True(focas.SdtSetChannel(setting, axisIndexes));
            Assert.Equal(new short[] { 1, -1 }, Cnc.SdtChannels.Select(x => x.axis));   // feed axes first, then spindles

            Assert.Equal(FocasEx.ReadResult.ReadStatus.CncStandBy, focas.SdtReadSampling(4, 2).Status);
            Assert.True(focas.SdtStartSampling(1));
            Cnc.Axes[0].Load = 37;
            Cnc.Spindle = 1200;
            var read = focas.SdtReadSampling(4, 2);
            Assert.True(read.IsSuccess);
            Assert.Equal(FocasEx.ReadResult.ReadStatus.Continuation, read.Status);
            Assert.Equal(new[] { 1200f, 1200f, 1200f, 1200f }, read[0]);   // by the setting's order: the spindle, X
            Assert.Equal(new[] { 37f, 37f, 37f, 37f }, read[1]);

            Assert.True(focas.SdtEndSampling());
            Assert.Equal(FocasEx.ReadResult.ReadStatus.End, focas.SdtReadSampling(4, 2).Status);
            focas.Close();
        }

        [Fact]
        public void TheOperationHistoryShowsAnOperatorsMacroWriteButNotAnAlarm()
        {
            Program.Logger.Config.Fanuc.ReadOpePanelHistoryEnabled = true;
            Cnc.RaiseAlarm(new FocasAlarm { No = 2002, Type = 2, Msg = "DOOR OPEN" });
            var focas = new FocasEx();
            Assert.True(focas.Open(false, "127.0.0.1", Port));
            Assert.True(focas.Info.IsRdopEnabled);
            // the first reading marks where the history stands
            Assert.Equal(WorkerStateType.NoActive, focas.GetUserOpInfo(true).UserOperationState);

            Assert.True(focas.SetMacroValue(42, 500));
            var info = focas.GetUserOpInfo();
            Assert.True(info.IsTrackingOk);
            Assert.Equal(WorkerStateType.Running, info.UserOperationState);

            Cnc.RaiseAlarm(new FocasAlarm { No = 2003, Type = 2, Msg = "AIR PRESSURE" });
            info = focas.GetUserOpInfo();
            Assert.True(info.IsTrackingOk);
            Assert.Equal(WorkerStateType.NoActive, info.UserOperationState);
            Assert.False(Cnc.OpHistoryStopped);
            focas.Close();
        }

        [Fact]
        public void OnAMappsMachineTheProgramComesFromTheProgrammingPcsVpsFile()
        {
            var dir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "FanucLibTests-" + Guid.NewGuid())).FullName;
            try
            {
                File.WriteAllText(Path.Combine(dir, "140.vps"), "O140(MAPPS)\nG0X10.\nM30\n");
                File.WriteAllText(Path.Combine(dir, "SELECTED"), "140.vps");
                Environment.SetEnvironmentVariable("MAPPSVS_DIR", dir);
                Program.Logger.Config.Fanuc.GetPgIsMapps = true;
                Program.Logger.Config.Fanuc.MappsIpAddress = "127.0.0.1";
                var nc = LoadFanuc();
                Assert.True(nc.NcOpen());
                // Mono's marshaler copies MappsV's list of 20,000 VPS file entries (6 MB) on the calling thread's stack
                string[] prg = null;
                var read = false;
                var thread = new System.Threading.Thread(() => read = nc.GetPrg(out prg, "O140"), 16 << 20);
                thread.Start();
                Assert.True(thread.Join(30000));
                Assert.True(read);
                Assert.Equal(new[] { "O140(MAPPS)", "G0X10.", "M30" }, prg);   // not the CNC's O1000
            }
            finally
            {
                Environment.SetEnvironmentVariable("MAPPSVS_DIR", null);
                Directory.Delete(dir, true);
                File.Delete(Path.Combine(Path.GetTempPath(), "MappsVPgs", "140.vps"));   // where MappsV's download lands
            }
        }

        [Fact]
        public void AWrongAddressOrAClosedConnectionLeavesTheNcUnconnected()
        {
            Program.Logger.Config.Mc.IpAdr = "127.0.0.2";
            var nc = LoadFanuc();
            nc.NcOpen();
            Assert.False(nc.IsConnected);

            Program.Logger.Config.Mc.IpAdr = "127.0.0.1";
            Assert.True(nc.NcOpen());
            Assert.True(nc.IsConnected);
            nc.NcClose();
            Assert.False(nc.IsConnected);
        }
    }
}
