using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Threading;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.VibrationStabilityLimitLine;
using EvlaTix.VibrationStabilityLimitLine.Forms;
using Moq;
using EvlaTix.VibrationStabilityLimitLine.MeasFuncs;
using EvlaTix.VibrationStabilityLimitLine.Seq;
using GalleVio;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The vibration stability limit line (051) against the stand-in server and VtLogger/VtLogger.exe (stubs/VtLogger,
    /// measuring through 031's Vt in its debug mode): a hammer test on a tool whose sensors carry the signal of a
    /// file this test writes (VTLOGGER_SIGNAL), its result saved, and the limit line computed from it.
    /// </summary>
    [Collection("Viewer")]
    public class VibrationStabilityLimitLineTests : PluginJobTest
    {
        const double Resonance = 1200; // Hz, the tool's mode in the signal below

        readonly string SignalFile = Path.Combine(Path.GetTempPath(), "vt-signal-" + Guid.NewGuid().ToString("N") + ".csv");

        public VibrationStabilityLimitLineTests() : base(SaveMeasurement)
        {
            // The viewer's folder, where the plug-in looks for VtLogger\VtLogger.exe
            var viewerDir = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../bin/Viewer"));
            Viewer.Setup(x => x.ExePath).Returns(viewerDir);
            Viewer.Setup(x => x.ServerInfo).Returns(Service.ServerInfo);
            ViewerPlugin.Config.SensorConfig.VtIsDebug = true;
            Environment.SetEnvironmentVariable("VTLOGGER_SIGNAL", SignalFile);
            var (mcs, mcIds) = Service.GetAllMcInfosAndFullAccessMcIds();
            Viewer.Setup(x => x.DbManager.GetAllMcInfosAndFullAccessMcIds(true, false)).Returns((mcs.ToMachineInfos(), mcIds));
            Viewer.Setup(x => x.DbManager.ToolInfos).Returns(new ToolInfos());
            Viewer.Setup(x => x.IMainForm.ActivateMdiChild<MainForm>()).Returns(false);
        }

        public override void Dispose()
        {
            Environment.SetEnvironmentVariable("VTLOGGER_SIGNAL", null);
            ViewerPlugin.Config.SensorConfig.VtIsDebug = false;
            ViewerPlugin.Config.SearchCondition.SelectedMcIdList = new List<string>();
            File.Delete(SignalFile);
            base.Dispose();
        }

        /// <summary>
        /// The stand-in's measurement va-1 of mc-001's T3: the compliance of one mode at 1200 Hz (2 % damping, 2e7 N/m)
        /// </summary>
        static void SaveMeasurement(string dir)
        {
            File.AppendAllText(Path.Combine(dir, "vibration_analysis_data.csv"), "va-1,mc-001,T3,End mill D10,0,0,2026-12-10T10:00:00\n");
            var data = new VibrationAnalysisMeasData { SamplingFreq = 16000 };
            for (var f = 10.25390625; f < 2000; f += 16000 / 32768.0)
            {
                var r = f / Resonance;
                var frf = 1 / (2e7 * new System.Numerics.Complex(1 - r * r, 2 * 0.02 * r));
                data.Freq.Add((float)f);
                data.Amp.Add((float)frf.Magnitude);
                data.Phase.Add((float)(frf.Phase * 180 / Math.PI));
                data.Coherence.Add(1);
            }
            var analysis = new GalleVio.SqlServerModel.VibrationAnalysisData();
            Directory.CreateDirectory(Path.Combine(dir, "vibration_analysis"));
            using var writer = new StringWriter();
            new System.Xml.Serialization.XmlSerializer(typeof(VibrationAnalysisMeasData)).Serialize(writer, data);
            File.WriteAllText(Path.Combine(dir, "vibration_analysis", "va-1.xml"), writer.ToString());
        }

        /// <summary>
        /// 16 kHz, volts: 0.2 s of silence, a 0.5 ms hammer pulse (0.01 V: 21 N at 2.125 mV/N) and the tool's answer,
        /// the acceleration of a mode at 1200 Hz (2 % damping) rung by it
        /// </summary>
        void WriteHammerTest()
        {
            const int fs = 16000, hit = 3200, count = 40000;
            double X(int i) => i < hit ? 0 : 4e-10 * Math.Exp(-2 * Math.PI * Resonance * 0.02 * (i - hit) / fs) * Math.Sin(2 * Math.PI * Resonance * (i - hit) / fs);
            var lines = Enumerable.Range(0, count).Select(i =>
            {
                var hammer = i >= hit && i < hit + 8 ? 0.01 * Math.Sin(Math.PI * (i - hit) / 8) : 0;
                var acc = (X(i + 1) - 2 * X(i) + X(i - 1)) * fs * fs;
                return FormattableString.Invariant($"{acc:G9},{hammer:G9}");
            });
            File.WriteAllLines(SignalFile, lines);
        }

        [Fact]
        public void The_menu_items_data_list_shows_the_measurement_whose_limit_line_Calculate_draws()
        {
            ViewerPlugin.Config.SearchCondition.SelectedMcIdList = new List<string> { "mc-001" };
            var tools = new Tools();
            tools.Paths[1] = new PathTools { { 3, new Tool { No = 3, Name = "End mill D10", CutterCount = 4 } } };
            Viewer.Setup(x => x.DbManager.ReadTools("mc-001", out tools)).Returns(true);
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { f.ShowDialog(); f.Dispose(); });
            var item = new ViewerPlugin().GetMenuItems().Single();
            Assert.Equal((ViewerPlugin.MenuId, "Vibration stability limit line"), (item.MenuId, item.Text));
            int points = 0;
            string[][] rows = null;
            // MainForm shows the data list embedded: the list is the top form, then the limit line
            Play(() => item.Action(), (Is<DataListForm>(), f =>
            {
                var dgv = Named<DataGridView>(f, "dgv");
                var until = DateTime.Now.AddSeconds(5);
                while (dgv.Rows.Count == 0 && DateTime.Now < until) { Application.DoEvents(); Thread.Sleep(20); }
                rows = dgv.Rows.Cast<DataGridViewRow>().Select(r => r.Cells.Cast<DataGridViewCell>().Select(c => c.FormattedValue?.ToString() ?? "").ToArray()).ToArray();
                dgv.Rows[0].Selected = true;
                Click(f, "btnLimitLineView");
            }), (Is<LimitLineForm>(), f =>
            {
                // Each condition's label over its own box (label5 over Kc, label6 over Kr)
                Assert.Equal(("Specific cutting force [MPa]", "Min division"), (Named<Control>(f, "label5").Text, Named<Control>(f, "label4").Text));
                Click(f, "btnCalcGraphData");
                points = Named<Ralvero.Common.UI.TChartEx>(f, "gLimitLine").Series.Cast<Steema.TeeChart.Styles.Series>().Sum(x => x.Count);
                f.Parent.FindForm().Close();
            }));
            var row = Assert.Single(rows);
            Assert.Contains("T3", row);
            Assert.Contains("End mill D10", row);
            Assert.True(points > 0);
        }

        [Fact]
        public void A_hammer_test_through_VtLogger_finds_the_tools_mode_and_its_saved_result_gives_the_limit_line()
        {
            WriteHammerTest();
            var logging = new DataLoggingSeq { SensorConfig = ViewerPlugin.Config.SensorConfig };
            MeasResult result;
            try
            {
                // As DeviceSettingPage starts the measurement page
                logging.OpenAndStart();
                var until = DateTime.Now.AddSeconds(10);
                while (!logging.HittingDataComp && DateTime.Now < until) Thread.Sleep(20);
                Assert.True(logging.HittingDataComp);
                // As MeasPage's timer takes a completed hit
                Assert.False(logging.DoubleHitCheck());
                logging.CalcHittingData();
                result = logging.CurrentMeasResult;
            }
            finally
            {
                logging.Term();
            }
            var peak = result.Frequency[result.Amp.IndexOf(result.Amp.Max())];
            Assert.InRange(peak, Resonance - 10, Resonance + 10);

            // As ResultCtrl saves it: the average of the hits, stored on the server
            var resultSeq = new MeasResultSeq(new List<MeasResult> { result });
            resultSeq.CreateResult();
            var mc = new MainSeq();
            var meas = new MeasSeq { MainSeq = mc, TargetMc = new MachineInfoKey { McId = "mc-001" }, TargetTool = new Tool { No = 3, Name = "End mill D10" } };
            var id = meas.SaveMeasData(resultSeq.GetDataBaseResult());

            // As LimitLineForm loads it and its Calculate button computes the line
            var limitLine = new LimitLineSeq { MainSeq = mc };
            limitLine.Init();
            limitLine.SetMeasResult(id, "mc-001");
            Assert.Equal("T3", limitLine.VibrationAnalysisData.ToolNo);
            Assert.InRange(limitLine.MeasData.Freq[limitLine.MeasData.Amp.IndexOf(limitLine.MeasData.Amp.Max())], Resonance - 10, Resonance + 10);
            limitLine.CalcGraphData();
            var line = limitLine.GraphData;
            Assert.NotEmpty(line.RpmList);
            Assert.Equal(line.RpmList.Count, line.AlimList.Count);
            Assert.Contains(line.AlimList, x => x > 0);
        }
    }
}
