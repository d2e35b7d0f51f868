using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.UI;
using EvlaTix.CalcCutConditionOnHob;
using EvlaTix.KMLib;
using EvlaTix.KMLib.ShareConfigs;
using GalleVio.SqlServerModel;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The hob cutting-condition calculator (part 040) against the stand-in server's cut of mc-001 2026/10/20 08:00
    /// (O4000). Its CalcCutConditionOnHobForm holds the WPF step labels in an ElementHost, which Mono cannot load:
    /// the wizard's calculation (SetConditionCtrl's Next) is followed through CalcHobConditionSeq.
    /// </summary>
    [Collection("Viewer")]
    public class CalcCutConditionOnHobTests : PluginJobTest
    {
        static readonly DateTime Cut = new DateTime(2026, 10, 20, 8, 0, 0);

        public CalcCutConditionOnHobTests()
        {
            Viewer.Setup(x => x.ConfigGraphItem()).Returns(new List<CutResultGraphDisplayItem>());
            Viewer.Setup(x => x.DbManager.WorkMaterials).Returns(new List<GalleVio.WorkMaterial> { new GalleVio.WorkMaterial { No = 3, MaterialCode = "S45C" } });
        }

        [Fact]
        public void The_viewer_loads_the_plugin_and_lists_its_menu_item()
        {
            var dir = Directory.CreateDirectory(Path.Combine(DataDir, "plugins")).FullName;
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "EvlaTix.CalcCutConditionOnHob.dll"), Path.Combine(dir, "EvlaTix.CalcCutConditionOnHob.dll"));
            var mng = new Ralvero.Common.Data.PluginMng();
            mng.Init(dir, "Viewer");
            var item = Assert.Single(Assert.IsAssignableFrom<ViewerPluginBase>(Assert.Single(mng.Plugins)).GetMenuItems());
            mng.Term();
            Assert.Equal((ViewerPlugin.MenuId, "Hob cutting conditions", 5000d), (item.MenuId, item.Text, item.Order));
        }

        /// <summary>
        /// The cut of mc-001 2026/11/25 10:00 (O3000, block 4 from 10:00:01 to 10:00:07, tool 1 of substrate 1,
        /// material S45C), the server's hob expression (Vc = 100 + 20 ap + 0.1 T) and the hob's row of measured conditions,
        /// calculated as SetConditionCtrl's Next does
        /// </summary>
        static CalcHobConditionSeq Calculate(Ralvero.Valvario.KMC.WebService service)
        {
            var seq = new CalcHobConditionSeq { HobExpressionInfos = service.GetAllHobExpressionInfos(), CutterTempInfos = service.GetAllTargetCutterTempInfos() };
            seq.SetCutResult(new DateTime(2026, 11, 25, 10, 0, 0), new MachineInfo { McId = "mc-001", FocusType = "Machining" });
            seq.HobConditions = new List<LatestHobCuttingCondition> { new LatestHobCuttingCondition {
                MainPrgName = "O3000", SubPrgName = "O3000", PrgRow = 4, RoughCuttingCutterTemp = 550, FinishingCuttingCutterTemp = 450,
                RoughCuttingDepthAp = 3, FinishingCuttingDepthAp = 1, MeasFeedRate = 2, MeasRoundFeedRate = 0.5, WorkAxisRev = 30, MeasCutRate = 80 } };
            var path = seq.CurrentCutResult.TargetPathResult;
            // The work axis speed (30 min-1) a hob's cut records
            path.ListTrends[new EvlaTix.KMLib.Work.CutResultTrendInfo(EvlaTix.KMLib.Enums.CutResultTrendType.AxisRev)] = Enumerable.Repeat(30d, 29).ToList();
            var config = new CalcHobConditionConfig { TargetSpan = path.PrgSpans[1], TargetTempInfoNo = 1, Module = 2, R_Ap = 4, R_TargetTemp = 500, F_TargetTemp = 400,
                WorkToothNum = 40, CutterNum = 12, HobThreads = 2, HobOuter = 100 };
            seq.CalcResult(new List<CalcHobConditionConfig> { config });
            return seq;
        }

        [Fact]
        public void The_calculation_gives_the_before_values_of_the_measured_row_and_the_after_values_of_the_hob_expression()
        {
            var seq = Calculate(Service);

            var res = Assert.Single(seq.CalcResults);
            var before = res.BefoFinishChildRes;
            Assert.Equal((450d, 1d, 2d, 0.5, 30d, 80d), (before.CuttingCutterTemp, before.CuttingDepthAp, before.FeedMin, before.FeedRev, before.AxisRev, before.CutRate));
            Assert.True(before.CutTime > 0, before.CutTime.ToString());
            Assert.Equal((550d, 3d, before.CutTime), (res.BefoRoughChildRes.CuttingCutterTemp, res.BefoRoughChildRes.CuttingDepthAp, res.BefoRoughChildRes.CutTime));
            // Finishing after: ap 1 (measured), T 400: Vc = 100 + 20 + 40 = 160 m/min; hob 160000 / (π 100) = 509.30 min-1;
            // work 509.30 * 2 / 40 = 25.46 min-1; feed 0.5 mm/rev kept: 12.73 mm/min; time = before * 2 / 12.73
            var after = res.AftFinishChildRes;
            Assert.Equal((400d, 1d, 160d, 509.30, 0.5, 12.73), (after.CuttingCutterTemp, after.CuttingDepthAp, after.CutRate, Math.Round(after.AxisRev, 2), after.FeedRev, Math.Round(after.FeedMin, 2)));
            Assert.Equal(Math.Round(before.CutTime * 2 / (0.5 * 160000 / (Math.PI * 100) * 2 / 40), 6), Math.Round(after.CutTime, 6));
            // Roughing after: ap 4, T 500: Vc = 100 + 80 + 50 = 230 m/min; hob 230000 / (π 100) = 732.11 min-1
            Assert.Equal((500d, 4d, 230d, 732.11), (res.AftRoughChildRes.CuttingCutterTemp, res.AftRoughChildRes.CuttingDepthAp, res.AftRoughChildRes.CutRate, Math.Round(res.AftRoughChildRes.AxisRev, 2)));
        }

        /// <summary>The wizard's result step, shown in a navigation frame that hands it the sequence as the form's Navigating handler does</summary>
        [Fact]
        public void The_result_step_shows_the_rough_and_finishing_values_before_and_after_and_writes_its_graph_to_Excel()
        {
            var seq = Calculate(Service);
            using (var host = new Form { Width = 1200, Height = 800 })
            {
                var frame = new NavigationFrame { Dock = DockStyle.Fill };
                frame.Navigating += (s, e) => { if (e.Page is IHobCondStepCtrl step) { step.Seq = seq; step.Init(); step.Draw(); } };
                host.Controls.Add(frame);
                host.Show();
                frame.Navigate(new EvlaTix.CalcCutConditionOnHob.Controls.ResultCtrl());
                Application.DoEvents();
                var page = Assert.IsType<EvlaTix.CalcCutConditionOnHob.Controls.ResultCtrl>(frame.CurrentPage);
                var grid = Assert.IsType<DataGridView>(Named<Control>(page, "ctrlFinishResult").Controls[0]);
                var speed = grid.Rows.Cast<DataGridViewRow>().Single(x => (string)x.Cells[0].Value == "Cutting speed [m/min]");
                Assert.Equal(("80.0", "160.0"), ((string)speed.Cells[1].Value, (string)speed.Cells[2].Value));
                // «Output result»: the workbook holds the step's graph on the condition's sheet
                var file = Path.Combine(DataDir, "hob.xlsx");
                Play(() => Click(page, "btnOutResult"), (x => x.GetType().Name == "DialogForm", f =>
                {
                    Find<ComboBox>(f).First(x => x.DropDownStyle == ComboBoxStyle.DropDown).Text = file;
                    Find<Button>(f).First(x => x.Text.Replace("&", "") == "Save").PerformClick();
                }));
                using var book = new OfficeOpenXml.ExcelPackage(new FileInfo(file));
                Assert.Equal("Chart", Assert.Single(book.Workbook.Worksheets.Single().Drawings).Name);
            }
        }

        /// <summary>SetConditionCtrl's Next with a condition left unset: ErrInfoFrm lists what is missing and nothing is calculated</summary>
        [Fact]
        public void A_condition_left_unset_is_refused_with_the_list_of_what_is_missing()
        {
            var seq = Calculate(Service);
            var unset = new CalcHobConditionConfig { TargetSpan = seq.CurrentCutResult.TargetPathResult.PrgSpans[1] };
            (bool Result, Dictionary<int, List<ConfigValueType>> TypeDic) check = default;
            string text = null;
            Play(() => check = seq.CheckCondition(new List<CalcHobConditionConfig> { unset }),
                (f => f is ErrInfoFrm, f => { text = Named<RichTextBox>(f, "txtMsg").Text; f.Close(); }));
            Assert.False(check.Result);
            Assert.Contains(ConfigValueType.Module, check.TypeDic[0]);
            Assert.Equal("Condition 1\n\tChoose a target cutter temperature.\n\tEnter the required values.", text.TrimEnd('\n'));
        }
    }
}
