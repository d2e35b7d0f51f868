using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Plugin;
using EvlaTix.KMLib.Work;
using EvlaTix.ProgramEvaluationPlugin;
using EvlaTix.ProgramEvaluationPlugin.Guis;
using GalleVio;
using Moq;
using OfficeOpenXml;
using Ralvero.Common.UI;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The NC program evaluation (part 016) on the stand-in's cut of mc-001 at 2026/11/10 09:00 (program O1001: its
    /// blocks ran 270 of 360 s, it ends with M30 in G55, 2 of its 7 lines carry a comment, no welding feature):
    /// cycle time 75, program 100, features 0, comments 29, total 51
    /// </summary>
    [Collection("Viewer")]
    public class ProgramEvaluationTests : PluginJobTest
    {
        static readonly DateTime Begin = new DateTime(2026, 11, 10, 9, 0, 0);
        readonly MachineInfo Mc;
        readonly ViewerPlugin Plugin = new ViewerPlugin();

        public ProgramEvaluationTests()
        {
            var (mcs, mcIds) = Service.GetAllMcInfosAndFullAccessMcIds(true, false);
            Mc = mcs.ToMachineInfos().Single(x => x.McId == "mc-001");
            Viewer.Setup(x => x.ServerInfo).Returns(() => Service.ServerInfo);
            Viewer.Setup(x => x.GetMachineInfos(false)).Returns(() =>
            {
                var infos = new MachineInfos { Service = Service };
                infos.Refresh(false);
                return infos;
            });
            Viewer.Setup(x => x.Config).Returns(new Mock<IViewerConfig>().Object);
            // The evaluation is an MDI child in the viewer; here it is shown modal until the test closes it
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { f.ShowDialog(); f.Dispose(); });
            PluginHost.Cache = new FileCache(Path.Combine(DataDir, "cache"), Service);
        }

        public override void Dispose()
        {
            ViewerPlugin.Config.Search.CopyFrom(new ProgramEvaluationSearchConfig());
            PluginHost.Cache = null;
            base.Dispose();
        }

        static string[] Scores(Form f) =>
            new[] { "lblTotalScore", "lblCycleTimeScore", "lblPrgScore", "lblFeatureScore", "lblCommentScore" }.Select(x => Named<Label>(f, x).Text).ToArray();

        static Func<Form, bool> Scored => f => f is ProgramEvaluationForm && Named<Label>(f, "lblTotalScore").Text != "";

        [Fact]
        public void The_hook_scores_the_process_and_draws_the_total_and_category_bars()
        {
            string[] scores = null;
            double[] bars = null;
            var labels = new System.Collections.Generic.List<string>();
            Play(() => Plugin.ShowProgramEvaluation(Mc, new PipeProcessInfo { PartsNum = "P-10", ProcessName = "Finish", PrgName = "O1001" }, Begin),
                (Scored, f =>
                {
                    scores = Scores(f);
                    var graph = Find<Steema.TeeChart.TChart>(f).Single();
                    bars = graph.Series.Cast<Steema.TeeChart.Styles.Series>().SelectMany(s => Enumerable.Range(0, s.Count).Select(i => s.XValues[i])).ToArray();
                    // the axes' labels as the chart draws them
                    graph.GetAxisLabel += (s, e) => labels.Add(e.LabelText);
                    graph.Bitmap(graph.Width, graph.Height).Dispose();
                    f.Close();
                }));

            Assert.Equal(new[] { "51", "75", "100", "0", "29" }, scores);
            Assert.Equal(new double[] { 51, 0, 0, 0, 0, 0, 75, 100, 0, 29 }, bars);
            // each bar labelled on the left axis (the total's series labels its bar, the categories' series theirs), the
            // bottom axis running to 100
            Assert.Equal(new[] { "Total", "Cycle Time", "Prg", "Feature", "Comment", "0", "100" }, new[] { "Total", "Cycle Time", "Prg", "Feature", "Comment", "0", "100" }.Intersect(labels));
        }

        [Fact]
        public void The_menu_item_warns_without_a_process_date_then_scores_the_date_checked()
        {
            var item = Plugin.GetMenuItems().Single();
            Assert.Equal("Program evaluation", item.Text);
            string message = null, total = null;
            string[] dates = null;
            Play(() => item.Action(),
                // the check's error, which the viewer shows in its error box
                (Is<ProgramEvaluationForm>(), f =>
                {
                    message = Assert.ThrowsAny<Exception>(() => Click(f, "btnProgramEval")).Message;
                    Named<EvlaTix.KMV.Controls.CheckableMcSelectCtrl>(f, "mcSelectCtrl").McInfo = Mc;
                    Named<EvlaTix.KMV.Controls.CheckableDateRangeCtrl>(f, "dateRangeCtrl").SetValue(new DateTime(2026, 11, 1), new DateTime(2026, 11, 30));
                    f.ValidateChildren();
                    var list = Named<ItemsGetAndSelectCtrl>(f, "processEndsCtrl");
                    Click(list, "btnGet");
                    var grid = Find<DataGridView>(list).Single();
                    dates = grid.Rows.Cast<DataGridViewRow>().Select(r => (string)r.Cells[1].Value).ToArray();
                    list.SetChecks(dates.Select(x => x.StartsWith("26/11/10")).ToList());
                    Click(f, "btnProgramEval");
                }),
                (Scored, f => { total = Named<Label>(f, "lblTotalScore").Text; f.Close(); }));

            Assert.Equal("Select a process date to evaluate.", message);
            Assert.Equal(new[] { "26/11/10 09:00:00 - 26/11/10 09:06:00", "26/11/02 08:00:00 - 26/11/02 08:05:00" }, dates);
            Assert.Equal("51", total);
        }

        [Fact]
        public void Confirming_the_features_saves_them_on_the_server_and_the_re_evaluation_shares_their_part_out()
        {
            string[] scores = null;
            Play(() => Plugin.ShowProgramEvaluation(Mc, new PipeProcessInfo(), Begin),
                (Scored, f => Click(f, "btnConfirmUtilization")),
                (Is<ConfirmUtilizationForm>(), f =>
                {
                    var grid = Named<DataGridView>(f, "dgv");
                    grid.Rows.Cast<DataGridViewRow>().ToList().ForEach(r => r.Cells[0].Value = false);
                    Find<Button>(f).Single(x => x.Text == "OK").PerformClick();
                }),
                (Scored, f =>
                {
                    Named<CheckBox>(f, "btnRevaluationDisplayEnable").Checked = true;
                    scores = Scores(f);
                    f.Close();
                }));

            // without the features the other three categories share the total: (75 + 100 + 28.6) / 3
            Assert.Equal(new[] { "51 → 68", "75 → 75", "100 → 100", "0 → 0", "29 → 29" }, scores);
            var row = File.ReadAllLines(Path.Combine(DataDir, "program_evaluation_features.csv")).Single(x => x.StartsWith("mc-001,"));
            Assert.Equal("mc-001,P-10_Finish_O1001,SearchShift ArcSensor GrooveCorrection", string.Join(" ", row.Split(' ').Take(3)));
        }

        [Fact]
        public void The_cut_result_excel_hook_adds_the_score_sheet_and_its_hidden_chart_data()
        {
            var cut = new CutResult(Mc);
            Assert.True(new CutResultFileReader(Begin).ReadAll(cut, Mc.McId));
            using (var package = new ExcelPackage())
            {
                var sheets = Plugin.AddCutResultExcelSheet(cut, package.Workbook);

                Assert.Equal(new[] { "srcdata", "ProgramEvaluation" }, sheets.Select(x => x.Name));
                Assert.Equal(eWorkSheetHidden.VeryHidden, sheets[0].Hidden);
                var sheet = sheets[1];
                Assert.Equal(new object[] { "Total", 51, "Cycle Time", 75 }, new[] { sheet.Cells[1, 1].Value, sheet.Cells[1, 2].Value, sheet.Cells[2, 1].Value, sheet.Cells[2, 2].Value });
                // the last item row: the comments' score of its quarter
                Assert.Equal(new object[] { "Lines with a comment", "7.1 / 25", "2 / 7" }, new[] { 2, 4, 5 }.Select(c => sheet.Cells[sheet.Dimension.End.Row, c].Value));
                Assert.Single(sheet.Drawings);
            }
        }

        [Fact]
        public void A_share_file_reopens_the_evaluation_of_its_process()
        {
            var file = Path.Combine(DataDir, "share.ini");
            var share = new ProgramEvaluationShareConfig();
            share.SearchConfig.Mc.CopyFrom(Mc);
            share.SearchConfig.ProcessBeginDate = Begin;
            share.SearchConfig.BeginDate = Begin.Date;
            share.SearchConfig.EndDate = Begin.Date;
            Assert.True(share.Write(file));

            var read = Plugin.ReadShareConfig(ProgramEvaluationShareConfig.GUID, file);
            Assert.Null(Plugin.ReadShareConfig(Guid.Empty.ToString(), file));
            string total = null;
            Play(() => Plugin.OpenFronShareConfig(read), (Scored, f => { total = Named<Label>(f, "lblTotalScore").Text; f.Close(); }));
            Assert.Equal("51", total);
        }
    }
}
