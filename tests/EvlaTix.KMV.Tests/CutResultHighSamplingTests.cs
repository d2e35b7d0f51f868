using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using OfficeOpenXml;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Operation;
using EvlaTix.KMLib.Work;
using EvlaTix.KMV.CutResultForms;
using EvlaTix.KMV.Forms;
using Ralvero.Common.UI;
using Steema.TeeChart.Styles;
using Xunit;
using static EvlaTix.KMV.Tests.CutResultTests;

namespace EvlaTix.KMV.Tests
{
    /// <summary>
    /// The cut result screen's high sampling data: mc-001's cut of 2026/11/20 09:00 was measured by setting hs-001
    /// («Spindle load 1 kHz», tool 1) from 09:00:12, a sample every 500 ms (SampleData/files/HighSamplings, the cut's HighSampling/hs-001.csv: 50 to 70)
    /// </summary>
    public class CutResultHighSamplingTests : IClassFixture<ServerFixture>
    {
        readonly ServerFixture Fx;
        static readonly DateTime Begin20 = new DateTime(2026, 11, 20, 9, 0, 0);
        static readonly DateTime MeasBegin = Begin20.AddSeconds(12);

        public CutResultHighSamplingTests(ServerFixture fx)
        {
            Fx = fx;
        }

        /// <summary>Runs open; each modal window on top is handed to the next step that takes it</summary>
        internal static void Answer(Action open, params (Func<Form, bool> isIt, Action<Form> act)[] steps)
        {
            var left = new Queue<(Func<Form, bool> isIt, Action<Form> act)>(steps);
            var timer = new Timer { Interval = 200 };
            timer.Tick += (s, e) =>
            {
                var top = Application.OpenForms.Cast<Form>().LastOrDefault(x => x.Visible && x.Modal);
                if (left.Count == 0 || top == null || left.Peek().isIt(top) == false) return;
                var act = left.Dequeue().act;
                top.BeginInvoke((Action)(() => act(top)));
            };
            timer.Start();
            open();
            timer.Stop();
            Assert.Empty(left);
        }

        static void Click(CutResultForm form, string handler) => typeof(CutResultForm).GetMethod(handler, BindingFlags.Instance | BindingFlags.NonPublic).Invoke(form, new object[] { null, EventArgs.Empty });

        static IEnumerable<T> Find<T>(Control c) => c.Controls.Cast<Control>().SelectMany(x => (x is T t ? new[] { t } : new T[0]).Concat(Find<T>(x)));

        /// <summary>Mono's save dialog: the file's path typed as its name, then «Save»</summary>
        internal static (Func<Form, bool>, Action<Form>) SaveAs(string file) => (x => x.GetType().Name == "DialogForm", f =>
        {
            Find<ComboBox>(f).First(x => x.DropDownStyle == ComboBoxStyle.DropDown).Text = file;
            Find<Button>(f).First(x => x.Text.Replace("&", "") == "Save").PerformClick();
        });

        /// <summary>Opens the cut, then «Show high sampling data», whose list's texts are given back (its only measurement picked)</summary>
        static (CutResultForm, List<string>) OpenAndShowHighSampling()
        {
            HistoryDataSearchTests.ShowMainForm();
            var mc = Program.DbManager.GetMcList(false, false, false, false).Single(x => x.McId == "mc-001");
            var form = CutResultMixin.Show(new CutResult(mc), Begin20, -1, "mc-001");
            Application.DoEvents();
            Assert.True(Field<Control>(form, "btnHighSampling").Visible);
            var listed = new List<string>();
            Answer(() => Click(form, "tsmShowHighSampleData_Click"), (x => x is KmSelectForm<HighSamplingMeasInfo>, f =>
            {
                var list = Find<ListBox>(f).Single();
                listed.AddRange(list.Items.Cast<object>().Select(x => x.ToString()));
                list.SelectedIndex = 0;
                typeof(Control).GetMethod("OnDoubleClick", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(list, new object[] { EventArgs.Empty });
            }));
            return (form, listed);
        }

        [Fact]
        public void The_cut_with_a_measurement_draws_its_high_sampling_data_and_writes_it_to_CSV()
        {
            Fx.Start();
            var (form, listed) = OpenAndShowHighSampling();

            Assert.Equal(new[] { Program.ResStr.Get(nameof(CutResultForm), 54).FormatStr("Spindle load 1 kHz", "2026/11/20 09:00:12") + "  " + Program.ResStr.Get(nameof(CutResultForm), 65).FormatStr("1") }, listed);
            var line = Assert.Single(Field<CutGraphViewer>(form, "graph").Chart.Series.Cast<Line>());
            Assert.Equal(new[] { 50d, 55, 60, 65, 70 }, line.YValues.Value.Take(line.Count));
            Assert.Equal(MeasBegin.AddSeconds(2).ToOADate(), line.XValues[4], 6);

            var csv = Path.Combine(Fx.Root, "hs.csv");
            Answer(() => Click(form, "tsmHighSampleOutToCsv_Click"), SaveAs(csv));
            var rows = File.ReadAllLines(csv, SJis.Encoding);
            Assert.Equal("MC-1 Vertical center,Spindle load 1 kHz,2026/11/20 09:00:12.000", rows[0]);
            Assert.Equal(new[] { "2026/11/20 09:00:12.000,50", "2026/11/20 09:00:14.000,70" }, new[] { rows[2], rows[6] });
            Assert.Equal(7, rows.Length);
            form.Close();
        }

        [Fact]
        public void The_high_sampling_data_goes_to_a_workbook_of_its_own_and_to_a_sheet_of_the_cut_results()
        {
            Fx.Start();
            var (form, _) = OpenAndShowHighSampling();
            var own = Path.Combine(Fx.Root, "hs.xlsx");
            Answer(() => Click(form, "tsmHighSampleOutToExcel_Click"), SaveAs(own));
            var dir = Path.Combine(Fx.Root, "hs-excel");
            RunDialog<OutputCutResultForm>(() => Click(form, "tsmOutputCutResult_Click"), x =>
            {
                Field<TextBox>(x, "txtSavePath").Text = dir;
                Field<NumericUpDown>(x, "nudInterval").Value = 5;
            }, "btnOutput");
            form.Close();

            using (var book = new ExcelPackage(new FileInfo(own)))
            using (var cut = new ExcelPackage(new FileInfo(Path.Combine(dir, "CutResult_20261120090000_MC-1 Vertical center_Path1.xlsx"))))
            {
                var sheet = cut.Workbook.Worksheets["CutResult(highSampling-data)"];
                Assert.Equal(2, sheet.Index);
                foreach (var s in new[] { book.Workbook.Worksheets.First(), sheet })
                {
                    Assert.Equal("Spindle load 1 kHz", s.Cells[1, 2].Text);
                    Assert.Equal(MeasBegin.AddSeconds(1), s.Cells[5, 1].GetValue<DateTime>());
                    Assert.Equal(new[] { 50d, 60, 70 }, new[] { 3, 5, 7 }.Select(r => s.Cells[r, 2].GetValue<double>()));
                }
            }
        }

        [Fact]
        public void The_high_sampling_output_before_any_is_shown_says_to_show_it_first()
        {
            Fx.Start();
            HistoryDataSearchTests.ShowMainForm();
            var form = CutResultMixin.Show(new CutResult(new MachineInfo { McId = "mc-001" }), Begin20, -1, "mc-001");
            var error = Assert.Throws<TargetInvocationException>(() => Click(form, "tsmHighSampleOutToCsv_Click"));
            form.Close();

            Assert.Contains(Program.ResStr.Get(nameof(CutResultForm), 55), error.InnerException.Message);
        }
            [Fact]
        public void The_cut_with_FFT_data_draws_its_spectra_and_writes_them_to_Excel()
        {
            Fx.Start();
            HistoryDataSearchTests.ShowMainForm();
            var mc = Program.DbManager.GetMcList(false, false, false, false).Single(x => x.McId == "mc-001");
            var form = CutResultMixin.Show(new CutResult(mc), Begin20, -1, "mc-001");
            Application.DoEvents();
            Assert.True(Field<Control>(form, "btnFftData").Visible);

            // The cut's Fft/FftCsv.csv: the frequencies 0 to 400 Hz, then three spectra
            Click(form, "btnFftData_Click");
            var lines = Field<CutGraphViewer>(form, "graph").Chart.Series.Cast<Line>().ToList();
            Assert.Equal(new[] { "FFT1 #1", "FFT1 #2", "FFT1 #3" }, lines.Select(x => x.Title));
            Assert.Equal(new[] { 0d, 100, 200, 300, 400 }, lines[1].XValues.Value.Take(5));
            Assert.Equal(3, lines[1].YValues[1], 6);

            var file = Path.Combine(Fx.Root, "fft.xlsx");
            Answer(() => Click(form, "btnFftExcelOut_Click"), SaveAs(file));
            form.Close();
            using (var book = new ExcelPackage(new FileInfo(file)))
            {
                var sheet = book.Workbook.Worksheets["FFT1"];
                Assert.Equal(new[] { "0Hz", "400Hz" }, new[] { 2, 6 }.Select(c => sheet.Cells[1, c].Text));
                Assert.Equal(new[] { 0.1, 3, 0.1 }, new[] { (2, 2), (3, 3), (4, 6) }.Select(x => Math.Round(sheet.Cells[x.Item1, x.Item2].GetValue<double>(), 6)));
                Assert.Equal(3, sheet.Cells[4, 1].GetValue<int>());
            }
        }
            [Fact]
        public void The_time_charts_band_dialog_draws_the_bands_set_and_keeps_them_in_the_settings()
        {
            Fx.Start();
            HistoryDataSearchTests.ShowMainForm();
            new MenuForm().GetMenuItems().Single(x => x.MenuId == "TimeChart").Action();
            var chart = Application.OpenForms.OfType<KMV.LoadResultForms.LoadResultForm>().Last();
            chart.Result.Config.TargetMc = Program.DbManager.GetMcList(false, false, false, false).Single(x => x.McId == "mc-001");
            chart.Result.Config.BeginDate = chart.Result.Config.EndDate = Begin20.Date;
            chart.DrawGraphCtrls(false, 0);
            Application.DoEvents();
            var graph = Field<Ralvero.Common.UI.TChartEx>(chart.View, "graph");
            List<(double, double)> Bands() => graph.Tools.OfType<Steema.TeeChart.Tools.ColorBand>().Select(x => (Math.Round(x.Start * 24, 6), Math.Round(x.End * 24, 6))).ToList();
            string message = null;
            List<(double, double)> applied = null;

            void Fill(Form f, string to)
            {
                var grid = Find<DataGridView>(f).Single();
                grid.Rows.Clear();
                grid.Rows.Add(true, "10:00", to);
                Find<Button>(f).Single(x => x.Text == Program.ResStr.Get(nameof(TimeChartBandForm), 7)).PerformClick();
            }
            Answer(() => typeof(KMV.Controls.TimeChartView).GetMethod("btnBandEdit_Click", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(chart.View, new object[] { null, EventArgs.Empty }),
                (x => x is TimeChartBandForm, f => Fill(f, "12:xx")),
                (x => x is IMsgBoxForm, f => { message = string.Join(" ", Find<Label>(f).Select(x => x.Text)); f.Close(); }),
                (x => x is TimeChartBandForm, f =>
                {
                    Fill(f, "12:30");
                    applied = Bands();
                    Find<Button>(f).Single(x => x.Text == Program.ResStr.Get(nameof(TimeChartBandForm), 8)).PerformClick();
                }));

            Assert.Equal(Program.ResStr.Get(nameof(TimeChartBandForm), 6), message);
            Assert.Equal(new[] { (10d, 12.5) }, applied);
            Assert.Equal(new[] { (10d, 12.5) }, Bands());
            Assert.Contains("EndTime=750", File.ReadAllText(Path.Combine(Program.AppDataPath, "Config.ini")));
            Program.EditedConfig.TimeChartBand.Items.Clear();
            chart.Close();
        }
            [Fact]
        public void The_history_graphs_scale_dialog_fixes_the_vertical_axis()
        {
            Fx.Start();
            HistoryDataSearchTests.ShowMainForm();
            var c = (GalleVio.AzureDb.SearchConditions.ProcessEndSearchCondition)HistoryDataSearchForm.ConditionOf(GalleVio.AzureDb.MessageType.ProcessEnd);
            (c.FromDate, c.ToDate, c.McIdFilterEnabled, c.SelectedMcIdList) = (new DateTime(2026, 11, 1), new DateTime(2026, 11, 30), true, new List<string> { "mc-001" });
            new MenuForm().GetMenuItems().Single(x => x.MenuId == HistoryDataSearchForm.MenuIdOf(GalleVio.AzureDb.MessageType.ProcessEnd)).Action();
            var form = Application.OpenForms.OfType<HistoryDataSearchForm>().Last();
            form.BeginSearch();
            form.tab.SelectedIndex = 1;
            Application.DoEvents();
            var chart = Field<Steema.TeeChart.TChart>(form.graph, "graph");
            string message = null;

            void Fix(Form f, decimal min, decimal max)
            {
                var y = Find<CheckBox>(f).ElementAt(1);
                y.Checked = false;
                var nuds = Find<NumericUpDown>(f).ToList();
                Assert.Equal(0, nuds[2].Minimum);
                (nuds[2].Value, nuds[3].Value) = (min, max);
                Find<Button>(f).Single(x => x.Text == Program.ResStr.Get(nameof(KMV.HistoryDataSearches.SelectFftGraphScaleForm), 10)).PerformClick();
            }
            Answer(() => typeof(KMV.Controls.HistoryDataSearchGraph).GetMethod("btnEdit_Click", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(form.graph, new object[] { null, EventArgs.Empty }),
                (x => x is KMV.HistoryDataSearches.SelectFftGraphScaleForm, f => Fix(f, 500, 100)),
                (x => x is IMsgBoxForm, f => { message = string.Join(" ", Find<Label>(f).Select(x => x.Text)); f.Close(); }),
                (x => x is KMV.HistoryDataSearches.SelectFftGraphScaleForm, f => Fix(f, 100, 500)));
            form.Close();

            Assert.Equal(Program.ResStr.Get(nameof(KMV.HistoryDataSearches.SelectFftGraphScaleForm), 9), message);
            Assert.Equal((false, 100d, 500d), (chart.Axes.Left.AutomaticMinimum, chart.Axes.Left.Minimum, chart.Axes.Left.Maximum));
        }
            [Fact]
        public void A_click_on_the_time_charts_sub_graph_opens_the_cut_result_of_the_program_run_clicked()
        {
            var Run = new DateTime(2026, 4, 6, 8, 0, 0);
            Fx.Start();
            HistoryDataSearchTests.ShowMainForm();
            new MenuForm().GetMenuItems().Single(x => x.MenuId == "TimeChart").Action();
            var chart = Application.OpenForms.OfType<KMV.LoadResultForms.LoadResultForm>().Last();
            chart.Result.Config.TargetMc = Program.DbManager.GetMcList(false, false, false, false).Single(x => x.McId == "mc-001");
            chart.Result.Config.BeginDate = chart.Result.Config.EndDate = Run.Date;
            chart.DrawGraphCtrls(false, 0);
            Application.DoEvents();
            var view = (KMV.Controls.TimeChartView)chart.View;
            var graph = Field<TChartEx>(view, "graph");
            // The bar of the program run of 2026/04/06 08:00 to 12:00 (the day's operation log), clicked at its middle, shows the run in
            // the sub graph; a click there opens its cut (the cut result file of that begin: the load 30 to 60 an hour)
            var bar = graph.Series.OfType<Steema.TeeChart.Styles.Shape>().Single(x => x.Tag is KMV.Controls.TimeChartView.TimeChartOpeInfo i && i.Operation.Type.IsPrgExec(true));
            var click = new MouseEventArgs(MouseButtons.Left, 1, bar.GetHorizAxis.CalcXPosValue((bar.X0 + bar.X1) / 2), bar.GetVertAxis.CalcYPosValue((bar.Y0 + bar.Y1) / 2), 0);
            void Handle(string handler) => typeof(KMV.Controls.TimeChartView).GetMethod(handler, BindingFlags.Instance | BindingFlags.NonPublic).Invoke(view, new object[] { null, click });
            Handle("graph_MouseClick");
            Handle("subGraph_MouseClick");
            chart.Close();

            var form = Application.OpenForms.OfType<CutResultForm>().Last();
            var cut = ((KMLib.CutResults.CutResultSeq)typeof(CutResultForm).GetProperty("Seq", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(form)).Result;
            Assert.Equal((Run, "mc-001"), (cut.BeginDate, cut.Mc.McId));
            var line = Field<CutGraphViewer>(form, "graph").Chart.Series.Cast<Line>().Single(x => x.Title == "CutForce");
            Assert.Equal(new[] { 30d, 45, 60, 50, 40 }, line.YValues.Value.Take(line.Count));
            form.Close();
        }
            [Fact]
        public void The_cut_graph_draws_the_trends_the_settings_list_in_their_colours()
        {
            Fx.Start();
            HistoryDataSearchTests.ShowMainForm();
            // The settings file's cut result graph items (section CutResultGraph, Load): Z in red, the cutting force hidden
            var items = Program.EditedConfig.CutResultGraphLoadConfig.ConfigItems;
            items.Add(new KMLib.ShareConfigs.CutResultGraphDisplayItemConfig { TrendType = KMLib.Enums.CutResultTrendType.Z, ColorArgb = System.Drawing.Color.Red.ToArgb(), OrderNumber = 0 });
            items.Add(new KMLib.ShareConfigs.CutResultGraphDisplayItemConfig { TrendType = KMLib.Enums.CutResultTrendType.CutForce, Visible = false, OrderNumber = 1 });
            Program.EditedConfig.Write();
            items.Clear();
            Program.EditedConfig.Read();
            var form = CutResultMixin.Show(new CutResult(new MachineInfo { McId = "mc-001" }), new DateTime(2026, 11, 2, 8, 0, 0), -1, "mc-001");
            items.Clear();
            Program.EditedConfig.Write();
            Application.DoEvents();

            var line = Assert.Single(Field<CutGraphViewer>(form, "graph").Chart.Series.Cast<Line>());
            form.Close();
            Assert.Equal(("Z", System.Drawing.Color.Red.ToArgb()), (line.Title, line.Color.ToArgb()));
        }
            [Fact]
        public void The_FFT_Excel_output_writes_the_acceleration_and_each_spectrum_at_its_part_of_the_cut()
        {
            Fx.Start();
            HistoryDataSearchTests.ShowMainForm();
            // mc-001's cut of 2026/04/06 08:00 to 12:00 recorded AccX and AccXFft (its first row the frequencies 0, 500, 1000 Hz, then four spectra)
            var mc = Program.DbManager.GetMcList(false, false, false, false).Single(x => x.McId == "mc-001");
            var form = CutResultMixin.Show(new CutResult(mc), new DateTime(2026, 4, 6, 8, 0, 0), -1, "mc-001");
            Assert.True(Field<ToolStripMenuItem>(form, "tsmFftOut").Available);
            var dir = Path.Combine(Fx.Root, "acc-fft");
            RunDialog<OutputCutResultForm>(() => Click(form, "tsmFftOut_Click"), x =>
            {
                Field<TextBox>(x, "txtSavePath").Text = dir;
                Field<NumericUpDown>(x, "nudInterval").Value = 3600;
            }, "btnOutput");
            form.Close();

            using (var book = new ExcelPackage(new FileInfo(Path.Combine(dir, "CutResult_20260406080000_MC-1 Vertical center_Path1.xlsx"))))
            {
                var acc = book.Workbook.Worksheets.First();
                Assert.Equal(new[] { "AccX", "0.8" }, new[] { acc.Cells[1, 2].Text, acc.Cells[3, 2].Text });
                var fft = book.Workbook.Worksheets["AccXFft"];
                Assert.Equal(new[] { "0Hz", "500Hz", "1000Hz" }, new[] { 2, 3, 4 }.Select(c => fft.Cells[1, c].Text));
                Assert.Equal(new[] { "2026/04/06 08:00:00.000", "2026/04/06 09:00:00.000", "2026/04/06 11:00:00.000" }, new[] { 2, 3, 5 }.Select(r => fft.Cells[r, 1].Text));
                Assert.Equal(1.4, fft.Cells[3, 3].GetValue<double>(), 6);
            }
        }
    }
}
