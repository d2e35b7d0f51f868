using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.AutomaticProductionLoadForecastPlugin;
using EvlaTix.AutomaticProductionLoadForecastPlugin.AutoForecast;
using EvlaTix.AutomaticProductionLoadForecastPlugin.LoadDistribute;
using EvlaTix.KMLib;
using EvlaTix.KMLib.ProductionSchedules;
using Moq;
using OfficeOpenXml;
using Ralvero.Common.UI;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The automatic production load forecast and the load distribution study (part 063): opened by their menu items,
    /// computed from the schedule CSV the stand-in keeps (written here with months after today), the cycle times of
    /// cycle_time_analyses.csv and the machines' capacities; the hourly CSV upload of the plug-in's Init
    /// </summary>
    [Collection("Viewer")]
    public class AutomaticProductionLoadForecastTests : PluginJobTest
    {
        static readonly DateTime NextMonth = new DateTime(DateTime.Today.Year, DateTime.Today.Month, 1).AddMonths(1);

        public AutomaticProductionLoadForecastTests()
        {
            var mcs = new MachineInfos { Service = Service };
            mcs.Refresh(false);
            Viewer.Setup(x => x.MachineInfos).Returns(mcs);
            Viewer.Setup(x => x.GetMachineInfos(false, false, true, false, true)).Returns(mcs);
            Viewer.Setup(x => x.ServerInfo).Returns(Service.ServerInfo);
            Viewer.Setup(x => x.DocPath).Returns(DataDir);
            // The screens are MDI children in the viewer; here each is shown modal until the test closes it, then disposed
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { f.ShowDialog(); f.Dispose(); });
            // P-10 (12 min a piece on mc-001) and P-20 (30 min on mc-002); vendor code V-200 names mc-001 and mc-002, X-999 none
            File.WriteAllLines(Path.Combine(DataDir, "cycle_time_analyses.csv"), new[] { "# McId,PartsNum,PartsName,ProcessName,MainPrgName,ProcessTimeMid", "mc-001,P-10,Bracket,OP10,,12", "mc-002,P-20,Housing,OP10,,30" });
            File.WriteAllLines(Path.Combine(DataDir, "production_schedules.csv"), new[] { "# Id,CsvName,ScheduleName,UpdateDate,IsAutoUploadData", "T-1,test.csv,Test plan,2026-12-01T09:00:00,False" });
            // V-300 names a factory but no machine; X-999 is no vendor code
            File.AppendAllText(Path.Combine(DataDir, "vender_codes.csv"), "admin,V-300,Factory,Japan,Sample Works,Nagoya,,,\n");
            File.WriteAllText(Path.Combine(DataDir, "production_schedules", "T-1.csv"), Schedule(("V-200", "P-10", 0, 100), ("V-200", "P-20", 1, 40), ("V-300", "P-30", 0, 25), ("X-999", "P-40", 0, 5)));
            ViewerPlugin.Config.AutoForecast.SelectedMcIdList = new List<string> { "mc-001", "mc-002" };
            Error = null;
        }

        public override void Dispose()
        {
            // The screens leave their conditions in the plug-in's shared config, the upload its timer: both back for the next test
            new ViewerPlugin().Term();
            ViewerPlugin.Config.CopyFrom(new Config());
            base.Dispose();
        }

        /// <summary>A schedule CSV: vendor code, part number, months after this one, quantity (due on the 10th)</summary>
        static string Schedule(params (string code, string partsNum, int month, int quantity)[] rows) =>
            "VenderCode,PartsNum,PartsName,ProcessName,DueDate,Quantity\r\n" +
            string.Concat(rows.Select(r => $"{r.code},{r.partsNum},Part {r.partsNum},OP10,{NextMonth.AddMonths(r.month).AddDays(9):yyyy/MM/dd},{r.quantity}\r\n"));

        static System.Action OpenByMenu(int index, string text)
        {
            var items = new ViewerPlugin().GetMenuItems();
            Assert.Equal(new[] { "Automatic production load forecast", "Production load distribution study" }, items.Select(x => x.Text));
            Assert.Equal(text, items[index].Text);
            return () => items[index].Action();
        }

        static void WaitFor(Func<bool> done)
        {
            var until = DateTime.Now.AddSeconds(60);
            while (!done() && DateTime.Now < until) { Application.DoEvents(); System.Threading.Thread.Sleep(20); }
        }

        /// <summary>The schedule picker: the row of the CSV, OK</summary>
        static (Func<Form, bool>, Action<Form>) PickSchedule(string csvName) => (Is<ProductionScheduleCsvEditForm>(), f =>
        {
            var dgv = Named<DataGridView>(f, "dgv");
            dgv.ClearSelection();
            dgv.Rows.Cast<DataGridViewRow>().Single(x => (string)x.Cells[0].Value == csvName).Selected = true;
            Find<Button>(f).First(x => x.Text == "OK").PerformClick();
        });

        /// <summary>The forecast's Update with the test's schedule, waiting for the grid</summary>
        static (Func<Form, bool>, Action<Form>)[] Forecast(Action<Form> then) => new (Func<Form, bool>, Action<Form>)[]
        {
            (Is<AutoForecastForm>(), f => Click(f, "btnUpdate")),
            PickSchedule("test.csv"),
            (Is<AutoForecastForm>(), f => { try { WaitFor(() => Grid(f).RowCount > 0); then(f); } catch (Exception e) { Error = e.ToString(); f.Close(); } }),
        };

        /// <summary>What went wrong in the forecast's last step (its window is closed then)</summary>
        static string Error;

        static DataGridView Grid(Form f) => f.Controls.Find("dgv", true).OfType<DataGridView>().Single();

        /// <summary>The grid's value of a part number in a month (blank for none)</summary>
        static string Cell(DataGridView dgv, string partsNum, DateTime month) =>
            dgv.Rows.Cast<DataGridViewRow>().Single(x => (string)x.Cells[0].Value == partsNum)
                .Cells[dgv.Columns.Cast<DataGridViewColumn>().Single(x => x.HeaderText == month.ToString("yyyy/MM")).Index].Value?.ToString() ?? "";

        [Fact]
        public void The_forecast_menu_item_shows_the_schedule_per_part_and_the_load_per_month()
        {
            List<string> row10 = null, row20 = null, parts = null;
            List<double> load = null;
            Play(OpenByMenu(0, "Automatic production load forecast"), Forecast(f =>
            {
                var dgv = Grid(f);
                parts = dgv.Rows.Cast<DataGridViewRow>().Select(x => (string)x.Cells[0].Value).ToList();
                row10 = new[] { 0, 1 }.Select(m => Cell(dgv, "P-10", NextMonth.AddMonths(m))).ToList();
                row20 = new[] { 0, 1 }.Select(m => Cell(dgv, "P-20", NextMonth.AddMonths(m))).ToList();
                var bar = Named<TChartEx>(f, "chart").Series[0];
                load = new[] { 13, 14 }.Select(i => bar.YValues[i]).ToList();
                f.Close();
            }));
            Assert.True(Error == null, Error);
            // the parts of the code without machines and of the unknown code are not in the grid; P-10's 100 split over mc-001 and mc-002, P-20's 40 likewise
            Assert.Equal(new[] { "P-10", "P-20" }, parts.OrderBy(x => x));
            Assert.Equal(new[] { "100", "" }, row10);
            Assert.Equal(new[] { "", "40" }, row20);
            // hours: next month 50 pieces of 12 min on mc-001 (mc-002 has no P-10 cycle time); the month after 20 pieces of 30 min on mc-002
            Assert.Equal(new[] { 50 * 12 / 60.0, 20 * 30 / 60.0 }, load);
        }

        [Fact]
        public void Last_months_bar_holds_the_machining_hours_of_each_of_its_days()
        {
            // mc-001 machined 1 h on the first and 2 h on the last day of last month
            var last = NextMonth.AddMonths(-2);
            File.WriteAllLines(Path.Combine(DataDir, "aggregates.csv"), new[] { "# McId,AggregateFrom,AggregateTo,RunningTime,PowerOnTime,CutTime,PauseTime,StopTime",
                $"mc-001,{last:yyyy-MM-dd}T00:00:00,{last.AddDays(1):yyyy-MM-dd}T00:00:00,3600,28800,3600,0,25200",
                $"mc-001,{last.AddMonths(1).AddDays(-1):yyyy-MM-dd}T00:00:00,{last.AddMonths(1):yyyy-MM-dd}T00:00:00,7200,28800,7200,0,21600" });
            double hours = 0;
            Play(OpenByMenu(0, "Automatic production load forecast"), Forecast(f =>
            {
                var bar = Named<TChartEx>(f, "chart").Series[0];
                hours = bar.YValues[Enumerable.Range(0, bar.Count).Single(i => bar.Labels[i] == last.ToString("yyyy\nMM"))];
                f.Close();
            }));
            Assert.True(Error == null, Error);
            Assert.Equal(3.0, hours);
        }

        static T Field<T>(object o, string name) =>
            (T)o.GetType().GetField(name, System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).GetValue(o);

        /// <summary>The save dialog: the file typed, Save</summary>
        static (Func<Form, bool>, Action<Form>) SaveAs(string file) => (f => f.GetType().FullName.Contains("CommonDialog"), f =>
        {
            Find<ComboBox>(f).First(x => x.DropDownStyle == ComboBoxStyle.DropDown).Text = file;
            Find<Button>(f).First(x => x.Text.Replace("&", "") == "Save").PerformClick();
        });

        static List<List<string>> Sheet(string file, int index = 0)
        {
            using (var book = new ExcelPackage(new FileInfo(file)))
            {
                var sheet = book.Workbook.Worksheets.ElementAt(index);
                return Enumerable.Range(1, sheet.Dimension.End.Row)
                    .Select(r => Enumerable.Range(1, sheet.Dimension.End.Column).Select(c => sheet.Cells[r, c].Value?.ToString() ?? "").ToList()).ToList();
            }
        }

        [Fact]
        public void The_forecast_Excel_output_writes_the_grid()
        {
            var file = Path.Combine(DataDir, "forecast.xlsx");
            Play(OpenByMenu(0, "Automatic production load forecast"), Forecast(f => Field<ToolStripMenuItem>(f, "tsmExcel").PerformClick())
                .Concat(new[] { SaveAs(file), (Is<AutoForecastForm>(), (Action<Form>)(f => f.Close())) }).ToArray());
            var rows = Sheet(file);
            Assert.Equal("Part number", rows[0][0]);
            var month = rows[0].IndexOf(NextMonth.ToString("yyyy/MM"));
            Assert.Equal("100", rows.Single(x => x[0] == "P-10")[month]);
        }

        /// <summary>A click on a column of the forecast graph (the middle of its bar)</summary>
        static void ClickBar(Form f, Func<Steema.TeeChart.Styles.Series, int> index)
        {
            var chart = Named<TChartEx>(f, "chart");
            var bar = chart.Series[0];
            var i = index(bar);
            var e = new MouseEventArgs(MouseButtons.Left, 1, bar.CalcXPos(i), bar.GetVertAxis.CalcPosValue(bar.YValues[i] / 2), 0);
            typeof(Control).GetMethod("OnMouseClick", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).Invoke(chart, new object[] { e });
        }

        [Fact]
        public void A_month_bar_shows_its_places_and_the_unassigned_bar_the_quantities_not_distributed()
        {
            List<string> labels = null, row = null;
            Play(OpenByMenu(0, "Automatic production load forecast"), Forecast(f => ClickBar(f, _ => 13))
                .Concat(new (Func<Form, bool>, Action<Form>)[]
                {
                    (Is<AutoForecastForm>(), f =>
                    {
                        labels = Named<TChartEx>(f, "chart").Series[0].Labels.Cast<string>().ToList();
                        ClickBar(f, bar => bar.Count - 1);
                    }),
                    (Is<AutoForecastNotDistributedForm>(), f =>
                    {
                        var dgv = Named<DataGridView>(f, "dgv");
                        var month = dgv.Columns.Cast<DataGridViewColumn>().Single(x => x.HeaderText == NextMonth.ToString("yyyy/MM")).Index;
                        row = Enumerable.Range(0, 5).Append(month).Select(c => dgv[c, 0].Value?.ToString()).ToList();
                        Assert.Equal(1, dgv.RowCount);
                        f.Close();
                    }),
                    (Is<AutoForecastForm>(), f => f.Close()),
                }).ToArray());
            // next month's places: the own factory of the machines, then the unassigned
            Assert.Equal(new[] { "Japan\nSample Works\nNagoya", "Not\nassigned" }, labels);
            Assert.Equal(new[] { "V-300", "Japan", "Sample Works", "Nagoya", "P-30", "25" }, row);
        }

        [Fact]
        public void The_graph_buttons_step_through_months_and_places_and_back_to_the_months()
        {
            var steps = new List<string>();
            void Shown(Form f) => steps.Add(Named<Label>(f, "lblCurMonth").Text + " " + Named<Label>(f, "lblGraphState").Text + ": " + string.Join("|", Named<TChartEx>(f, "chart").Series[0].Labels.Cast<string>()).Replace("\n", "/"));
            Play(OpenByMenu(0, "Automatic production load forecast"), Forecast(f =>
            {
                Click(f, "btnSingleMonth");
                Click(f, "btnAfMonth");
                Shown(f);
                Click(f, "btnDrDown");
            }).Concat(new (Func<Form, bool>, Action<Form>)[]
            {
                (Is<KMLib.Forms.KmSelectForm<AutoForecastGraphState>>(), f =>
                {
                    var list = Find<ListBox>(f).Single();
                    list.SelectedIndex = 0;
                    Find<Button>(f).First(x => x.Text == "OK").PerformClick();
                }),
                (Is<AutoForecastForm>(), f =>
                {
                    Shown(f);
                    Click(f, "btnDrUp");
                    Shown(f);
                    Click(f, "btnMonthly");
                    steps.Add(Named<TChartEx>(f, "chart").Series[0].Count.ToString());
                    f.Close();
                }),
            }).ToArray());
            var next = NextMonth.ToString("yyyy/MM");
            Assert.Equal(new[]
            {
                $"{next} All: Japan/Sample Works/Nagoya|Not/assigned",
                $"{next} Japan > Sample Works > Nagoya: B1",
                $"{next} All: Japan/Sample Works/Nagoya|Not/assigned",
                "24",
            }, steps);
        }

        [Fact]
        public void A_CSV_uploaded_from_the_menu_is_on_the_server_and_its_unknown_codes_are_counted()
        {
            var file = Path.Combine(DataDir, "menu.csv");
            File.WriteAllText(file, Schedule(("V-200", "P-10", 0, 10), ("Z-1", "P-50", 0, 1), ("Z-2", "P-60", 0, 1)));
            string message = null;
            Play(OpenByMenu(0, "Automatic production load forecast"),
                (Is<AutoForecastForm>(), f => Field<ToolStripMenuItem>(f, "tsmCsvUpload").PerformClick()),
                (f => f.GetType().FullName.Contains("CommonDialog"), f =>
                {
                    Find<ComboBox>(f).First(x => x.DropDownStyle == ComboBoxStyle.DropDown).Text = file;
                    Find<Button>(f).First(x => x.Text.Replace("&", "") == "Open").PerformClick();
                }),
                (IsMessage, f => { message = MessageOf(f); f.Close(); }),
                (Is<AutoForecastForm>(), f => f.Close()));
            Assert.Contains("The CSV is uploaded.", message);
            Assert.Contains("2 vendor codes are not registered.", message);
            var info = Service.GetProductionScheduleCsvInfos().Single(x => x.CsvName == "menu.csv");
            Assert.False(info.IsAutoUploadData);
            Assert.Equal(DateTime.Now.ToString("yyyy/MM/dd"), info.ScheduleName);
        }

        [Fact]
        public void The_upload_settings_dialog_sets_the_folder_and_turns_the_upload_on()
        {
            var folder = Path.Combine(DataDir, "csv-in");
            Play(OpenByMenu(0, "Automatic production load forecast"),
                (Is<AutoForecastForm>(), f => Field<ToolStripMenuItem>(f, "tsmAutoUploadConfig").PerformClick()),
                (f => f.GetType().Name == "AutoUploadConfigForm", f =>
                {
                    Named<BoolBox>(f, "bolUploadEnabled").Value = true;
                    Type(f, "txtCsvFolder", folder);
                    Click(f, "btnOK");
                }),
                (Is<AutoForecastForm>(), f => f.Close()));
            Assert.True(ViewerPlugin.Config.CsvAutoUploadConfig.Enable);
            Assert.Equal(folder, ViewerPlugin.Config.CsvAutoUploadConfig.TargetFolder);
        }

        [Fact]
        public void The_folder_picked_with_the_upload_settings_folder_button_is_kept()
        {
            var folder = Directory.CreateDirectory(Path.Combine(DataDir, "picked")).FullName;
            Play(OpenByMenu(0, "Automatic production load forecast"),
                (Is<AutoForecastForm>(), f => Field<ToolStripMenuItem>(f, "tsmAutoUploadConfig").PerformClick()),
                (f => f.GetType().Name == "AutoUploadConfigForm", f => Click(f, "btnSaveFolder")),
                (f => f.GetType().FullName.Contains("CommonDialog"), f =>
                {
                    // the folder browser: from My Computer down the folders to the one picked, OK
                    var tree = Find<TreeView>(f).Single();
                    var node = tree.Nodes[0].Nodes.Cast<TreeNode>().Single(x => x.Text == "My Computer");
                    while ((string)node.Tag != folder)
                    {
                        node.Expand();
                        node = node.Nodes.Cast<TreeNode>().First(x => (folder + "/").StartsWith(((string)x.Tag).TrimEnd('/') + "/"));
                    }
                    tree.SelectedNode = node;
                    Find<Button>(f).Single(x => x.Text == "OK").PerformClick();
                }),
                (f => f.GetType().Name == "AutoUploadConfigForm", f => Click(f, "btnOK")),
                (Is<AutoForecastForm>(), f => f.Close()));
            Assert.Equal(folder, ViewerPlugin.Config.CsvAutoUploadConfig.TargetFolder);
        }

        [Fact]
        public void Update_without_machines_says_to_select_them()
        {
            ViewerPlugin.Config.AutoForecast.SelectedMcIdList = new List<string>();
            string message = null;
            Play(OpenByMenu(0, "Automatic production load forecast"),
                (Is<AutoForecastForm>(), f => Click(f, "btnUpdate")),
                (IsMessage, f => { message = MessageOf(f); f.Close(); }),
                (Is<AutoForecastForm>(), f => f.Close()));
            Assert.Contains("Select the machines to forecast.", message);
        }

        [Fact]
        public void A_schedule_renamed_and_one_deleted_in_the_schedule_list_are_stored_on_the_server()
        {
            File.AppendAllText(Path.Combine(DataDir, "production_schedules.csv"), "T-2,old.csv,Old plan,2026-11-01T09:00:00,False\n");
            Play(OpenByMenu(0, "Automatic production load forecast"),
                (Is<AutoForecastForm>(), f => Field<ToolStripMenuItem>(f, "tsmCsvInfoEdit").PerformClick()),
                (Is<ProductionScheduleCsvEditForm>(), f =>
                {
                    var dgv = Named<DataGridView>(f, "dgv");
                    dgv.Rows.Cast<DataGridViewRow>().Single(x => (string)x.Cells[0].Value == "test.csv").Cells["clmScheduleName"].Value = "Renamed plan";
                    dgv.ClearSelection();
                    dgv.Rows.Cast<DataGridViewRow>().Single(x => (string)x.Cells[0].Value == "old.csv").Selected = true;
                    Click(f, "btnDelete");
                    Find<Button>(f).First(x => x.Text == "OK").PerformClick();
                }),
                (Is<AutoForecastForm>(), f => f.Close()));
            Assert.Equal(new[] { "test.csv Renamed plan" }, Service.GetProductionScheduleCsvInfos().Select(x => x.CsvName + " " + x.ScheduleName));
        }

        /// <summary>The monthly plan grid of the study: machine, part number and the month's quantity of each row</summary>
        static List<string> Monthly(Form f, DateTime month)
        {
            var dgv = Find<DataGridView>(Named<Control>(f, "monthlyCtrl1")).First();
            var col = dgv.Columns.Cast<DataGridViewColumn>().Single(x => x.HeaderText == month.ToString("yyyy/MM"));
            return dgv.Rows.Cast<DataGridViewRow>().Select(r => $"{r.Cells["clmMcId"].Value} {r.Cells["clmPartsNum"].Value} {r.Cells[col.Index].Value}").OrderBy(x => x).ToList();
        }

        [Fact]
        public void The_study_menu_item_searches_the_schedule_per_machine_and_month_its_Excel_output_is_read_back_and_an_edited_quantity_imported()
        {
            ViewerPlugin.Config.LoadDistribute.McIds = new List<string> { "mc-001", "mc-002" };
            ViewerPlugin.Config.LoadDistribute.SpanStart = NextMonth;
            ViewerPlugin.Config.LoadDistribute.SpanEnd = NextMonth.AddMonths(2);
            var file = Path.Combine(DataDir, "study.xlsx");
            List<List<string>> written = null;
            List<string> first = null, second = null, imported = null;
            Play(OpenByMenu(1, "Production load distribution study"),
                (Is<LoadDistributeForm>(), f => { WaitFor(() => Named<Button>(f, "btnSelectShedule").Enabled); Click(f, "btnSelectShedule"); }),
                PickSchedule("test.csv"),
                (Is<LoadDistributeForm>(), f =>
                {
                    WaitFor(() => Find<DataGridView>(Named<Control>(f, "monthlyCtrl1")).First().RowCount > 0);
                    first = Monthly(f, NextMonth);
                    second = Monthly(f, NextMonth.AddMonths(1));
                    Click(f, "btnOutToExcel");
                }),
                SaveAs(file),
                (Is<LoadDistributeForm>(), f =>
                {
                    // the workbook is written once the dialog has closed
                    WaitFor(() => { try { written = Sheet(file); return true; } catch (Exception) { return false; } });
                    // mc-001's P-10 of next month: 50 → 70
                    using (var book = new ExcelPackage(new FileInfo(file)))
                    {
                        var sheet = book.Workbook.Worksheets.First();
                        var col = written[0].IndexOf(NextMonth.ToString("yyyy/MM")) + 1;
                        var row = written.FindIndex(x => x[0] == "mc-001" && x.Contains("P-10")) + 1;
                        sheet.Cells[row, col].Value = 70;
                        book.Save();
                    }
                    Click(f, "btnExcelImport");
                }),
                (f => f.GetType().FullName.Contains("CommonDialog"), f =>
                {
                    Find<ComboBox>(f).First(x => x.DropDownStyle == ComboBoxStyle.DropDown).Text = file;
                    Find<Button>(f).First(x => x.Text.Replace("&", "") == "Open").PerformClick();
                }),
                (Is<LoadDistributeForm>(), f => { WaitFor(() => Monthly(f, NextMonth).Contains("mc-001 P-10 70")); imported = Monthly(f, NextMonth); f.Close(); }));
            // V-200's quantities split evenly over its two machines
            Assert.Equal(new[] { "mc-001 P-10 50", "mc-001 P-20 0", "mc-002 P-10 50", "mc-002 P-20 0" }, first);
            Assert.Equal(new[] { "mc-001 P-10 0", "mc-001 P-20 20", "mc-002 P-10 0", "mc-002 P-20 20" }, second);
            Assert.Equal(new[] { "Machine ID [MCID]", "Machine", "Main program [MPG]", "Part number [PNUM]" }, written[0].Take(4));
            Assert.Equal("50", written.Single(x => x[0] == "mc-001" && x.Contains("P-10"))[written[0].IndexOf(NextMonth.ToString("yyyy/MM"))]);
            Assert.Equal(new[] { "mc-001 P-10 70", "mc-001 P-20 0", "mc-002 P-10 50", "mc-002 P-20 0" }, imported);
        }

        [Fact]
        public void A_quantity_edited_in_the_monthly_plan_changes_the_machines_hours_against_the_capacity()
        {
            ViewerPlugin.Config.LoadDistribute.McIds = new List<string> { "mc-001", "mc-002" };
            ViewerPlugin.Config.LoadDistribute.SpanStart = NextMonth;
            ViewerPlugin.Config.LoadDistribute.SpanEnd = NextMonth.AddMonths(2);
            var hours = new List<string>();
            string Mc1(Form f)
            {
                var dgv = Find<DataGridView>(Named<Control>(f, "operationRateCtrl1")).First();
                var col = dgv.Columns.Cast<DataGridViewColumn>().Single(x => x.HeaderText == NextMonth.ToString("yyyy/MM")).Index;
                return dgv.Rows.Cast<DataGridViewRow>().Single(x => (string)x.Cells["clmEqName"].Value == "MC-1 Vertical center").Cells[col].FormattedValue.ToString();
            }
            Play(OpenByMenu(1, "Production load distribution study"),
                (Is<LoadDistributeForm>(), f => { WaitFor(() => Named<Button>(f, "btnSelectShedule").Enabled); Click(f, "btnSelectShedule"); }),
                PickSchedule("test.csv"),
                (Is<LoadDistributeForm>(), f =>
                {
                    var dgv = Find<DataGridView>(Named<Control>(f, "monthlyCtrl1")).First();
                    WaitFor(() => dgv.RowCount > 0);
                    hours.Add(Mc1(f));
                    var row = dgv.Rows.Cast<DataGridViewRow>().Single(x => (string)x.Cells["clmMcId"].Value == "mc-001" && (string)x.Cells["clmPartsNum"].Value == "P-10");
                    var cell = row.Cells[dgv.Columns.Cast<DataGridViewColumn>().Single(x => x.HeaderText == NextMonth.ToString("yyyy/MM")).Index];
                    // the value typed, then the cell left (the plan's CellValidated handler, which leaving the cell runs)
                    cell.Value = 80;
                    var monthly = Named<Control>(f, "monthlyCtrl1");
                    monthly.GetType().GetMethod("dgv_CellValidated", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance)
                        .Invoke(monthly, new object[] { dgv, new DataGridViewCellEventArgs(cell.ColumnIndex, cell.RowIndex) });
                    WaitFor(() => Mc1(f) != hours[0]);
                    hours.Add(Mc1(f));
                    f.Close();
                }));
            // one shift of 8 h on 20 days at 0.85 (136 h) against 50, then 80 pieces of 12 min, spread over the 20 days
            Assert.Equal(new[] { ((50 * 12 / 60.0 - 136) / 20).ToString("0.00"), ((80 * 12 / 60.0 - 136) / 20).ToString("0.00") }, hours);
        }

        [Fact]
        public void The_load_study_button_opens_the_study_of_the_forecast()
        {
            List<string> first = null;
            Play(OpenByMenu(0, "Automatic production load forecast"), Forecast(f => Click(f, "btnToLoad"))
                .Concat(new (Func<Form, bool>, Action<Form>)[]
                {
                    (Is<LoadDistributeForm>(), f =>
                    {
                        WaitFor(() => Find<DataGridView>(Named<Control>(f, "monthlyCtrl1")).First().RowCount > 0);
                        first = Monthly(f, NextMonth);
                        f.Close();
                    }),
                    (Is<AutoForecastForm>(), f => f.Close()),
                }).ToArray());
            Assert.Equal(new[] { "mc-001 P-10 50", "mc-001 P-20 0", "mc-002 P-10 50", "mc-002 P-20 0" }, first);
        }

        [Fact]
        public void Init_starts_the_hourly_upload_of_the_folder_a_bad_CSV_goes_to_ErrCsv_and_Term_stops_it()
        {
            var folder = Path.Combine(DataDir, "upload");
            ViewerPlugin.Config.CsvAutoUploadConfig.Enable = true;
            ViewerPlugin.Config.CsvAutoUploadConfig.TargetFolder = folder;
            var plugin = new ViewerPlugin();
            Assert.True(plugin.Init());
            var work = ViewerPlugin.CsvAutoUploadSeq.GetType().GetProperty("Work", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).GetValue(ViewerPlugin.CsvAutoUploadSeq) as Ralvero.Common.Data.TimerWork;
            Assert.True(work.IsBusy);
            Assert.Equal(TimeSpan.FromHours(1), work.Interval);
            File.WriteAllText(Path.Combine(folder, "auto.csv"), Schedule(("V-200", "P-20", 0, 60)));
            File.WriteAllText(Path.Combine(folder, "bad.csv"), "VenderCode,PartsNum\r\n");
            // the hour's run, as the timer makes it
            ViewerPlugin.CsvAutoUploadSeq.GetType().GetMethod("CsvSendAction", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).Invoke(ViewerPlugin.CsvAutoUploadSeq, null);
            Assert.True(plugin.Term());
            Assert.False(work.IsBusy);

            var uploaded = Service.GetProductionScheduleCsvInfos().Single(x => x.CsvName == "auto.csv");
            Assert.True(uploaded.IsAutoUploadData);
            Assert.Equal(new[] { "ErrCsv" }, Directory.GetFileSystemEntries(folder).Select(Path.GetFileName));
            Assert.EndsWith("_bad.csv", Directory.GetFiles(Path.Combine(folder, "ErrCsv")).Single());
        }
    }
}
