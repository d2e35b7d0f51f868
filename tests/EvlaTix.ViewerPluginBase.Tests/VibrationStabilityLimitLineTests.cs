using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Threading;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Plugin;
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
    /// file this test writes (VTLOGGER_SIGNAL), its result saved, and the limit line computed from it. The tool data
    /// is the machine's on the server, read by the viewer's own DbManager on a fresh viewer (no edited copy).
    /// </summary>
    [Collection("Viewer")]
    public class VibrationStabilityLimitLineTests : PluginJobTest
    {
        const double Resonance = 1200; // Hz, the tool's mode in the signal below
        static readonly System.Reflection.PropertyInfo TempDir = typeof(KMV.Program).GetProperty("TempDir");

        readonly string SignalFile = Path.Combine(Path.GetTempPath(), "vt-signal-" + Guid.NewGuid().ToString("N") + ".csv");

        public VibrationStabilityLimitLineTests() : base(SaveMeasurement)
        {
            // The viewer's folder, where the plug-in looks for VtLogger\VtLogger.exe
            var viewerDir = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../bin/Viewer"));
            Viewer.Setup(x => x.ExePath).Returns(viewerDir);
            Viewer.Setup(x => x.ServerInfo).Returns(Service.ServerInfo);
            ViewerPlugin.Config.SensorConfig.VtIsDebug = true;
            Environment.SetEnvironmentVariable("VTLOGGER_SIGNAL", SignalFile);
            Viewer.Setup(x => x.DbManager).Returns((IViewerDbManager)Activator.CreateInstance(typeof(KMV.Program).Assembly.GetType("EvlaTix.KMV.DbManager"), Service));
            TempDir.SetValue(null, Path.Combine(DataDir, "viewer-tmp"));
            Viewer.Setup(x => x.Cache).Returns(new FileCache(Path.Combine(DataDir, "viewer-tmp", "Cache"), Service));
            var machines = new MachineInfos { Service = Service };
            machines.Refresh(false);
            Viewer.Setup(x => x.GetMachineInfos(false)).Returns(machines);
            Viewer.Setup(x => x.DocPath).Returns(DataDir);
            Viewer.Setup(x => x.IMainForm.ActivateMdiChild<MainForm>()).Returns(false);
        }

        public override void Dispose()
        {
            Environment.SetEnvironmentVariable("VTLOGGER_SIGNAL", null);
            TempDir.SetValue(null, null);
            ViewerPlugin.Config.SensorConfig.VtIsDebug = false;
            ViewerPlugin.Config.SearchCondition.SelectedMcIdList = new List<string>();
            File.Delete(SignalFile);
            base.Dispose();
        }

        /// <summary>
        /// The stand-in's measurement va-1 of mc-001's T1: the compliance of one mode at 1200 Hz (2 % damping, 2e7 N/m)
        /// </summary>
        static void SaveMeasurement(string dir)
        {
            File.AppendAllText(Path.Combine(dir, "vibration_analysis_data.csv"), "va-1,mc-001,T1,End mill D10,0,0,2026-12-10T10:00:00\n");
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

        /// <summary>The file dialog: the file's path typed as its name, then «Save»</summary>
        static (Func<Form, bool>, Action<Form>) FileDialog(string file) => (x => x.GetType().Name == "DialogForm", f =>
        {
            Find<ComboBox>(f).First(x => x.DropDownStyle == ComboBoxStyle.DropDown).Text = file;
            Find<Button>(f).First(x => x.Text.Replace("&", "") == "Save").PerformClick();
        });

        static (Func<Form, bool>, Action<Form>) Ok => (IsMessage, f => Find<Button>(f).First(x => x.Text == "OK").PerformClick());

        /// <summary>The plug-in's window showing the wizard's page T (when ready says so)</summary>
        static Func<Form, bool> OnPage<T>(Func<T, bool> ready = null) where T : Control =>
            f => f is MainForm && Find<T>(f).Any(x => x.Visible && (ready == null || ready(x)));

        static System.Action OpenByMenu()
        {
            var item = new ViewerPlugin().GetMenuItems().Single();
            Assert.Equal((ViewerPlugin.MenuId, "Vibration stability limit line"), (item.MenuId, item.Text));
            return () => item.Action();
        }

        [Fact]
        public void The_menu_items_data_list_shows_the_measurement_whose_limit_line_Calculate_draws_and_writes_to_Excel()
        {
            ViewerPlugin.Config.SearchCondition.SelectedMcIdList = new List<string> { "mc-001" };
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { f.ShowDialog(); f.Dispose(); });
            var file = Path.Combine(DataDir, "limit-line.xlsx");
            Steema.TeeChart.Styles.Series compliance = null, limitLine = null;
            string[][] rows = null;
            // MainForm shows the data list embedded: the list is the top form, then the limit line
            Play(OpenByMenu(), (Is<DataListForm>(), f =>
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
                compliance = Named<Ralvero.Common.UI.TChartEx>(f, "gCompliance").Series.Cast<Steema.TeeChart.Styles.Series>().Single();
                limitLine = Named<Ralvero.Common.UI.TChartEx>(f, "gLimitLine").Series.Cast<Steema.TeeChart.Styles.Series>().Single();
                Click(f, "btnCalcResultExport");
            }), FileDialog(file), (f => f is LimitLineForm && File.Exists(file), f => f.Parent.FindForm().Close()));
            var row = Assert.Single(rows);
            Assert.Contains("T1", row);
            Assert.Contains("End mill D10", row);
            Assert.True(limitLine.Count > 0);
            using var book = new OfficeOpenXml.ExcelPackage(new FileInfo(file));
            Assert.Equal(new[] { "Compliance", "LimitLine" }, book.Workbook.Worksheets.First().Drawings.Select(x => x.Name));
            // The data sheet: each heading over what its column, or its row of the MKC block, holds
            var sheet = book.Workbook.Worksheets["Limit line"];
            Assert.Equal(new[] { "Frequency [Hz]", "Compliance [m/N]", "Axial depth limit [mm]", "Spindle speed [rpm]", "ΔΩ (half-power bandwidth) [Hz]", "Ω (peak frequency) [Hz]" },
                new[] { sheet.Cells["A1"], sheet.Cells["B1"], sheet.Cells["D1"], sheet.Cells["E1"], sheet.Cells["G6"], sheet.Cells["G7"] }.Select(x => x.Text));
            double[] Column(int c) => Enumerable.Range(2, sheet.Dimension.End.Row - 1).Select(r => sheet.Cells[r, c].Value).TakeWhile(x => x != null).Select(Convert.ToDouble).ToArray();
            // A and B: the compliance graph's curve; D and E: the limit line graph's points (the depths not below 0, by speed)
            Assert.Equal(compliance.XValues.Select(x => (float)x), Column(1).Select(x => (float)x));
            Assert.Equal(compliance.YValues.Select(x => (float)x), Column(2).Select(x => (float)x));
            Assert.Equal(limitLine.XValues.Zip(limitLine.YValues, (rpm, alim) => (rpm, alim)),
                Column(5).Zip(Column(4), (rpm, alim) => (rpm, alim)).Where(x => x.alim >= 0).OrderBy(x => x.rpm),
                (x, y) => Math.Abs(x.rpm - y.rpm) <= 1e-12 * x.rpm && Math.Abs(x.alim - y.alim) <= 1e-12 * x.alim);
            // ΔΩ: the peak's half-power bandwidth (2 × 2 % of 1200 Hz, to the samples either side); Ω: the frequency of the compliance graph's peak
            Assert.InRange((double)sheet.Cells["H6"].Value, 47, 50);
            Assert.Equal((float)compliance.XValues[Enumerable.Range(0, compliance.Count).OrderBy(i => -compliance.YValues[i]).First()], (float)(double)sheet.Cells["H7"].Value);
        }

        [Fact]
        public void A_new_measurement_from_the_menu_goes_through_the_wizards_pages_to_its_result_written_to_Excel_and_saved()
        {
            WriteHammerTest();
            ViewerPlugin.Config.SearchCondition.SelectedMcIdList = new List<string> { "mc-001" };
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { f.ShowDialog(); f.Dispose(); });
            var file = Path.Combine(DataDir, "result.xlsx");
            double peak = 0;
            // Each hit k, once computed, saved with «Save» (its confirmation answered), five in all
            Button Save(Control page) => Find<Button>(page).Single(x => x.Text == ViewerPlugin.ResStr.Get(nameof(MeasPage), 25));
            var hits = Enumerable.Range(1, 5).SelectMany(k => new[] { (OnPage<MeasPage>(p => Save(p).Enabled
                && Find<Label>(p).Any(x => x.Text == string.Format(ViewerPlugin.ResStr.Get(nameof(MeasPage), 1), 5, k, 5))),
                (Action<Form>)(f => Save(Find<MeasPage>(f).Single(x => x.Visible)).PerformClick())), Ok });
            Play(OpenByMenu(), new (Func<Form, bool>, Action<Form>)[] { (Is<DataListForm>(), f => Click(f, "btnNewMeas")),
                (OnPage<ToolSelectPage>(), f => Click(f, "btnSelectMc")),
                (Is<KMLib.Forms.McSelectForm>(), f =>
                {
                    ((KMLib.Forms.McSelectForm)f).View.SetSelectedValues(MainSeq.GetMachineInfos().Where(x => x.McId == "mc-001"));
                    Find<Button>(f).First(x => x.Text == "OK").PerformClick();
                }),
                (OnPage<ToolSelectPage>(p => Named<DataGridView>(p, "dgvTool").Rows.Count == 3), f =>
                {
                    // T1 End mill D10 of the machine's tool data on the server, then Next to the sensors' page and Next to start
                    var dgv = Named<DataGridView>(f, "dgvTool");
                    Assert.Equal(new[] { "T1", "T2", "T5" }, dgv.Rows.Cast<DataGridViewRow>().Select(x => x.Cells[0].Value));
                    dgv.Rows[0].Selected = true;
                    Click(f, "btnNext");
                }),
                (OnPage<DeviceSettingPage>(), f => Click(f, "btnNext")),
            }.Concat(hits).Concat(new (Func<Form, bool>, Action<Form>)[] {
                (OnPage<ResultCtrl>(), f =>
                {
                    var compliance = Named<Ralvero.Common.UI.TChartEx>(Find<ResultCtrl>(f).Single(x => x.Visible), "gCompliance").Series.Cast<Steema.TeeChart.Styles.Series>().Single(x => x.Count > 0);
                    peak = compliance.XValues[Enumerable.Range(0, compliance.Count).OrderBy(i => -compliance.YValues[i]).First()];
                    Click(f, "btnResultExport");
                }), FileDialog(file),
                // the workbook written (its toast may still stand over the window), «Save and close»
                (f => File.Exists(file) && (f is Ralvero.Common.UI.Toast || OnPage<ResultCtrl>()(f)), f => Click(Application.OpenForms.OfType<MainForm>().Single(), "btnSaveAndEnd")), Ok,
                (Is<DataListForm>(), f => f.Parent.FindForm().Close()) }).ToArray());
            Assert.InRange(peak, Resonance - 10, Resonance + 10);
            using var book = new OfficeOpenXml.ExcelPackage(new FileInfo(file));
            Assert.Equal(new[] { "Topology", "Compliance", "Coherence" }, book.Workbook.Worksheets.First().Drawings.Select(x => x.Name));
            // Saved on the server: the stand-in's measurement and this one, of T1
            Assert.Equal(new[] { "T1", "T1" }, Service.SearchVibrationAnalysisData(ViewerPlugin.Config.SearchCondition).Select(x => x.ToolNo));
        }

        [Fact]
        public void Without_VtLogger_the_sensors_pages_Next_says_the_logger_is_not_connected_and_the_page_stays()
        {
            // A viewer folder without VtLogger\VtLogger.exe
            Viewer.Setup(x => x.ExePath).Returns(DataDir);
            ViewerPlugin.Config.SearchCondition.SelectedMcIdList = new List<string> { "mc-001" };
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { f.ShowDialog(); f.Dispose(); });
            string message = null;
            var stays = false;
            Play(OpenByMenu(), (Is<DataListForm>(), f => Click(f, "btnNewMeas")),
                (OnPage<ToolSelectPage>(), f => Click(f, "btnSelectMc")),
                (Is<KMLib.Forms.McSelectForm>(), f =>
                {
                    ((KMLib.Forms.McSelectForm)f).View.SetSelectedValues(MainSeq.GetMachineInfos().Where(x => x.McId == "mc-001"));
                    Find<Button>(f).First(x => x.Text == "OK").PerformClick();
                }),
                (OnPage<ToolSelectPage>(p => Named<DataGridView>(p, "dgvTool").Rows.Count == 3), f =>
                {
                    Named<DataGridView>(f, "dgvTool").Rows[0].Selected = true;
                    Click(f, "btnNext");
                }),
                (OnPage<DeviceSettingPage>(), f =>
                {
                    try { Click(f, "btnNext"); }
                    catch (Exception ex) { message = ex.Message; }
                    stays = OnPage<DeviceSettingPage>()(f);
                    f.Close();
                }));
            Assert.Equal("The vibration logger is not connected.", message);
            Assert.True(stays);
        }
    }
}
