using System;
using System.IO;
using OfficeOpenXml;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.CutResults;
using EvlaTix.KMLib.Work;
using EvlaTix.KMVL.Ctrls;
using EvlaTix.KMV.CutResultForms;
using EvlaTix.KMV.DataSources;
using EvlaTix.KMV.Forms;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using System.Collections.Generic;
using Steema.TeeChart.Styles;
using Xunit;

namespace EvlaTix.KMV.Tests
{
    /// <summary>The cut results: the stand-in's cut-result file of mc-001's process of 2026/11/02 08:00 (SampleData/files/CutResults)</summary>
    public class CutResultTests : IClassFixture<ServerFixture>
    {
        readonly ServerFixture Fx;
        static readonly DateTime Begin = new DateTime(2026, 11, 2, 8, 0, 0);

        public CutResultTests(ServerFixture fx)
        {
            Fx = fx;
        }

        internal static T Field<T>(object o, string name) => (T)o.GetType().GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(o);

        [Fact]
        public void The_span_picker_draws_the_cuts_load_trends_and_shows_the_code_of_the_selected_span()
        {
            Fx.Start();
            var cut = new CutResult(new MachineInfo { McId = "mc-001" });
            using (var reader = new CutResultFileReader(Begin))
            {
                Assert.True(reader.ReadAll(cut, "mc-001"), reader.LastErrMsg);
            }
            var ctrl = new PrgSpanSelectCtrl { Dock = DockStyle.Fill };
            ctrl.Init(new PrgSpanSelectCtrlInitArgs { CurrentResult = cut });
            var graph = Field<CutGraph>(ctrl, "graph");
            KMVL.Program.Viewer.InitCutGraph(graph);
            using (var form = new Form { Width = 1000, Height = 700 })
            {
                form.Controls.Add(ctrl);
                form.Show();
                Application.DoEvents();

                // One line per trend of the file, its values at the file's times
                var lines = graph.Chart.Series.Cast<Line>().ToList();
                Assert.Equal(new[] { "CutForce", "X", "Z" }, lines.Select(x => x.Title).ToArray());
                Assert.Equal(61, lines[0].Count);
                Assert.Equal(10, lines[0].YValues[0]);
                Assert.Equal(25, lines[0].YValues[40]);
                Assert.Equal(Begin.AddSeconds(200).ToOADate(), lines[0].XValues[40], 6);

                // A click on the graph at 08:02:00 selects the block run then, its code and span
                var prg = Field<PrgCodeViewCtrl>(ctrl, "ctrlPrg");
                prg.Select(Begin.AddMinutes(2));
                var span = Assert.Single(prg.SelectedSpans);
                Assert.Equal(2, span.BlockNo);
                Assert.Equal("G01 Z-5.0 F300", prg.GetCode(span));
                var band = Assert.Single(graph.Chart.Tools.OfType<Steema.TeeChart.Tools.ColorBand>());
                Assert.Equal(Begin.AddMinutes(1).ToOADate(), band.Start, 6);
                Assert.Equal(Begin.AddMinutes(2.5).ToOADate(), band.End, 6);
            }
        }
    

        /// <summary>The cut graph's lines: their titles and the first line's values</summary>
        internal static void AssertDrawsTheStandInsTrends(CutResultForm form)
        {
            var graph = Field<CutGraphViewer>(form, "graph");
            var lines = graph.Chart.Series.Cast<Line>().ToList();
            Assert.Equal(new[] { "CutForce", "X", "Z" }, lines.Select(x => x.Title).ToArray());
            Assert.Equal(new[] { 10d, 40, 25, 5 }, new[] { 0, 15, 40, 60 }.Select(i => lines[0].YValues[i]).ToArray());
        }

        [Fact]
        public void The_process_end_rows_menu_opens_the_cut_result_that_draws_the_stand_ins_trends_and_lists_its_blocks_and_tools()
        {
            Fx.Start();
            HistoryDataSearchTests.ShowMainForm();
            var c = (ProcessEndSearchCondition)HistoryDataSearchForm.ConditionOf(MessageType.ProcessEnd);
            c.FromDate = new DateTime(2026, 11, 1);
            c.ToDate = new DateTime(2026, 11, 30);
            c.McIdFilterEnabled = true;
            c.SelectedMcIdList = new List<string> { "mc-001" };
            new MenuForm().GetMenuItems().Single(x => x.MenuId == HistoryDataSearchForm.MenuIdOf(MessageType.ProcessEnd)).Action();
            var search = Application.OpenForms.OfType<HistoryDataSearchForm>().Last();
            search.BeginSearch();
            var row = search.Rows.Cast<ProcessEndColumns>().Single(x => x.StartDate == Begin);

            var items = (List<KmSelectFormItem<System.Action>>)typeof(HistoryDataMenu).GetMethod("MessageActions", BindingFlags.Instance | BindingFlags.NonPublic)
                .Invoke(search.CreateMenu(row), new object[] { MessageType.ProcessEnd });
            items.Single(x => x.Name == Program.ResStr.Get("HistoryDataMenu", 5)).Value();
            Application.DoEvents();

            var form = Application.OpenForms.OfType<CutResultForm>().Last();
            Assert.Equal(Program.MainForm, form.MdiParent);
            AssertDrawsTheStandInsTrends(form);
            // The program view lists the four blocks with their code; the tool view the file's two tools
            var prg = Field<CutPrgView>(form, "prgView");
            var code = (KMV.Controls.PrgCodeViewCtrl)prg.Controls[0];
            var inner = (PrgCodeViewCtrl)code.Controls[0];
            Assert.Equal(4, inner.Controls.OfType<DataGridView>().Single().Rows.Count);
            prg.Select(Begin.AddMinutes(3));
            Assert.Equal("G01 X100.0 F500", inner.GetCode(Assert.Single(prg.GetSelectedSpans1())));
            var tools = (DataGridView)Field<CutToolView>(form, "toolView").Controls.Find("dgvSpan", true).Single();
            Assert.Equal(new[] { "1", "2" }, tools.Rows.Cast<DataGridViewRow>().Select(x => x.Cells[0].Value?.ToString() ?? "").ToArray());
            form.Close();
            search.Close();
        }

        [Fact]
        public void The_menus_process_data_item_searches_the_machines_process_and_draws_its_trends()
        {
            Fx.Start();
            HistoryDataSearchTests.ShowMainForm();
            new MenuForm().GetMenuItems().Single(x => x.MenuId == "ProcessData").Action();
            var form = Application.OpenForms.OfType<CutResultForm>().Last();
            Application.DoEvents();

            var ctrl = Field<CutResultSearchCtrl>(form, "ctrlSearch");
            var mcs = Field<ComboBox>(ctrl, "cmbMc");
            mcs.SelectedIndex = mcs.Items.Cast<MachineInfo>().ToList().FindIndex(x => x.McId == "mc-001");
            Field<DateTimePicker>(ctrl, "dtpBegin").Value = Begin;
            Field<Button>(ctrl, "btnSearch").PerformClick();
            Application.DoEvents();

            AssertDrawsTheStandInsTrends(form);

            // A begin with no cut-result file: the history row's message, and no cut shown
            Field<DateTimePicker>(ctrl, "dtpBegin").Value = Begin.AddDays(1);
            var messages = RunDialog<OutputCutResultForm>(() => Field<Button>(ctrl, "btnSearch").PerformClick(), null, null);
            Assert.Equal(string.Format(Program.ResStr.Get(nameof(CutResultMixin), 1), "No cut result of mc-001 at 2026/11/03 08:00:00"), Assert.Single(messages));
            Assert.Equal((Program.ResStr.Get(nameof(CutResultForm), 28), "", false), (form.Text, Field<Label>(ctrl, "lblInfo").Text, Field<Panel>(form, "pnlMain").Visible));
            form.Close();
        }

        [Fact]
        public void A_cut_whose_tool_is_not_registered_lists_it_by_its_number_and_draws_its_graph()
        {
            Fx.Start();
            HistoryDataSearchTests.ShowMainForm();
            // mc-001's cut of 2026/11/25 10:00 with its tool data without T1
            var file = Path.Combine(Fx.Root, "server", "files", "CutResults", "mc-001", "20261125", "20261125_100000", "Tools.ini");
            File.WriteAllText(file, File.ReadAllText(file).Replace("No=1", "No=3"));
            var mc = Program.DbManager.GetMcList(false, false, false, false).Single(x => x.McId == "mc-001");
            var form = CutResultMixin.Show(new CutResult(mc), new DateTime(2026, 11, 25, 10, 0, 0), -1, "mc-001");
            Application.DoEvents();

            var lines = Field<CutGraphViewer>(form, "graph").Chart.Series.Cast<Line>().ToList();
            Assert.NotEmpty(lines);
            Assert.All(lines, x => Assert.Equal(29, x.Count));
            var tools = (DataGridView)Field<CutToolView>(form, "toolView").Controls.Find("dgvSpan", true).Single();
            Assert.Equal(new[] { "1 " }, tools.Rows.Cast<DataGridViewRow>().Select(x => $"{x.Cells[0].Value} {x.Cells[1].Value}").ToArray());
            Assert.Equal(string.Format(Program.ResStr.Get(nameof(CutResultForm), 2), "T1"), Field<Label>(form, "lblUnregisterdToolsInfo").Text);
            form.Close();
        }

        [Fact]
        public void The_tools_item_opens_one_tools_window_listing_the_cuts_tools_and_writes_them_to_Excel()
        {
            Fx.Start();
            HistoryDataSearchTests.ShowMainForm();
            var form = CutResultMixin.Show(new CutResult(new MachineInfo { McId = "mc-001" }), Begin, -1, "mc-001");
            var item = Field<ToolStripMenuItem>(form, "tsmShowTools");
            item.PerformClick();
            item.PerformClick();
            var tools = Assert.Single(Application.OpenForms.OfType<ToolsViewForm>());
            var grid = (DataGridView)tools.Controls.Find("dgvTools", true).Single();
            Assert.Equal(new[] { "T1", "T2" }, grid.Rows.Cast<DataGridViewRow>().Select(x => x.Cells[0].Value.ToString()).ToArray());

            var file = Path.Combine(Path.GetTempPath(), $"tools_{Guid.NewGuid():N}.xlsx");
            tools.ToolExportDele(file, tools.DisplayTools, 0);
            using (var package = new ExcelPackage(new FileInfo(file)))
            {
                var sheet = package.Workbook.Worksheets.First();
                Assert.Equal(tools.McInfo.Name, sheet.Cells[1, 1].Text);
                Assert.Equal(new[] { "1", "2" }, new[] { 3, 4 }.Select(r => sheet.Cells[r, 1].Text).ToArray());
                Assert.Equal(grid.Rows[0].Cells[1].Value, sheet.Cells[3, 2].Text);
            }
            File.Delete(file);
            tools.Close();
            form.Close();
        }

        [Fact]
        public void A_process_without_a_cut_result_file_gives_its_message_and_opens_nothing()
        {
            Fx.Start();
            HistoryDataSearchTests.ShowMainForm();
            string message = null;
            var timer = new Timer { Interval = 200 };
            timer.Tick += (s, e) =>
            {
                var box = Application.OpenForms.OfType<Form>().FirstOrDefault(x => x is Ralvero.Common.UI.IMsgBoxForm && x.Visible);
                if (box == null) return;
                message = string.Join(" ", box.Controls.OfType<Label>().Select(x => x.Text));
                box.Close();
            };
            timer.Start();
            var opened = CutResultMixin.Show(new CutResult(new MachineInfo { McId = "mc-001" }), Begin.AddDays(1), -1, "mc-001");
            timer.Stop();

            Assert.Null(opened);
            Assert.Contains("No cut result of mc-001 at 2026/11/03 08:00:00", message);
        }
    

        /// <summary>mc-001's process of 2026/11/20 09:00 (one minute, 5 s samples, two tools, its operation log of that day)</summary>
        static readonly DateTime Begin20 = new DateTime(2026, 11, 20, 9, 0, 0);

        /// <summary>
        /// Runs open, which shows the dialog; fill sets the dialog, whose button is then clicked; the message boxes'
        /// texts are given back (each closed).
        /// </summary>
        internal static List<string> RunDialog<TDialog>(Action open, Action<TDialog> fill, string button) where TDialog : Form
        {
            var messages = new List<string>();
            var filled = false;
            var timer = new Timer { Interval = 200 };
            timer.Tick += (s, e) =>
            {
                var box = Application.OpenForms.OfType<Form>().FirstOrDefault(x => x is Ralvero.Common.UI.IMsgBoxForm && x.Visible);
                if (box != null)
                {
                    messages.Add(string.Join(" ", box.Controls.OfType<Label>().Select(x => x.Text)));
                    box.Close();
                    return;
                }
                var dialog = Application.OpenForms.OfType<TDialog>().FirstOrDefault(x => x.Visible);
                if (dialog == null) return;
                if (filled)
                {
                    dialog.Close();
                    return;
                }
                filled = true;
                fill(dialog);
                // Clicked after the tick: the click's message boxes run their own loop, in which the timer ticks again
                dialog.BeginInvoke((Action)(() => Field<Button>(dialog, button).PerformClick()));
            };
            timer.Start();
            open();
            timer.Stop();
            return messages;
        }

        /// <summary>Opens mc-001's cut of 2026/11/20 09:00, then its «measurement data Excel» item, where fill sets the dialog</summary>
        static List<string> OutputExcel(Action<OutputCutResultForm> fill)
        {
            HistoryDataSearchTests.ShowMainForm();
            var mc = Program.DbManager.GetMcList(false, false, false, false).Single(x => x.McId == "mc-001");
            var form = CutResultMixin.Show(new CutResult(mc), Begin20, -1, "mc-001");
            var messages = RunDialog(() => typeof(CutResultForm).GetMethod("tsmOutputCutResult_Click", BindingFlags.Instance | BindingFlags.NonPublic)
                .Invoke(form, new object[] { null, EventArgs.Empty }), fill, "btnOutput");
            form.Close();
            return messages;
        }

        static void Fill(OutputCutResultForm dialog, string dir, bool macro)
        {
            Field<TextBox>(dialog, "txtSavePath").Text = dir;
            Field<NumericUpDown>(dialog, "nudInterval").Value = 5;
            Field<CheckBox>(dialog, "chkMacro").Checked = macro;
        }

        static string ExcelPath(string dir) => Path.Combine(dir, "CutResult_20261120090000_MC-1 Vertical center_Path1.xlsx");

        [Fact]
        public void The_cut_results_Excel_output_writes_the_trends_tools_and_program_of_the_cut()
        {
            Fx.Start();
            var dir = Path.Combine(Fx.Root, "excel");
            var messages = OutputExcel(x => Fill(x, dir, false));

            Assert.Contains(ExcelPath(dir), Assert.Single(messages));
            using (var book = new ExcelPackage(new FileInfo(ExcelPath(dir))))
            {
                var sheet = book.Workbook.Worksheets["CutResult"];
                Assert.Contains("P-20", sheet.Cells[1, 1].Text);
                var titles = Enumerable.Range(1, sheet.Dimension.End.Column).Select(c => sheet.Cells[2, c].Text).ToList();
                double Cell(int row, string title) => Convert.ToDouble(sheet.Cells[row, titles.IndexOf(title) + 1].Value);
                // One row a 5 s sample from 09:00:00 to 09:00:55: the file's values, the operation log's state, the tool and the block's program
                Assert.Equal(14, sheet.Dimension.End.Row);
                Assert.Equal(Enumerable.Repeat(500d, 6).Concat(Enumerable.Repeat(800d, 6)), Enumerable.Range(3, 12).Select(r => Cell(r, "モーダルF[単位無]")));
                Assert.Equal(3000, Cell(14, "モーダルS[単位無]"));
                Assert.Equal(54, Cell(14, "モーダルGコード"));
                Assert.Equal(new[] { "早送り", "加工", "ATC.APC等" }, new[] { 3, 5, 8 }.Select(r => sheet.Cells[r, titles.IndexOf("稼働状況") + 1].Text));
                Assert.Equal(new[] { "1", "2" }, new[] { 3, 14 }.Select(r => sheet.Cells[r, titles.IndexOf("現在の工具番号") + 1].Text));
                Assert.Equal("O2000", sheet.Cells[14, titles.IndexOf("現在のプログラム") + 1].Text);
                Assert.Equal("Drill D8", book.Workbook.Worksheets[ToolExcel.InfosSheetName].Cells[4, 2].Text);
                Assert.Equal("G54 G01 X80.0 F800 S3000", book.Workbook.Worksheets["O2000"].Cells[5, 1].Text);
                Assert.Null(book.Workbook.Worksheets["CuttingCondition"]);
            }
        }

        [Fact]
        public void The_macro_output_adds_the_cutting_conditions_and_the_tools_pareto_to_the_workbook()
        {
            Fx.Start();
            var dir = Path.Combine(Fx.Root, "macro");
            OutputExcel(x => Fill(x, dir, true));

            using (var book = new ExcelPackage(new FileInfo(ExcelPath(dir))))
            {
                var conditions = book.Workbook.Worksheets["CuttingCondition"];
                var pareto = book.Workbook.Worksheets["Pareto"];
                Assert.Equal(2, conditions.Index);
                Assert.Equal(3, pareto.Index);
                // The cutting runs from row 4: tool, program, S, F, cutting minutes (3 and 4 samples of 5 s)
                object[] Run(int row) => new[] { 3, 4, 35, 37, 40 }.Select(c => conditions.Cells[row, c].Value).ToArray();
                Assert.Equal(new object[] { "1", "O2000", 2000d, 500d, 0.25 }, Run(4));
                Assert.Equal(new object[] { "2", "O2000", 3000d, 800d, 4 * 5 / 60d }, Run(5));
                Assert.Null(conditions.Cells[6, 3].Value);
                // The Pareto: a row a tool, then the totals of cutting, rapid feed, ATC and all (minutes): 7, 3, 2 and 12 samples
                Assert.Equal(new[] { "1", "2" }, new[] { 3, 4 }.Select(r => pareto.Cells[r, 2].Text).OrderBy(x => x));
                Assert.Equal(new[] { 7 * 5 / 60d, 0.25, 2 * 5 / 60d, 1 }.Select(x => Math.Round(x, 9)), new[] { 5, 6, 7, 8 }.Select(c => Math.Round(Convert.ToDouble(pareto.Cells[5, c].Value), 9)));
            }
        }

        [Fact]
        public void The_time_charts_batch_output_writes_the_cut_result_of_each_program_run_of_the_day()
        {
            Fx.Start();
            HistoryDataSearchTests.ShowMainForm();
            new MenuForm().GetMenuItems().Single(x => x.MenuId == "TimeChart").Action();
            var chart = Application.OpenForms.OfType<KMV.LoadResultForms.LoadResultForm>().Last();
            chart.Result.Config.TargetMc = Program.DbManager.GetMcList(false, false, false, false).Single(x => x.McId == "mc-001");
            chart.Result.Config.BeginDate = chart.Result.Config.EndDate = Begin20.Date;
            chart.DrawGraphCtrls(false, 0);
            Application.DoEvents();
            var dir = Path.Combine(Fx.Root, "batch");

            // The form's «Excel» offers the view's file output menu, whose «measurement data Excel batch output» opens the dialog
            var messages = RunDialog<BatchOutputCutResultForm>(() =>
                {
                    ((Button)chart.Controls.Find("btnExcel", true).Single()).PerformClick();
                    Assert.True(chart.View.FileOutputMenu.Visible);
                    chart.View.FileOutputMenu.Items.Cast<ToolStripItem>().Single(x => x.Text == Program.ResStr.Get("TimeChartView", 15)).PerformClick();
                }, x =>
                {
                    Field<TextBox>(x, "txtSavePath").Text = dir;
                    Field<NumericUpDown>(x, "nudInterval").Value = 5;
                }, "btnOk");
            chart.Close();

            // One line a run in the summary: the run of 09:00 written
            Assert.Contains(Program.ResStr.Get("TimeChartView", 30) + " 2026/11/20 09:00:00", Assert.Single(messages));
            var file = Path.Combine(dir, "CutResult_20261120090000_mc_mc_MC-1 Vertical center_Path1.xlsx");
            using (var book = new ExcelPackage(new FileInfo(file)))
            {
                var sheet = book.Workbook.Worksheets["CutResult"];
                Assert.Equal(14, sheet.Dimension.End.Row);
                Assert.Equal("3000", sheet.Cells[14, Enumerable.Range(1, sheet.Dimension.End.Column).Single(c => sheet.Cells[2, c].Text == "モーダルS[単位無]")].Text);
            }
        }

        [Fact]
        public void The_Excel_output_without_a_folder_says_to_choose_one_and_writes_nothing()
        {
            Fx.Start();
            var messages = OutputExcel(x => Fill(x, "", false));

            Assert.Equal(Program.ResStr.Get(nameof(OutputCutResultForm), 9), Assert.Single(messages));
        }

        [Fact]
        public void The_using_macro_list_shows_the_machines_macro_variables_read_and_written_by_each_function()
        {
            Fx.Start();
            var mc = Program.DbManager.GetMcList(false, false, false, false).Single(x => x.McId == "mc-001");
            List<string[]> rows = null;
            var timer = new Timer { Interval = 200 };
            timer.Tick += (s, e) =>
            {
                var form = Application.OpenForms.OfType<UsingMacroListForm>().FirstOrDefault(x => x.Visible);
                if (form == null) return;
                rows = Field<DataGridView>(form, "dgv").Rows.Cast<DataGridViewRow>().Select(r => r.Cells.Cast<DataGridViewCell>().Select(c => c.Value?.ToString() ?? "").ToArray()).ToList();
                form.Close();
            };
            timer.Start();
            UsingMacroListForm.Show(mc);
            timer.Stop();

            string Feature(GalleVio.Enums.UsingMacroFeatureType x) => GalleVio.UsingMacroFeatureTypeMixIn.Name(x);
            Assert.Equal(new[] { "120", "500", "510" }, rows.Select(x => x[0]).ToArray());
            Assert.Equal(new[] { "120", "", "○", Feature(GalleVio.Enums.UsingMacroFeatureType.ToolChange) }, rows[0]);
            Assert.Equal(new[] { "510", "○", "○", Feature(GalleVio.Enums.UsingMacroFeatureType.ProcessEndMacro) + ", " + Feature(GalleVio.Enums.UsingMacroFeatureType.ProcessEndSendMacro) }, rows[2]);
        }

        /// <summary>The application sequence as the chip fragmentation plug-ins derive it</summary>
        class ChipFragSeq : KMVL.ChipFragmentationPrgs.Seqs.ChipFragmentAppSeq
        {
            public ChipFragSeq() : base(new KMVL.ChipFragmentationPrgs.Seqs.ChipFragmentConfig()) { }
            public override KMVL.ChipFragmentationPrgs.StepCtrlBase GetNextPageAfterSelectMc(KMVL.ChipFragmentationPrgs.ProcessSearchConfig searchConfig) => null;
        }

        [Fact]
        public void The_auto_tune_history_lists_the_stand_ins_runs_of_the_machine_newest_first()
        {
            Fx.Start();
            using (var form = new KMVL.ChipFragmentationPrgs.Forms.AutoTuneHistoryForm(new ChipFragSeq(), false))
            {
                form.Show();
                typeof(KMVL.ChipFragmentationPrgs.Forms.AutoTuneHistoryForm).GetProperty("SelectedMc", BindingFlags.NonPublic | BindingFlags.Instance)
                    .SetValue(form, new MachineInfo { McId = "mc-001" });
                typeof(KMVL.ChipFragmentationPrgs.Forms.AutoTuneHistoryForm).GetMethod("SearchAndDraw", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(form, null);

                var table = Field<KMVL.ChipFragmentationPrgs.Ctrls.AutoTuneHistoryTableCtrl>(form, "ctrlAutoTuneHistoryTable");
                var rows = Field<DataGridView>(table, "dgvAutoTuneHistory").Rows.Cast<DataGridViewRow>()
                    .Select(x => (KMVL.ChipFragmentationPrgs.AutoTuneHistoryColumns)x.DataBoundItem).ToList();
                Assert.Equal(new[] { "AT-2", "AT-1" }, rows.Select(x => x.Id).ToArray());
                Assert.Equal(new DateTime(2026, 11, 2, 9, 0, 0), rows[1].StartDate);
            }
        }
    }
}
