using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMV.Controls;
using EvlaTix.MachineToolsGroupingPlugin;
using EvlaTix.MachineToolsGroupingPlugin.Ctrls;
using Moq;
using Ralvero.Common.UI;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The machine tool grouping (part 043): opened by its menu item; the machining centres chosen, Update groups
    /// the process ends of the last month (grouping_process_ends.csv, written here with dates before today) by part
    /// number and process, and the load graph stacks each part number's load on the machines it goes to
    /// </summary>
    [Collection("Viewer")]
    public class MachineToolsGroupingTests : PluginJobTest
    {
        public MachineToolsGroupingTests()
        {
            var (mcs, mcIds) = Service.GetAllMcInfosAndFullAccessMcIds(true, true);
            Viewer.Setup(x => x.ServerInfo).Returns(Service.ServerInfo);
            // the plug-in's settings as the viewer reads them at its start (an empty list per machine tool type)
            ViewerPlugin.Config.Validate();
            Viewer.Setup(x => x.DbManager.GetAllMcInfosAndFullAccessMcIds(true, true)).Returns((mcs.ToMachineInfos(), mcIds));
            // The screen is an MDI child in the viewer; here it is shown modal until the test closes it, then disposed
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { f.ShowDialog(); f.Dispose(); });
            string Day(int days) => DateTime.Today.AddDays(-days).ToString("yyyy-MM-ddTHH:mm:ss");
            // no other process ends (those of process_ends.csv count no pieces)
            File.WriteAllLines(Path.Combine(DataDir, "process_ends.csv"), File.ReadAllLines(Path.Combine(DataDir, "process_ends.csv")).Take(1));
            // P30 (plain) and P-30 are one part number: 10 pieces of 300 s on mc-001, 20 of 400 s on mc-002
            File.WriteAllLines(Path.Combine(DataDir, "grouping_process_ends.csv"), new[]
            {
                "# McId,StartDate,WorkPartsNo,WorkPartsName,ProcessName,CommentCount,CutTime,FastFeedTime,OtherTime,EstWorkSizeX,EstWorkSizeY,EstWorkSizeZ",
                $"mc-001,{Day(5)},P30,COVER,Rough,10,2400,300,300,120,80,40",
                $"mc-002,{Day(4)},P-30,COVER,Rough,20,7000,500,500,140,90,50",
                $"mc-002,{Day(3)},P-60,FLANGE,Finish,8,4000,400,400,200,150,100",
                $"mc-001,{Day(40)},P-60,FLANGE,Finish,99,4000,400,400,200,150,100",
            });
        }

        public override void Dispose()
        {
            // A closed screen leaves its chosen machines in the plug-in's shared config: back to none for the next test
            ViewerPlugin.Config.CopyFrom(new Config());
            base.Dispose();
        }

        static System.Action OpenByMenu()
        {
            var item = new ViewerPlugin().GetMenuItems().Single();
            Assert.Equal("Machine tool grouping", item.Text);
            return () => item.Action();
        }

        static void WaitFor(Func<bool> done)
        {
            var until = DateTime.Now.AddSeconds(60);
            while (!done() && DateTime.Now < until) { Application.DoEvents(); System.Threading.Thread.Sleep(10); }
        }

        /// <summary>Chooses machining</summary>
        static CheckableMcSelectCtrl SelectMachining(Form f)
        {
            // the chooser's buttons take clicks a moment after the screen opens: the click is raised as it comes
            var button = Named<Button>(f, "btnSelectMaching");
            typeof(Control).GetMethod("OnClick", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).Invoke(button, new object[] { EventArgs.Empty });
            var mcSelect = Named<CheckableMcSelectCtrl>(f, "ctrlMcSelect");
            WaitFor(() => mcSelect.GetMcInfosFunc != null);
            return mcSelect;
        }

        static void UpdateWithAllMachines(Form f)
        {
            var mcSelect = SelectMachining(f);
            mcSelect.McInfos = mcSelect.GetMcInfosFunc();
            Click(f, "btnUpdate");
            // the grid and the graphs are drawn on the screen's thread after the search
            var grid = Named<DataGridView>(f, "dgvGroupingPartsNumData");
            WaitFor(() => grid.RowCount > 0 && grid.Rows[0].Tag != null);
        }

        static Dictionary<string, GroupingPartsNumData> Rows(Form f) =>
            Named<DataGridView>(f, "dgvGroupingPartsNumData").Rows.Cast<DataGridViewRow>().Select(x => (GroupingPartsNumData)x.Tag)
                .ToDictionary(x => x.PartsNum);

        /// <summary>Each part number's load (h) on mc-001 and mc-002, as the load graph's bars stand</summary>
        static Dictionary<string, List<double>> Loads(Form f) =>
            Find<TChartEx>(Find<ProductionLoadGraphCtrl>(f).Single()).Single().Series.Cast<Steema.TeeChart.Styles.Series>()
                .ToDictionary(x => ((GroupingPartsNumData)x.Tag).PartsNum, x => x.YValues.ToList().Select(v => Math.Round(v, 4)).ToList());

        [Fact]
        public void The_menu_item_opens_the_grouping_of_the_part_numbers_on_the_chosen_machining_centres()
        {
            List<string> machines = null;
            Dictionary<string, GroupingPartsNumData> rows = null;
            Play(OpenByMenu(),
                (Is<Form>(), f =>
                {
                    machines = SelectMachining(f).GetMcInfosFunc().Select(x => x.McId).ToList();
                    UpdateWithAllMachines(f);
                    rows = Rows(f);
                    f.Close();
                }));

            // the welder, the disabled lathe and other companies' machines are no machining centres to choose
            Assert.Equal(new[] { "mc-001", "mc-002" }, machines.OrderBy(x => x));
            // P30 and P-30 grouped: 30 pieces, median 350 s a piece, median size 130 x 85; made on both machines.
            // The P-60 run 40 days ago lies outside the month
            Assert.Equal(new[] { "P-30", "P-60" }, rows.Keys.OrderBy(x => x));
            var p30 = rows["P-30"];
            Assert.Equal(("COVER", "Rough", 30, 350d), (p30.PartsName, p30.ProcessName, p30.ProductionNum, p30.OneProductionProcessTime));
            Assert.Equal((130d, 85d), p30.GetEstimatedWorkSize(MachineToolType.Machining));
            Assert.True(p30.WillProductByMcs["mc-001"] && p30.WillProductByMcs["mc-002"]);
            var p60 = rows["P-60"];
            Assert.Equal((8, 600d), (p60.ProductionNum, p60.OneProductionProcessTime));
            Assert.Equal((false, true), (p60.WillProductByMcs["mc-001"], p60.WillProductByMcs["mc-002"]));
        }

        [Fact]
        public void The_load_graph_spreads_each_part_numbers_pieces_over_its_machines()
        {
            Dictionary<string, List<double>> loads = null, edited = null;
            Play(OpenByMenu(),
                (Is<Form>(), f =>
                {
                    UpdateWithAllMachines(f);
                    loads = Loads(f);
                    // 11 pieces of P-30 instead of 30: 6 on mc-001, 5 on mc-002
                    var grid = Named<DataGridView>(f, "dgvGroupingPartsNumData");
                    var row = grid.Rows.Cast<DataGridViewRow>().Single(x => ((GroupingPartsNumData)x.Tag).PartsNum == "P-30");
                    var cell = row.Cells["clmProductionNum"];
                    cell.Value = "11";
                    // the cell is left: the grid validates it
                    typeof(DataGridView).GetMethod("OnCellValidated", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance)
                        .Invoke(grid, new object[] { new DataGridViewCellEventArgs(cell.ColumnIndex, row.Index) });
                    edited = Loads(f);
                    f.Close();
                }));

            // P-30: 15 pieces x 350 s on each machine; P-60: 8 x 600 s on mc-002 alone
            Assert.Equal(new List<double> { 1.4583, 1.4583 }, loads["P-30"]);
            Assert.Equal(new List<double> { 0, 1.3333 }, loads["P-60"]);
            Assert.Equal(new List<double> { Math.Round(6 * 350 / 3600d, 4), Math.Round(5 * 350 / 3600d, 4) }, edited["P-30"]);
        }

        [Fact]
        public void The_chosen_machines_are_kept_for_the_next_opening()
        {
            List<string> readBack = null;
            Play(OpenByMenu(), (Is<Form>(), f => { UpdateWithAllMachines(f); f.Close(); }));
            Play(OpenByMenu(),
                (Is<Form>(), f =>
                {
                    readBack = SelectMachining(f).McInfos.Select(x => x.McId).ToList();
                    f.Close();
                }));

            Assert.Equal(new[] { "mc-001", "mc-002" }, readBack.OrderBy(x => x));
        }

        [Fact]
        public void Update_without_a_machine_says_to_choose_one_and_searches_nothing()
        {
            string message = null;
            bool gridShown = true;
            Play(OpenByMenu(),
                (Is<Form>(), f => { SelectMachining(f); Click(f, "btnUpdate"); }),
                (IsMessage, box => { message = MessageOf(box); box.Close(); }),
                (Is<Form>(), f => { gridShown = Named<Control>(f, "ctrlMachineToolGrouping").Visible; f.Close(); }));

            Assert.Contains("Select at least one machine.", message);
            Assert.False(gridShown);
        }
    }
}
