using System;
using System.IO;
using System.Linq;
using System.Threading;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.ToolMakerShareAnalyze;
using EvlaTix.ToolMakerShareAnalyze.Forms;
using Moq;
using OfficeOpenXml;
using Ralvero.Common.UI;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The tool maker share (part 041): opened by its menu item, each tool category's makers' shares among the tools of
    /// the chosen user's machines (the stand-in's logger_tools.csv), searched again for another target, the tools
    /// written to an .xlsm workbook
    /// </summary>
    [Collection("Viewer")]
    public class ToolMakerShareAnalyzeTests : PluginJobTest
    {
        readonly ToolInfos Tools = new ToolInfos();

        public ToolMakerShareAnalyzeTests()
        {
            Viewer.Setup(x => x.ServerInfo).Returns(() => Service.ServerInfo);
            Viewer.Setup(x => x.GetMachineInfosAndRefresh()).Returns(() => Service.GetMcInfos(false, true, true, false).ToMachineInfos());
            Viewer.Setup(x => x.DbManager.ToolInfos).Returns(Tools);
            Viewer.Setup(x => x.DbManager.RefreshToolInfos()).Callback(() => Tools.GetFromServer(Service));
            Viewer.Setup(x => x.DocPath).Returns(DataDir);
            // The screen is an MDI child in the viewer; here it is shown modal until the test closes it
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { f.ShowDialog(); f.Dispose(); });
        }

        public override void Dispose()
        {
            // the closed screen keeps its target and switches in the plug-in's settings
            ViewerPlugin.Config.Clear();
            base.Dispose();
        }

        static System.Action OpenByMenu()
        {
            var item = new ViewerPlugin().GetMenuItems().Single();
            Assert.Equal(("EvlaTix.ToolMakerShareAnalyzeToolMakerShareAnalyzeMenu", "Tool maker share"), (item.MenuId, item.Text));
            return () => item.Action();
        }

        /// <summary>Lets the screen's work on other threads come back until done (at most 60 s)</summary>
        static void WaitFor(Func<bool> done)
        {
            var until = DateTime.Now.AddSeconds(60);
            while (!done() && DateTime.Now < until)
            {
                Application.DoEvents();
                Thread.Sleep(50);
            }
            Assert.True(done(), "not done in 60 s");
        }

        static DataGridView Grid(Form form) => Named<DataGridView>(form, "dgv");

        /// <summary>The shown rows: category, its makers' tool counts in the bar's order, the bar's tooltip</summary>
        static string[] Shares(Form form) => Grid(form).Rows.Cast<DataGridViewRow>().Where(x => x.Visible)
            .Select(x => x.Cells[0].Value + ": " + string.Join(",", x.Cells[2].AsMultiHBarChart().ChartValues) + " | " + x.Cells[2].ToolTipText.Replace("\n", "; ")).ToArray();

        static string[] Legend(Form form) => Named<LegendView>(form, "legendView").Items.Select(x => x.Name).ToArray();

        /// <summary>Waits for the search the screen runs when it loads</summary>
        static void Loaded(Form form) => WaitFor(() => form.Enabled && Grid(form).RowCount > 0);

        [Fact]
        public void The_menu_item_opens_the_share_of_the_users_machines_tools_by_major_category()
        {
            string[] targets = null, shares = null, legend = null;
            Play(OpenByMenu(),
                (Is<ShareGraphForm>(), f =>
                {
                    Loaded(f);
                    var cbo = Named<ComboBox>(f, "cboTargetUser");
                    targets = cbo.Items.Cast<object>().Select(x => x.ToString() + (cbo.SelectedItem == x ? "*" : "")).ToArray();
                    shares = Shares(f);
                    legend = Legend(f);
                    f.Close();
                }));

            // admin registered mc-001, operator mc-002 to mc-005: admin's machines are searched first
            Assert.Equal(new[] { "All machines", "Sample Works*", "Sample Works" }, targets);
            // the other (9) and unknown (7) makers left out: the drills show maker 1's alone
            Assert.Equal(new[]
            {
                "End mill: 2,1,1 | Sample Tools 50%; Other Tools 25%; Mikawa Tool 25%",
                "Drill: 0,1,0 | Other Tools 100%",
            }, shares);
            Assert.Equal(new[] { "Sample Tools", "Other Tools", "Mikawa Tool" }, legend);
        }

        [Fact]
        public void Update_searches_the_picked_target_and_shows_other_and_unknown_makers_when_included()
        {
            string[] shares = null, legend = null;
            Play(OpenByMenu(),
                (Is<ShareGraphForm>(), f =>
                {
                    Loaded(f);
                    Named<ComboBox>(f, "cboTargetUser").SelectedIndex = 0;
                    Named<BoolBox>(f, "bolOtherEnabled").Value = true;
                    Click(f, "btnUpdate");
                    WaitFor(() => Grid(f).RowCount == 3);
                    shares = Shares(f);
                    legend = Legend(f);
                    f.Close();
                }));

            Assert.Equal(new[]
            {
                "End mill: 2,2,1,0,0 | Sample Tools 40%; Other Tools 40%; Mikawa Tool 20%",
                "Drill: 1,1,0,1,1 | Sample Tools 25%; Other Tools 25%; Others 25%; Unknown 25%",
                "Tap: 0,0,1,0,0 | Mikawa Tool 100%",
            }, shares);
            Assert.Equal(new[] { "Sample Tools", "Other Tools", "Mikawa Tool", "Others", "Unknown" }, legend);
        }

        [Fact]
        public void Minor_categories_redraw_the_last_search_a_row_a_subcategory_under_its_spanned_category()
        {
            string[] rows = null;
            int spanned = 0;
            Play(OpenByMenu(),
                (Is<ShareGraphForm>(), f =>
                {
                    Loaded(f);
                    // a new search would find no tools
                    File.WriteAllText(Path.Combine(DataDir, "logger_tools.csv"), "# no tools\n");
                    Named<BoolBox>(f, "bolMajorCategoryEnabled").Value = false;
                    WaitFor(() => Grid(f).RowCount == 3);
                    rows = Grid(f).Rows.Cast<DataGridViewRow>().Select(x => $"{x.Cells[0].Value}/{x.Cells[1].Value}: {string.Join(",", x.Cells[2].AsMultiHBarChart().ChartValues)}").ToArray();
                    spanned = Grid(f)[0, 0].GetSpanCells().Count;
                    f.Close();
                }));

            Assert.Equal(new[] { "End mill/Square: 2,1,0", "End mill/Ball: 0,0,1", "Drill/Solid: 0,1,0" }, rows);
            Assert.Equal(2, spanned);
        }

        [Fact]
        public void Excel_output_writes_the_searched_tools_to_the_workbook_chosen()
        {
            var file = Path.Combine(DataDir, "share.xlsm");
            Play(OpenByMenu(),
                (Is<ShareGraphForm>(), f => { Loaded(f); Click(f, "btnExcelOut"); }),
                (f => Find<Button>(f).Any(b => b.Text.Replace("&", "") == "Save"), f =>
                {
                    Find<ComboBox>(f).Single(x => x.DropDownStyle == ComboBoxStyle.DropDown).Text = file;
                    Find<Button>(f).First(b => b.Text.Replace("&", "") == "Save").PerformClick();
                }),
                (Is<ShareGraphForm>(), f => { WaitFor(() => File.Exists(file)); f.Close(); }));

            using (var package = new ExcelPackage(new FileInfo(file)))
            {
                var sheet = package.Workbook.Worksheets["Tools"];
                Assert.Equal(new object[] { "Machine", "Parts no.", "Process", "Tool no.", "Tool name", "Tool category", "Maker" },
                    Enumerable.Range(1, 7).Select(c => sheet.Cells[1, c].Value));
                var rows = Enumerable.Range(2, sheet.Dimension.End.Row - 1)
                    .Select(r => $"{sheet.Cells[r, 1].Value} {sheet.Cells[r, 5].Value} {sheet.Cells[r, 6].Value} {sheet.Cells[r, 7].Value}").ToList();
                // admin's machine's tools, by category; the unknown maker without a name
                Assert.Equal(new[] { "End mill", "End mill", "End mill", "End mill", "Drill", "Drill", "Drill" }, Enumerable.Range(2, rows.Count).Select(r => sheet.Cells[r, 6].Value));
                Assert.Equal(new[]
                {
                    "mc-001 Ball end mill R3 End mill Mikawa Tool", "mc-001 Drill D5 Drill ", "mc-001 Drill D6 Drill Other Tools",
                    "mc-001 Drill D8 Drill Others", "mc-001 End mill D10 End mill Sample Tools", "mc-001 End mill D6 End mill Sample Tools",
                    "mc-001 End mill D8 End mill Other Tools",
                }, rows.OrderBy(x => x, StringComparer.Ordinal));
                Assert.NotNull(package.Workbook.Worksheets[ToolExcel.InfosSheetName]);
            }
        }

        [Fact]
        public void Excel_output_with_no_tools_found_says_so_and_writes_nothing()
        {
            File.WriteAllText(Path.Combine(DataDir, "logger_tools.csv"), "# no tools\n");
            string message = null;
            Play(OpenByMenu(),
                (Is<ShareGraphForm>(), f => { WaitFor(() => f.Enabled && Named<ComboBox>(f, "cboTargetUser").Items.Count > 0); Click(f, "btnExcelOut"); }),
                (IsMessage, f => { message = MessageOf(f); ((IMsgBoxForm)f).ClickFirstButton(); }),
                (Is<ShareGraphForm>(), f => f.Close()));

            Assert.Equal("There are no tools to output. Search first.", message);
            Assert.Empty(Directory.GetFiles(DataDir, "*.xls*"));
        }
    }
}
