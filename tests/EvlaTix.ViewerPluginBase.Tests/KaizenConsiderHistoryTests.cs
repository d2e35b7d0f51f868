using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KaizenConsiderHistoryPlugin;
using EvlaTix.KaizenConsiderHistoryPlugin.Forms;
using EvlaTix.KMLib;
using GalleVio.AzureDb.SearchConditions;
using Moq;
using OfficeOpenXml;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>The Kaizen consideration history (part 015): opened through the viewer's hook on the stand-in's consideration results</summary>
    [Collection("Viewer")]
    public class KaizenConsiderHistoryTests : PluginJobTest
    {
        readonly string DocDir = Path.Combine(Path.GetTempPath(), "vpb-kch-" + Guid.NewGuid().ToString("N"));

        public KaizenConsiderHistoryTests()
        {
            Directory.CreateDirectory(DocDir);
            var (mcs, mcIds) = Service.GetAllMcInfosAndFullAccessMcIds(true, false);
            Viewer.Setup(x => x.ServerInfo).Returns(() => Service.ServerInfo);
            Viewer.Setup(x => x.DisableAppMenuIds).Returns(new ReadOnlyCollection<string>(new List<string>()));
            Viewer.Setup(x => x.DbManager.GetAllMcInfosAndFullAccessMcIds(true, false)).Returns((mcs.ToMachineInfos(), mcIds));
            Viewer.Setup(x => x.DocPath).Returns(DocDir);
            // The history is an MDI child in the viewer; here it is shown modal until the test closes it
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { f.ShowDialog(); f.Dispose(); });
            ((Config)new KaizenConsiderHistoryPlugin.ViewerPlugin().GetConfig()).CopyFrom(new Config());
        }

        public override void Dispose()
        {
            base.Dispose();
            if (Directory.Exists(DocDir)) Directory.Delete(DocDir, true);
        }

        /// <summary>Opens the history as the viewer's screens do, through the hook, for the machines given</summary>
        static System.Action OpenByHook(params string[] mcIds)
        {
            var plugin = new KaizenConsiderHistoryPlugin.ViewerPlugin();
            Assert.True(plugin.KaizenConsiderHistoryMenuEnabled);
            Assert.Equal("Kaizen consideration history", plugin.GetMenuItems().Single().Text);
            return () => plugin.ShowKaizenConsiderHistoryForm(new KaizenConsiderResultSearchCondition { SelectedMcIdList = mcIds.ToList() });
        }

        static Func<Form, bool> Drawn => f => f is KaizenConsiderHistoryForm && Named<Panel>(f, "pnlContent").Visible;

        static List<KaizenConsiderResultColumns> Rows(Form f) =>
            Find<DataGridView>(f).Single().Rows.Cast<DataGridViewRow>().Select(x => (KaizenConsiderResultColumns)x.DataBoundItem).ToList();

        [Fact]
        public void The_hook_shows_the_machines_results_newest_first_and_the_running_total_of_the_applied_ones()
        {
            List<KaizenConsiderResultColumns> rows = null;
            double[] totals = null;
            Play(OpenByHook("mc-001", "mc-002"),
                (Drawn, f =>
                {
                    rows = Rows(f);
                    var chart = Find<Steema.TeeChart.TChart>(f).Single();
                    totals = Enumerable.Range(0, chart.Series.Last().Count).Select(i => chart.Series.Last().YValues[i]).ToArray();
                    f.Close();
                }));

            Assert.Equal(new[] { "kc-4", "kc-3", "kc-1", "kc-2" }.OrderBy(x => x), rows.Select(x => x.Id).OrderBy(x => x));
            Assert.Equal("kc-4", rows.First().Id);
            Assert.Equal(new[] { "Not applicable", "Yes" }, new[] { rows[0].ConsiderResultTypeStr, rows[1].IsLatestResultStr });
            Assert.Equal(new[] { 3.5, 6.5 }, totals);
        }

        [Fact]
        public void Excel_output_writes_the_table_and_the_graph_values_with_their_chart()
        {
            Play(OpenByHook("mc-001"),
                (Drawn, f => Click(f, "btnOutputExcel")),
                (f => f.GetType().FullName.Contains("CommonDialog"), f => Find<Button>(f).First(x => x.Text.Replace("&", "") == "Save").PerformClick()),
                (Drawn, f => f.Close()));

            using (var book = new ExcelPackage(new FileInfo(Directory.GetFiles(DocDir, "*.xlsx").Single())))
            {
                var table = book.Workbook.Worksheets["KaizenConsiderationHistory"];
                var graph = book.Workbook.Worksheets["GraphData"];
                Assert.Single(table.Drawings);
                Assert.Equal("Cumulative improvement [min]", graph.Cells[1, 7].Value);
                Assert.Equal(new object[] { 3.5, 6.5 }, new[] { graph.Cells[2, 7].Value, graph.Cells[3, 7].Value });
                Assert.Equal("Consideration date", table.Cells[33, 1].Value);
            }
        }

        [Fact]
        public void Update_without_a_machine_warns_instead_of_searching()
        {
            string message = null;
            Play(OpenByHook("mc-001"),
                (Drawn, f =>
                {
                    Named<EvlaTix.KMV.Controls.CheckableMcSelectCtrl>(f, "ctrlMcSelect").McInfos = new List<MachineInfo>();
                    Click(f, "btnUpdate");
                }),
                (IsMessage, f => { message = string.Join(" ", Find<Control>(f).Select(x => x.Text)); ((IMsgBoxForm)f).ClickFirstButton(); }),
                (Drawn, f => f.Close()));

            Assert.Contains("Select at least one machine.", message);
        }
    }
}
