using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.DataSearchs;
using EvlaTix.WelderProductivityPlugin;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.OperationRates;
using Moq;
using OfficeOpenXml;
using OfficeOpenXml.Drawing.Chart;
using Ralvero.Common.UI;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The welder productivity (part 092): the welding robots mc-201 and mc-202 (added to the stand-in's machines here) and
    /// their process ends of welder_process_ends.csv (times in minutes), grouped per robot, part and process
    /// </summary>
    [Collection("Viewer")]
    public class WelderProductivityTests : PluginJobTest
    {
        AlarmSearchCondition alarmCondition;

        public WelderProductivityTests() : base(dir => File.AppendAllLines(Path.Combine(dir, "machines.csv"), new[]
        {
            "mc-201,Weld robot 1,Japan,Sample Works,Nagoya,B3,Line R,溶接ロボット,Robot,false",
            "mc-202,Weld robot 2,Japan,Sample Works,Nagoya,B3,Line R,溶接ロボット,Robot,false",
        }))
        {
            Viewer.Setup(x => x.ServerInfo).Returns(Service.ServerInfo);
            Viewer.Setup(x => x.DisableAppMenuIds).Returns(new ReadOnlyCollection<string>(new List<string>()));
            Viewer.Setup(x => x.GetMachineInfosAndRefresh()).Returns(() => Service.GetMcInfos().ToMachineInfos());
            Viewer.Setup(x => x.GetOperationRateThreshold(It.IsAny<OperationRateValueType>())).Returns(new OperationRateThreshold());
            Viewer.Setup(x => x.ShowAlarmHistoryForm(It.IsAny<AlarmSearchCondition>())).Callback<AlarmSearchCondition>(x => alarmCondition = x);
            // The screen is an MDI child in the viewer; here it is shown modal until the test closes it
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { f.ShowDialog(); f.Dispose(); });
            var config = ViewerPlugin.Config.WelderProductivity;
            (config.FromDate, config.ToDate, config.McIds) = (new DateTime(2026, 12, 1), new DateTime(2026, 12, 4), new List<string> { "mc-201", "mc-202" });
        }

        public override void Dispose()
        {
            ViewerPlugin.Config.WelderProductivity.CopyFrom(new WelderProductivityConfig());
            base.Dispose();
        }

        static System.Action OpenByMenu()
        {
            var item = new ViewerPlugin().GetMenuItems().Single();
            Assert.Equal("Welder productivity", item.Text);
            return () => item.Action();
        }

        static List<string> Column(Form f, string property) =>
            Named<DataGridView>(f, "dgv").Rows.Cast<DataGridViewRow>().Select(r => r.Cells["clm" + property].FormattedValue.ToString()).ToList();

        [Fact]
        public void The_menu_item_opens_the_screen_whose_search_averages_each_robots_part_and_process()
        {
            List<string> parts = null, counts = null, averages = null, welds = null, sums = null;
            Play(OpenByMenu(),
                (Is<WelderProductivityForm>(), f =>
                {
                    Click(f, "btnSearch");
                    (parts, counts, averages) = (Column(f, "PartsNo"), Column(f, "Count"), Column(f, "CycleTimeAvg"));
                    (welds, sums) = (Column(f, "CycleTimeWeld"), Column(f, "CycleTimeSum"));
                    f.Close();
                }));

            // sorted by the total cycle time, largest first
            Assert.Equal(new[] { "FR-10", "BR-30", "CV-20" }, parts);
            Assert.Equal(new[] { "2", "1", "1" }, counts);
            Assert.Equal(new[] { "11.0", "8.0", "5.0" }, averages);
            Assert.Equal(new[] { "6.5", "5.0", "3.0" }, welds);
            Assert.Equal(new[] { "22.0", "8.0", "5.0" }, sums);
        }

        [Fact]
        public void Excel_output_writes_the_summary_and_a_sheet_with_the_pie_of_each_result()
        {
            var file = Path.Combine(DataDir, "welders.xlsx");
            Play(OpenByMenu(),
                (Is<WelderProductivityForm>(), f => { Click(f, "btnSearch"); Click(f, "btnExcel"); }),
                (f => f.GetType().FullName.Contains("CommonDialog"), f =>
                {
                    Find<ComboBox>(f).First(x => x.DropDownStyle == ComboBoxStyle.DropDown).Text = file;
                    Find<Button>(f).First(x => x.Text.Replace("&", "") == "Save").PerformClick();
                }),
                (Is<WelderProductivityForm>(), f => f.Close()));

            using (var book = new ExcelPackage(new FileInfo(file)))
            {
                var sheets = book.Workbook.Worksheets;
                Assert.Equal(new[] { "Summary", "FR-10_Weld-A", "BR-30_Weld-C", "CV-20_Weld-B" }, sheets.Select(x => x.Name));
                var summary = sheets["Summary"];
                var headers = Enumerable.Range(1, summary.Dimension.End.Column).Select(c => summary.Cells[1, c].Text).ToList();
                Assert.Equal(11d, summary.Cells[2, headers.IndexOf("Average cycle time [min]") + 1].Value);
                // the air cut F4 share of the running time: (0.5 + 1.5) / (10 + 12)
                Assert.Equal(2 / 22d, (double)summary.Cells[2, headers.IndexOf("Air cut F4 rate") + 1].Value, 6);
                var sheet = sheets["FR-10_Weld-A"];
                Assert.Equal("Weld robot 1", sheet.Cells[2, 6].Value);
                Assert.IsAssignableFrom<ExcelPieChart>(sheet.Drawings["Pie"]);
                // the runs in start order, each with its running time
                var running = Enumerable.Range(1, 10).First(c => sheet.Cells[25, c].Text == "Running time [min]");
                Assert.Equal(new object[] { 10d, 12d }, new[] { 26, 27 }.Select(r => sheet.Cells[r, running].Value));
            }
        }

        [Fact]
        public void The_operating_status_hook_opens_the_robots_results_and_a_row_shows_its_alarm_history()
        {
            List<string> parts = null;
            Play(() => new ViewerPlugin().ShowWelderProductivityForm("mc-202", new DateTime(2026, 12, 1), new DateTime(2026, 12, 31)),
                (f => f is WelderProductivityForm && Named<DataGridView>(f, "dgv").Rows.Count > 0, f =>
                {
                    parts = Column(f, "PartsNo");
                    var dgv = Named<DataGridView>(f, "dgv");
                    dgv.GetType().GetMethod("OnCellDoubleClick", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance)
                        .Invoke(dgv, new object[] { new DataGridViewCellEventArgs(0, 0) });
                    f.Close();
                }));

            Assert.Equal(new[] { "BR-30" }, parts);
            Assert.Equal(new[] { "mc-202" }, alarmCondition.SelectedMcIdList);
            Assert.Equal(new[] { "BR-30", "Weld-C" }, alarmCondition.SelectedWorkPartsNoList.Concat(alarmCondition.SelectedProcessNameList));
            Assert.Equal(new DateTime(2026, 12, 31), alarmCondition.ToDate);
        }

        [Fact]
        public void The_data_search_gives_the_summary_cells_of_its_conditions()
        {
            List<CellInfo> cells;
            using (var seq = new ViewerPlugin().NewDataSearchSeq(DataSearchType.溶接生産性ビュー))
            {
                ((WelderProductivityConfig)seq.Config).McIds = new List<string> { "mc-201" };
                seq.ValidateAll();
                cells = seq.CreateData();
            }
            string Cell(int row, int col) => cells.FirstOrDefault(x => x.Row == row && x.Col == col)?.Value?.ToString();
            var machine = cells.Single(x => x.Row == 1 && (string)x.Value == "Machine").Col;
            Assert.Equal(new[] { "Weld robot 1", "Weld robot 1", null }, new[] { 2, 3, 4 }.Select(r => Cell(r, machine)));
            Assert.Null(new ViewerPlugin().NewDataSearchSeq(DataSearchType.McImprove));
        }

        [Fact]
        public void A_search_without_welders_says_to_select_them()
        {
            string message = null;
            ViewerPlugin.Config.WelderProductivity.McIds = new List<string>();
            Play(OpenByMenu(),
                (Is<WelderProductivityForm>(), f => Click(f, "btnSearch")),
                (IsMessage, f => { message = MessageOf(f); ((IMsgBoxForm)f).ClickFirstButton(); }),
                (Is<WelderProductivityForm>(), f => f.Close()));

            Assert.Contains("Select the welders.", message);
        }
    }
}
