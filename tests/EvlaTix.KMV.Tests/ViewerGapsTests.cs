using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using EvlaTix.KMV.Controls;
using EvlaTix.KMV.DataSources;
using EvlaTix.KMLib;
using EvlaTix.KMLib.CutResults;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Work;
using EvlaTix.KMV.Forms;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using Steema.TeeChart.Styles;
using Xunit;

namespace EvlaTix.KMV.Tests
{
    /// <summary>The viewer's own lines restored once what they call was there: the weld leg length lines, the tool management screen, the attributes' share dialog, the history menu's entries</summary>
    public class ViewerGapsTests : IClassFixture<ServerFixture>
    {
        readonly ServerFixture Fx;

        public ViewerGapsTests(ServerFixture fx)
        {
            Fx = fx;
        }

        static object Member(object target, string name) =>
            target.GetType().GetField(name, BindingFlags.Instance | BindingFlags.NonPublic)?.GetValue(target)
            ?? target.GetType().GetProperty(name, BindingFlags.Instance | BindingFlags.NonPublic).GetValue(target);

        [Fact]
        public void A_welding_search_of_one_welder_draws_the_leg_length_lines_of_its_wire()
        {
            Fx.Start();
            HistoryDataSearchTests.ShowMainForm();
            var condition = new LatestWeldingConditionSearchCondition
            {
                FromDate = new DateTime(2026, 11, 1), ToDate = new DateTime(2026, 11, 30),
                McIdFilterEnabled = true, SelectedMcIdList = new List<string> { "mc-003" },
            };
            var form = new HistoryDataSearchForm();
            form.ResetConditions();
            form.InitTypeAndCondition(MessageType.WeldingCondition, condition);
            form.Init(true);
            form.MdiParent = Program.MainForm;
            form.Show();
            form.BeginSearch();
            // The scatter graph of the two welds: speed over current
            var config = (HistoryDataSearchGraphConfig)Member(form.graph, "Config");
            config.GraphType = GraphType.Point;
            config.XInfo = config.XInfos.Single(x => x.ColumnName == "WeldSpeed");
            config.YInfoList = new List<GraphItemInfo> { config.YInfos.Single(x => x.ColumnName == "WeldCurrent") };
            form.graph.Draw();

            // mc-003's wire (1.2 mm, solid, CO2, 15 mm) melts 0.2 × I + 0.0002 × I² g/min
            Assert.Equal((0.2, 0.0002), (form.WeldingCoefficient.A, form.WeldingCoefficient.B));
            var chart = (Steema.TeeChart.TChart)Member(form.graph, "graph");
            var series = chart.Series.Cast<Series>().ToList();
            // One line a leg length of 3 to 14 mm, each captioned at its top
            var captions = Enumerable.Range(3, 12).Select(x => string.Format(Program.ResStr.Get("CuttingCondGraphCtrl", 25), x, x)).ToList();
            var labels = series.Where(x => captions.Contains(x.Title)).ToList();
            Assert.Equal(captions, labels.Select(x => x.Title));
            // The 6 mm line: area 6 × 6 / 2 = 18 mm², so speed = melting rate / 0.00785 g/mm³ / (18 mm² × 10) = rate / 1.413,
            // from 200 A at 48 g/min: 33.97 cm/min
            var line = series[series.IndexOf(labels[3]) - 1];
            Assert.Equal(101, line.Count);
            for (int i = 0; i < line.Count; i++)
            {
                var current = line.YValues[i];
                Assert.Equal((0.2 * current + 0.0002 * current * current) / 1.413, line.XValues[i], 6);
            }
            Assert.Equal(chart.Axes.Left.Maximum, line.YValues[0], 6);
            Assert.Equal((line.XValues[0], line.YValues[0]), (labels[3].XValues[0], labels[3].YValues[0]));
            form.Close();
        }

        [Fact]
        public void The_cut_results_tool_list_item_opens_the_tool_management_screen_with_the_machines_tools_and_sends_a_renamed_tool()
        {
            Fx.Start();
            HistoryDataSearchTests.ShowMainForm();
            var mc = MachineInfo.FromInfoKey(Program.Service.GetAllMcInfosAndFullAccessMcIds().myCompany.Single(x => x.McId == "mc-001"));
            Ralvero.Common.Data.Skin.ProgressDisable(() => KMVL.Program.Viewer.ShowCutResultForm(mc, new DateTime(2026, 11, 2, 8, 0, 0)));
            var cut = Application.OpenForms.OfType<CutResultForm>().Last();
            Application.DoEvents();
            CutResultTests.Field<ToolStripMenuItem>(cut, "tsmToolList").PerformClick();

            var form = Application.OpenForms.OfType<ToolsEditForm>().Single();
            Assert.Equal(Program.MainForm, form.MdiParent);
            // The tools of the machine's settings folder on the server, now its edited tool data
            var grid = form.toolsEditor.Controls.Find("dgvTools", true).OfType<DataGridView>().Single();
            Assert.Equal(new[] { "End mill D10", "Drill D8", "Face mill D50" }, grid.Rows.Cast<DataGridViewRow>().Select(x => (string)x.Cells[1].Value));
            Assert.True(Program.DbManager.ReadTools("mc-001", out var tools));
            Assert.Equal(new[] { 1, 2, 5 }, tools.GetPathTools(0).Keys);
            // T2 renamed in its cell as the user types it, then «Save and send»: the server's tool data holds the name
            grid.CurrentCell = grid[1, 1];
            grid.BeginEdit(true);
            grid.EditingControl.Text = "Drill D8 long";
            grid.EndEdit();
            form.btnSave.PerformClick();
            var server = new EvlaTix.KMLib.ToolRelated.Tools();
            Assert.True(server.Read(System.IO.Path.Combine(Fx.Root, "server", "files", "mc-001", "Config", "Tools.ini")));
            Assert.Equal(new[] { "End mill D10", "Drill D8 long", "Face mill D50" }, server.GetPathTools(0).Values.Select(x => x.Name));
            form.Close();
            cut.Close();
        }
    
        [Fact]
        public void A_chips_change_rows_menu_opens_the_cut_result_of_the_process_it_happened_in()
        {
            Fx.Start();
            HistoryDataSearchTests.ShowMainForm();
            // A chips change row of the history (the stand-in has no chips change search): the tool changed on mc-001 at 11/03 12:00
            var row = new EvlaTix.KMVL.DataColumns.CuttingChipsChangeColumns { McId = "mc-001", Date = new DateTime(2026, 11, 3, 12, 0, 0), ProgramName = "O1000" };
            var menu = new HistoryDataMenu { TargetMessage = MessageType.CuttingChipsChange, TargetValue = row, AllMcs = Program.DbManager.GetMcList(false, true, false, false, true) };
            var items = (List<KmSelectFormItem<System.Action>>)typeof(HistoryDataMenu).GetMethod("MessageActions", BindingFlags.Instance | BindingFlags.NonPublic)
                .Invoke(menu, new object[] { MessageType.CuttingChipsChange });
            Ralvero.Common.Data.Skin.ProgressDisable(() => items.Single(x => x.Name == Program.ResStr.Get("HistoryDataMenu", 1)).Value());

            // The change at 11/03 12:00 fell in the process begun 11/02 08:00 (the next began 11/10)
            var cut = Application.OpenForms.OfType<CutResultForm>().Last();
            var seq = (CutResultSeq)typeof(CutResultForm).GetProperty("Seq", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(cut);
            Assert.Equal(("mc-001", new DateTime(2026, 11, 2, 8, 0, 0)), (seq.SelectedMc.McInfo.McId, ((CutResult)seq.SelectedMc.Result).BeginDate));
            cut.Close();
        }
    }
}
