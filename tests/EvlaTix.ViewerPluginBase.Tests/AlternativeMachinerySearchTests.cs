using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.AlternativeMachinerySearch;
using EvlaTix.AlternativeMachinerySearch.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMV;
using GalleVio.AzureDb;
using GalleVio.LoadViews;
using Moq;
using OfficeOpenXml;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The alternative machine search (part 045): the machines that can take over a source machine's work (same
    /// machine tool type family, other machines), with each month's running time rate of the aggregates since the
    /// first of the previous month (aggregates.csv, written here), in the grids and in the Excel output
    /// </summary>
    [Collection("Viewer")]
    public class AlternativeMachinerySearchTests : PluginJobTest
    {
        static readonly DateTime ThisMonth = new DateTime(DateTime.Today.Year, DateTime.Today.Month, 1);
        static readonly DateTime LastMonth = ThisMonth.AddMonths(-1);

        public AlternativeMachinerySearchTests()
        {
            Viewer.Setup(x => x.ServerInfo).Returns(Service.ServerInfo);
            Viewer.Setup(x => x.DisableAppMenuIds).Returns(new ReadOnlyCollection<string>(new List<string>()));
            Viewer.Setup(x => x.DocPath).Returns(DataDir);
            // as the viewer: the machines with their strokes, the threshold the server keeps
            Viewer.Setup(x => x.GetMachineInfosAndRefresh()).Returns(() => Service.GetMcInfos(false, true, true, false).ToMachineInfos());
            Viewer.Setup(x => x.GetOperationRateThreshold(OperationRateValueType.AggRate)).Returns(() => Service.GetOperationRateThresholds()[OperationRateValueType.AggRate]);
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { f.ShowDialog(); f.Dispose(); });
            string Day(DateTime d) => d.ToString("yyyy-MM-ddTHH:mm:ss");
            string Agg(string mcId, DateTime from, double runningHours) =>
                $"{mcId},{Day(from)},{Day(from.AddDays(1))},{runningHours * 3600},86400,0,0,0";
            File.WriteAllLines(Path.Combine(DataDir, "aggregates.csv"), new[]
            {
                "# McId,AggregateFrom,AggregateTo,RunningTime,PowerOnTime,CutTime,PauseTime,StopTime",
                Agg("mc-001", LastMonth, 12),
                Agg("mc-002", LastMonth, 20),
                Agg("mc-002", ThisMonth, 6),
                Agg("mc-001", LastMonth.AddMonths(-2), 24),
            });
        }

        static System.Action OpenByMenu()
        {
            var item = new ViewerPlugin().GetMenuItems().Single();
            Assert.Equal("Alternative machine search", item.Text);
            return () => item.Action();
        }

        static void WaitFor(Func<bool> done)
        {
            var until = DateTime.Now.AddSeconds(60);
            while (!done() && DateTime.Now < until) { Application.DoEvents(); System.Threading.Thread.Sleep(10); }
        }

        /// <summary>Picks the source machine in the chooser's dialog</summary>
        static (Func<Form, bool>, Action<Form>) PickSource(string name) => (Is<KmSelectForm<MachineInfo>>(), f =>
        {
            var list = Find<ListBox>(f).First();
            list.SelectedIndex = list.Items.Cast<object>().ToList().FindIndex(x => x.ToString().Contains(name));
            Find<Button>(f).First(b => b.Tag is Ralvero.Common.UI.MsgBoxButtons t && t == Ralvero.Common.UI.MsgBoxButtons.OK).PerformClick();
        });

        static void OpenChooser(Form f) => Find<Button>(Named<Control>(f, "chkMcSelect")).Single(x => x.Text == "...").PerformClick();

        static DataGridView Grid(Form f, string name) => Find<DataGridView>(Named<McInfoGrid>(f, name)).Single();

        /// <summary>Each row: the machine id and its rates of the last and this month (null: none)</summary>
        static List<(string, double?, double?)> Rates(Form f, string name) =>
            Grid(f, name).Rows.Cast<DataGridViewRow>().Select(r => ((string)r.Cells["McId"].Value,
                Round(r.Cells["AggRate" + LastMonth.ToString("yyyyMM")].Value), Round(r.Cells["AggRate" + ThisMonth.ToString("yyyyMM")].Value))).ToList();

        static double? Round(object v) => v is double d ? Math.Round(d, 4) : (double?)null;

        static void WaitDrawn(Form f) => WaitFor(() => Grid(f, "mcInfoSrcView").RowCount > 0);

        [Fact]
        public void The_menu_item_opens_the_search_and_a_search_lists_the_other_machining_machines_with_their_rates()
        {
            List<(string, double?, double?)> src = null, dest = null, sameType = null;
            Color red = Color.Empty, green = Color.Empty;
            Play(OpenByMenu(),
                (Is<SearchForm>(), OpenChooser),
                PickSource("MC-1 Vertical center"),
                (Is<SearchForm>(), f =>
                {
                    Click(f, "btnSearch");
                    WaitDrawn(f);
                    src = Rates(f, "mcInfoSrcView");
                    dest = Rates(f, "mcInfoDestView");
                    var rows = Grid(f, "mcInfoDestView").Rows.Cast<DataGridViewRow>().ToList();
                    red = rows.Single(x => (string)x.Cells["McId"].Value == "mc-002").Cells["AggRate" + ThisMonth.ToString("yyyyMM")].Style.BackColor;
                    green = rows.Single(x => (string)x.Cells["McId"].Value == "mc-002").Cells["AggRate" + LastMonth.ToString("yyyyMM")].Style.BackColor;
                    // only the machines of the same machine type as mc-001 (VMC; mc-002 is an HMC)
                    Named<CheckBox>(f, "chkMcTypeMatch").Checked = true;
                    sameType = Rates(f, "mcInfoDestView");
                    f.Close();
                }));

            // mc-001 ran 12 h of its day last month; the run three months ago lies before the window
            Assert.Equal(new[] { ("mc-001", (double?)0.5, (double?)null) }, src);
            // the other machining centre (the welder, the disabled lathe and other companies' machines are none): 20 h, then 6 h of its day
            Assert.Equal(new[] { ("mc-002", (double?)0.8333, (double?)0.25) }, dest);
            Assert.Equal((Color.FromArgb(255, 120, 120), Color.FromArgb(146, 208, 80)), (red, green));
            Assert.Empty(sameType);
        }

        [Fact]
        public void A_machine_screen_opens_the_search_for_its_machine_unless_the_menu_is_disabled()
        {
            List<(string, double?, double?)> dest = null;
            var plugin = new ViewerPlugin();
            Assert.True(plugin.SearchAlternativeMcSupport);
            Play(() => plugin.ShowSearchAlternativeMcForm("mc-002"),
                (Is<SearchForm>(), f => { WaitDrawn(f); dest = Rates(f, "mcInfoDestView"); f.Close(); }));
            // searched as the screen opens: mc-002's alternatives
            Assert.Equal(new[] { ("mc-001", (double?)0.5, (double?)null) }, dest);

            Viewer.Setup(x => x.DisableAppMenuIds).Returns(new ReadOnlyCollection<string>(new List<string> { ViewerPlugin.MenuId }));
            Assert.False(plugin.SearchAlternativeMcSupport);
            plugin.ShowSearchAlternativeMcForm("mc-001");
            Viewer.Verify(x => x.AddChildForm(It.IsAny<Form>()), Times.Once());
        }

        [Fact]
        public void Excel_output_writes_the_source_and_the_alternatives_with_their_rates()
        {
            var file = Path.Combine(DataDir, "alternatives.xlsx");
            Play(() => new ViewerPlugin().ShowSearchAlternativeMcForm("mc-001"),
                (Is<SearchForm>(), f => { WaitDrawn(f); Click(f, "btnSearch"); Click(f, "btnOutToExcel"); }),
                (x => x.GetType().FullName.Contains("CommonDialog"), f =>
                {
                    Find<ComboBox>(f).First(x => x.DropDownStyle == ComboBoxStyle.DropDown).Text = file;
                    Find<Button>(f).First(x => x.Text.Replace("&", "") == "Save").PerformClick();
                }),
                (Is<SearchForm>(), f => f.Close()));

            using (var book = new ExcelPackage(new FileInfo(file)))
            {
                var sheet = book.Workbook.Worksheets.First();
                string Text(int r, int c) => sheet.Cells[r, c].Value?.ToString() ?? "";
                Assert.Equal(("Alternative machine search result", "Machine ID", "mc-001"), (Text(1, 1), Text(2, 1), Text(3, 1)));
                Assert.Equal("Alternative machines", Text(5, 1));
                var rateColumn = Enumerable.Range(1, sheet.Dimension.End.Column).Single(c => Text(6, c) == LastMonth.ToString("yyyy/MM") + " running rate");
                Assert.Equal((0.5, "0.0%"), ((double)sheet.Cells[3, rateColumn].Value, sheet.Cells[3, rateColumn].Style.Numberformat.Format));
                Assert.Equal(("mc-002", 0.8333), (Text(7, 1), Math.Round((double)sheet.Cells[7, rateColumn].Value, 4)));
                Assert.Equal(7, sheet.Dimension.End.Row);
            }
        }

        [Fact]
        public void A_double_click_on_an_alternative_shows_its_load_of_the_last_two_weeks()
        {
            Play(() => new ViewerPlugin().ShowSearchAlternativeMcForm("mc-001"),
                (Is<SearchForm>(), f =>
                {
                    WaitDrawn(f);
                    var grid = Grid(f, "mcInfoDestView");
                    grid.CurrentCell = grid.Rows.Cast<DataGridViewRow>().Single(x => (string)x.Cells["McId"].Value == "mc-002").Cells[0];
                    typeof(DataGridView).GetMethod("OnCellMouseDoubleClick", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance)
                        .Invoke(grid, new object[] { new DataGridViewCellMouseEventArgs(0, grid.CurrentRow.Index, 1, 1, new MouseEventArgs(MouseButtons.Left, 2, 1, 1, 0)) });
                    f.Close();
                }));

            Viewer.Verify(x => x.ShowLoadResultForm(It.Is<MachineInfo>(m => m.McId == "mc-002"), LoadGraphType.Both,
                DateTime.Today.AddDays(-14), DateTime.Today, LoadAggregateType.Day));
        }

        [Fact]
        public void A_search_without_a_source_machine_says_to_choose_one()
        {
            string message = null;
            Play(OpenByMenu(),
                (Is<SearchForm>(), f => Click(f, "btnSearch")),
                (IsMessage, box => { message = MessageOf(box); box.Close(); }),
                (Is<SearchForm>(), f => f.Close()));

            Assert.Contains("Select the source machine.", message);
        }
    }
}
