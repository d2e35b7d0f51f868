using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.AlarmAnalyzerPlugin;
using EvlaTix.AlarmAnalyzerPlugin.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using Moq;
using OfficeOpenXml;
using Ralvero.Common.UI;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The alarm analysis (part 046): opened by its menu item, its aggregates computed per machine and alarm from
    /// the alarms of alarms.csv that the stand-in server finds for the chosen machines and period
    /// </summary>
    [Collection("Viewer")]
    public class AlarmAnalyzerTests : PluginJobTest
    {
        public AlarmAnalyzerTests()
        {
            var mcs = new MachineInfos { Service = Service };
            mcs.Refresh(false);
            Viewer.Setup(x => x.MachineInfos).Returns(mcs);
            Viewer.Setup(x => x.ServerInfo).Returns(Service.ServerInfo);
            Viewer.Setup(x => x.DocPath).Returns(DataDir);
            // The analysis is an MDI child in the viewer; here it is shown modal until the test closes it, then disposed
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { f.ShowDialog(); f.Dispose(); });
        }

        public override void Dispose()
        {
            // A closed analysis leaves its settings in the plug-in's shared config: back to none for the next test
            var config = new ViewerPlugin().GetConfig();
            config.CopyFrom((Ralvero.Common.Data.ConfigBase)Activator.CreateInstance(config.GetType(), true));
            base.Dispose();
        }

        static System.Action OpenByMenu()
        {
            var item = new ViewerPlugin().GetMenuItems().Single();
            Assert.Equal("Alarm analysis", item.Text);
            return () => item.Action();
        }

        /// <summary>The machine picker: mc-001, mc-002 and mc-003 ticked, OK</summary>
        static (Func<Form, bool>, Action<Form>) PickMachines() => (Is<McSelectForm>(), f =>
        {
            var view = ((McSelectForm)f).View;
            view.SetSelectedValues(((MachineInfos)KMVL.Program.Viewer.MachineInfos).Where(x => x.McId == "mc-001" || x.McId == "mc-002" || x.McId == "mc-003"));
            Find<Button>(f).First(x => x.Text == "OK").PerformClick();
        });

        /// <summary>1 November to 1 December 2026 (a span of 30 days, even, which the form widens by one day to 2 December), then Update, waiting for the grid</summary>
        static DataGridView Analyze(Form f)
        {
            var range = Named<EvlaTix.KMV.Controls.CheckableDateRangeCtrl>(f, "dateRangeCtrl");
            range.Min = new DateTime(2026, 11, 1);
            range.Max = new DateTime(2026, 12, 1);
            Idle(f);
            Click(f, "btnUpdate");
            var dgv = Named<DataGridView>(f, "dgv");
            var until = DateTime.Now.AddSeconds(60);
            while (dgv.RowCount <= 2 && DateTime.Now < until) Idle(f);
            Idle(f);
            return dgv;
        }

        /// <summary>Waits for the analysis the form runs in the background (from its start or Update) to end: its buttons are enabled again</summary>
        static void Idle(Form f)
        {
            var until = DateTime.Now.AddSeconds(60);
            do { Application.DoEvents(); System.Threading.Thread.Sleep(50); } while (!Named<Button>(f, "btnUpdate").Enabled && DateTime.Now < until);
        }

        static DataGridViewRow RowOf(DataGridView dgv, string mcId) => dgv.Rows.Cast<DataGridViewRow>().Single(x => (x.Tag as AlarmAnalyzeResult)?.McId == mcId);

        static string Text(DataGridViewRow row, string column) => row.Cells[column].FormattedValue?.ToString();

        [Fact]
        public void The_menu_item_opens_the_analysis_and_Update_aggregates_the_alarms_per_machine_and_alarm()
        {
            var rows = new Dictionary<string, string[]>();
            List<(string title, double last, int points)> series = null;
            Play(OpenByMenu(),
                (Is<SearchForm>(), f => { Idle(f); Click(f, "btnMcSelect"); }),
                PickMachines(),
                (Is<SearchForm>(), f =>
                {
                    var dgv = Analyze(f);
                    foreach (var mc in new[] { "mc-001", "mc-002", "mc-003" })
                    {
                        var row = RowOf(dgv, mc);
                        rows[mc] = new[] { "clmMachineName", "clmAllIncreaseRate", "clmAllCount", "clmAllTime", "clmTotalCount_0_AlarmMsg", "clmTotalCount_0_TotalCount", "clmTotalCount_1_AlarmMsg" }
                            .Select(x => Text(row, x)).ToArray();
                    }
                    // a machine's row draws its cumulative graph, one line an alarm
                    RowOf(dgv, "mc-001").Selected = true;
                    series = Named<TChartEx>(f, "graph").Series.Cast<Steema.TeeChart.Styles.Series>()
                        .Select(x => (x.Title, x.YValues[x.Count - 1], x.Count)).ToList();
                    f.Close();
                }));

            // 1 Nov to 2 Dec (32 days): the early half to 16 Nov, the late from 17 Nov. mc-001: 1001 on 2 Nov (1.5 min),
            // 2005 on 10 Nov (40 s) and 1 Dec (1 min): early 2, late 1, -50 %; 190 s in all
            Assert.Equal(new[] { "MC-1 Vertical center", "-50.00", "3", "0.053", "Door open", "2", "Spindle overload" }, rows["mc-001"]);
            // mc-002: 1001 on 15 Nov, 4 min; mc-003: E662 on 8 Nov, 1 min; both early only
            Assert.Equal(new[] { "MC-2 Horizontal center", "-100.00", "1", "0.067", "Spindle overload", "1", "" }, rows["mc-002"]);
            Assert.Equal(new[] { "Welder 1", "-100.00", "1", "0.017", "Arc start failure", "1", "" }, rows["mc-003"]);
            // by day, in alarm No. order: running totals to 2 Dec
            Assert.Equal(new List<(string, double, int)> { ("1001. Spindle overload", 1, 32), ("2005. Door open", 2, 32) }, series);
        }

        [Fact]
        public void The_legend_by_total_count_puts_the_alarm_raised_most_first()
        {
            List<string> titles = null;
            Play(OpenByMenu(),
                (Is<SearchForm>(), f => { Idle(f); Click(f, "btnMcSelect"); }),
                PickMachines(),
                (Is<SearchForm>(), f =>
                {
                    RowOf(Analyze(f), "mc-001").Selected = true;
                    Named<BoolBox>(f, "boolLegendOrder").Value = false;
                    titles = Named<TChartEx>(f, "graph").Series.Cast<Steema.TeeChart.Styles.Series>().Select(x => x.Title).ToList();
                    f.Close();
                }));

            // mc-001: 2005 twice (10 Nov, 1 Dec), 1001 once, though on 2 Nov, the earlier
            Assert.Equal(new[] { "2005. Door open", "1001. Spindle overload" }, titles);
        }

        [Fact]
        public void Columns_unticked_in_the_column_dialog_are_hidden_and_the_others_stay()
        {
            var visible = new Dictionary<string, bool>();
            Play(OpenByMenu(),
                (Is<SearchForm>(), f => { Idle(f); Click(f, "btnMcSelect"); }),
                PickMachines(),
                (Is<SearchForm>(), f => { Analyze(f); Click(f, "btnClmVisibleSw"); }),
                (Is<ClmVisibleForm>(), f =>
                {
                    // the base columns by their headers, the top lists by measure and rank
                    foreach (var row in Named<DataGridView>(f, "dgvVisibles").Rows.Cast<DataGridViewRow>())
                        if (new[] { "Country", "Total countNo.1" }.Contains(row.Cells["NameColumn"].Value)) row.Cells["CheckColumn"].Value = false;
                    Click(f, "btnOk");
                }),
                // once the dialog's OK has been applied (the form's handler goes on after the dialog has closed)
                (f => f is SearchForm && Named<DataGridView>(f, "dgv").Columns["clmCountry"].Visible == false, f =>
                {
                    foreach (DataGridViewColumn column in Named<DataGridView>(f, "dgv").Columns) visible[column.Name] = column.Visible;
                    f.Close();
                }));

            Assert.False(visible["clmCountry"]);
            Assert.True(visible["clmCompany"]);
            Assert.False(visible["clmTotalCount_0_AlarmMsg"]);
            Assert.False(visible["clmTotalCount_0_TotalTime"]);
            Assert.True(visible["clmTotalCount_1_AlarmMsg"]);
            Assert.True(visible["clmCountIncreaseRate_0_AlarmMsg"]);
        }

        [Fact]
        public void Excel_output_writes_the_grid_as_shown()
        {
            var file = Path.Combine(DataDir, "alarms.xlsx");
            Play(OpenByMenu(),
                (Is<SearchForm>(), f => { Idle(f); Click(f, "btnMcSelect"); }),
                PickMachines(),
                (Is<SearchForm>(), f => { Analyze(f); Click(f, "btnOutToExcel"); }),
                (f => f.GetType().FullName.Contains("CommonDialog"), f =>
                {
                    Find<ComboBox>(f).First(x => x.DropDownStyle == ComboBoxStyle.DropDown).Text = file;
                    Find<Button>(f).First(x => x.Text.Replace("&", "") == "Save").PerformClick();
                }),
                (Is<SearchForm>(), f => f.Close()));

            List<List<string>> rows;
            using (var book = new ExcelPackage(new FileInfo(file)))
            {
                var sheet = book.Workbook.Worksheets.First();
                rows = Enumerable.Range(1, sheet.Dimension.End.Row)
                    .Select(r => Enumerable.Range(1, sheet.Dimension.End.Column).Select(c => sheet.Cells[r, c].Value?.ToString() ?? "").ToList()).ToList();
            }
            // the two header rows, then a row a machine
            Assert.Equal(new[] { "Country", "Company", "Factory", "Building", "Line", "Machine" }, rows[0].Take(6));
            Assert.Contains("Total count No.1", rows[0]);
            var mc1 = rows.Single(x => x.Contains("MC-1 Vertical center"));
            Assert.Equal(new[] { "Japan", "Sample Works", "Nagoya", "B1", "Line A", "MC-1 Vertical center", "-50", "3" }, mc1.Take(8));
            Assert.Contains("Door open", mc1);
        }

        [Fact]
        public void An_alarm_No_with_a_letter_is_refused_with_its_message()
        {
            string message = null;
            Play(OpenByMenu(),
                (Is<SearchForm>(), f => { Idle(f); Named<CheckBox>(f, "chkAlarmNo").Checked = true; Click(f, "btnAlarmNo"); }),
                (Is<ItemsInputForm>(), f =>
                {
                    ((ItemsInputForm)f).TextBox.Text = "12a";
                    Find<Button>(f).First(x => x.Text == "OK").PerformClick();
                }),
                (x => IsMessage(x), box => { message = MessageOf(box); box.Close(); }),
                (Is<ItemsInputForm>(), f => Find<Button>(f).First(x => x.Text == "Cancel").PerformClick()),
                (Is<SearchForm>(), f => f.Close()));

            Assert.Contains("An alarm No. holds the digits 0-9 only.", message);
        }
    }
}
