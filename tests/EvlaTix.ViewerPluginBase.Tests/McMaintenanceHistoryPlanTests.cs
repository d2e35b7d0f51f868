using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.TimeBasedMaintenances;
using EvlaTix.KMV.Controls;
using EvlaTix.KMV.DataSources;
using EvlaTix.McMaintenanceHistoryPlanPlugin;
using EvlaTix.McMaintenanceHistoryPlanPlugin.Forms;
using EvlaTix.McMaintenanceHistoryPlanPlugin.ViewModels;
using GalleVio;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.TimeBasedMaintenance;
using Moq;
using OfficeOpenXml;
using Ralvero.Common.UI;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The maintenance history and plan (part 079): opened by its menu item, the accidents and the recorded and
    /// scheduled inspections of the chosen machines and period (Sep to Dec 2026 of the sample rows), of the login
    /// user's mail address, in a table and a calendar
    /// </summary>
    [Collection("Viewer")]
    public class McMaintenanceHistoryPlanTests : PluginJobTest
    {
        readonly string DocDir = Path.Combine(Path.GetTempPath(), "vpb-mhp-" + Guid.NewGuid().ToString("N"));

        public McMaintenanceHistoryPlanTests()
        {
            var (mcs, mcIds) = Service.GetAllMcInfosAndFullAccessMcIds();
            Viewer.Setup(x => x.DbManager.GetAllMcInfosAndFullAccessMcIds(true, false)).Returns((mcs.ToMachineInfos(), mcIds));
            Viewer.Setup(x => x.ServerInfo).Returns(new ServerInfo { AccessableMcExists = true });
            Viewer.Setup(x => x.Config.UserMailAddress).Returns("admin@sample.example");
            Viewer.Setup(x => x.DocPath).Returns(DocDir);
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { f.ShowDialog(); f.Dispose(); });
            Directory.CreateDirectory(DocDir);
            var condition = ViewerPlugin.Config.SearchCondition;
            condition.FromDate = new DateTime(2026, 9, 1);
            condition.ToDate = new DateTime(2026, 12, 31);
            condition.SelectedMcIdList = new List<string> { "mc-001", "mc-002" };
            condition.MaintenanceStaffMailAddressFilterEnabled = true;
            condition.MaintenanceStaffMailAddressList = new List<string> { "admin@sample.example" };
        }

        public override void Dispose()
        {
            ViewerPlugin.Config.CopyFrom(new Config());
            base.Dispose();
            Directory.Delete(DocDir, true);
        }

        static System.Action OpenByMenu()
        {
            var item = new ViewerPlugin().GetMenuItems().Single();
            Assert.Equal("EvlaTix.McMaintenanceHistoryPlanPlugin22752FD5-5B0E-4D49-B15A-D398AF3BE70B", item.MenuId);
            Assert.Equal("Maintenance history and plan", item.Text);
            return () => item.Action();
        }

        static DataGridView Table(Form f) => Named<DataGridView>(f, "dgvHistoryPlanTable");

        static List<McMaintenanceHistoryDataColumnsBase> Rows(Form f) =>
            Table(f).Rows.Cast<DataGridViewRow>().Select(x => (McMaintenanceHistoryDataColumnsBase)x.DataBoundItem).ToList();

        static List<string> Shown(Form f) => Rows(f).Select(x => $"{x.OccuredOrScheduledDateStr} {x.MaintenanceName} {x.LaunchStateStr}").ToList();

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

        static void Loaded(Form f) => WaitFor(() => Table(f).Rows.Count > 0);

        [Fact]
        public void The_menu_item_opens_the_accidents_and_inspections_of_the_users_items_by_date()
        {
            List<string> shown = null;
            Play(OpenByMenu(), (Is<McMaintenanceHistoryPlanForm>(), f => { Loaded(f); shown = Shown(f); f.Close(); }));

            // the items of admin@sample.example: the spindle oil monthly from 10 Jan (done in Oct and Nov, started in
            // Dec), the way cover every 14 days from 1 Sep; the accidents of 20 Oct and 3 Dec
            Assert.Equal(new[]
            {
                "2026/09/01 Way cover cleaning Scheduled", "2026/09/10 Spindle oil check Scheduled", "2026/09/15 Way cover cleaning Scheduled",
                "2026/09/29 Way cover cleaning Scheduled", "2026/10/10 Spindle oil check Completed", "2026/10/13 Way cover cleaning Scheduled",
                "2026/10/20 Spindle noise Completed", "2026/10/27 Way cover cleaning Scheduled", "2026/11/10 Spindle oil check Completed",
                "2026/11/10 Way cover cleaning Scheduled", "2026/11/24 Way cover cleaning Scheduled", "2026/12/03 Coolant leak Started",
                "2026/12/08 Way cover cleaning Scheduled", "2026/12/10 Spindle oil check Started", "2026/12/22 Way cover cleaning Scheduled",
            }, shown.OrderBy(x => x));
        }

        [Fact]
        public void The_calendar_shows_the_last_months_entries_on_their_days()
        {
            Dictionary<int, string> days = null;
            Play(OpenByMenu(), (Is<McMaintenanceHistoryPlanForm>(), f =>
            {
                Loaded(f);
                Named<BoolBox>(f, "bbxDispleydData").Value = false;
                var calendar = Named<DataGridView>(f, "dgvHistoryPlanCalendar");
                WaitFor(() => calendar.Visible && calendar.ColumnCount == 31);
                days = calendar.Columns.Cast<DataGridViewColumn>().Where(c => (calendar[c.Index, 1].Value?.ToString() ?? "") != "")
                    .ToDictionary(c => c.Index + 1, c => calendar[c.Index, 1].Value.ToString());
                f.Close();
            }));

            Assert.Equal(new Dictionary<int, string> { [3] = "Coolant leak", [8] = "Way cover cleaning", [10] = "Spindle oil check", [22] = "Way cover cleaning" }, days);
        }

        [Fact]
        public void An_accident_recorded_at_a_time_of_day_is_shown_on_its_day_in_the_calendar()
        {
            // as the accident request records it: the time it was reported
            File.AppendAllText(Path.Combine(DataDir, "mc_accidents.tsv"), "acc-009\tmc-001\tChuck jam\tJaw stuck\tChuck\t2026-12-15T14:30:00\tStarted\tB\tadmin@sample.example\t\t\t\t\tJPY\n");
            List<string> day15 = null;
            Play(OpenByMenu(), (Is<McMaintenanceHistoryPlanForm>(), f =>
            {
                Loaded(f);
                Named<BoolBox>(f, "bbxDispleydData").Value = false;
                var calendar = Named<DataGridView>(f, "dgvHistoryPlanCalendar");
                WaitFor(() => calendar.Visible && calendar.ColumnCount == 31);
                day15 = calendar.Rows.Cast<DataGridViewRow>().Select(x => x.Cells[14].Value?.ToString()).ToList();
                f.Close();
            }));

            Assert.Contains("Chuck jam", day15);
        }

        [Fact]
        public void A_started_inspection_double_clicked_is_completed_stored_and_listed_completed()
        {
            string after = null;
            Play(OpenByMenu(),
                (Is<McMaintenanceHistoryPlanForm>(), f =>
                {
                    Loaded(f);
                    var row = Rows(f).FindIndex(x => x.OccuredOrScheduledDateStr == "2026/12/10");
                    typeof(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.Instance | BindingFlags.NonPublic)
                        .Invoke(Table(f), new object[] { new DataGridViewCellEventArgs(0, row) });
                }),
                (Is<InspectionProgressForm>(), f => { Named<TextBox>(f, "txtRemarks").Text = "Refilled"; Click(f, "btnComplete"); }),
                (x => x is McMaintenanceHistoryPlanForm && Shown(x).Contains("2026/12/10 Spindle oil check Completed"), f =>
                {
                    after = Shown(f).Single(x => x.StartsWith("2026/12/10"));
                    f.Close();
                }));

            Assert.Equal("2026/12/10 Spindle oil check Completed", after);
            var stored = Service.SearchMcMaintenanceItem(new McMaintenanceItemSearchCondition()).McInspections["mi-001"].Single(x => x.Id == "mins-003");
            Assert.Equal((McInspectionState.Completed, McInspectionResultType.Ok, "Refilled"), (stored.State, stored.Result, stored.Remarks));
        }

        [Fact]
        public void Excel_writes_the_table_to_the_workbook_offered_in_the_document_folder()
        {
            Play(OpenByMenu(),
                (Is<McMaintenanceHistoryPlanForm>(), f => { Loaded(f); Named<Button>(f, "btnOutputExcel").PerformClick(); }),
                // the save dialog offers the document folder and the table's name: Save
                (x => x.GetType().FullName.Contains("CommonDialog"), f => Find<Button>(f).First(x => x.Text.Replace("&", "") == "Save").PerformClick()),
                (x => x is McMaintenanceHistoryPlanForm && Directory.GetFiles(DocDir, "*.xlsx").Any(), f => f.Close()));

            var path = Directory.GetFiles(DocDir, "*.xlsx").Single();
            Assert.StartsWith("MaintenanceHistoryPlan_Table_", Path.GetFileName(path));
            using (var package = new ExcelPackage(new FileInfo(path)))
            {
                var sheet = package.Workbook.Worksheets.First();
                var values = sheet.Cells[sheet.Dimension.Address].Select(x => x.Text).ToList();
                Assert.Contains("Coolant leak", values);
                Assert.Equal(9, values.Count(x => x == "Way cover cleaning"));
            }
        }

        [Fact]
        public void Columns_shows_the_columns_chosen_and_keeps_them_in_the_settings()
        {
            string[] headers = null;
            Play(OpenByMenu(),
                (Is<McMaintenanceHistoryPlanForm>(), f => { Loaded(f); Named<Button>(f, "btnColumnVisibleConfig").PerformClick(); }),
                (Is<CommonColumnVisibleSelectForm>(), f =>
                {
                    var list = Find<CheckedListBox>(f).Single();
                    for (int i = 0; i < list.Items.Count; i++)
                        list.SetItemChecked(i, new[] { "MachineryName", "MaintenanceName", "LaunchStateStr" }.Contains(((KMV.DataSources.GridDisplayInfo)list.Items[i]).DisplayProperty));
                    Find<Button>(f).First(x => x.Text == "OK").PerformClick();
                }),
                (Is<McMaintenanceHistoryPlanForm>(), f =>
                {
                    headers = Table(f).Columns.Cast<DataGridViewColumn>().Select(x => x.HeaderText).ToArray();
                    f.Close();
                }));

            Assert.Equal(new[] { "Machine", "Maintenance", "State" }, headers);
            Assert.True(ViewerPlugin.Config.TableClmVisibles["LaunchStateStr"]);
            Assert.False(ViewerPlugin.Config.TableClmVisibles["McPartsName"]);
        }

        [Fact]
        public void The_calendars_next_month_past_the_period_asks_then_widens_the_period_and_searches_again()
        {
            string asked = null, month = null, entry = null;
            Play(OpenByMenu(),
                (Is<McMaintenanceHistoryPlanForm>(), f =>
                {
                    Loaded(f);
                    Named<BoolBox>(f, "bbxDispleydData").Value = false;
                    Click(f, "btnMoveNextMonth");
                }),
                (IsMessage, f => { asked = MessageOf(f); ((IMsgBoxForm)f).ClickFirstButton(); }),
                (x => x is McMaintenanceHistoryPlanForm && Named<Button>(x, "btnSelectYearMonth").Text == "2027/01", f =>
                {
                    var calendar = Named<DataGridView>(f, "dgvHistoryPlanCalendar");
                    month = Named<Button>(f, "btnSelectYearMonth").Text;
                    entry = calendar[4, 1].Value?.ToString();
                    f.Close();
                }));

            Assert.Contains("Widen the period and search again?", asked);
            Assert.Equal("2027/01", month);
            // the way cover cleaning of 5 Jan 2027, searched with the period widened to January
            Assert.Equal("Way cover cleaning", entry);
            Assert.Equal(new DateTime(2027, 1, 31), ViewerPlugin.Config.SearchCondition.ToDate);
        }

        [Fact]
        public void Update_with_no_machine_chosen_gives_its_message()
        {
            string message = null;
            Play(OpenByMenu(),
                (Is<McMaintenanceHistoryPlanForm>(), f =>
                {
                    Loaded(f);
                    Named<CheckableMcSelectCtrl>(f, "ctrlMcSelect").McInfos = new List<MachineInfo>();
                    Click(f, "btnUpdate");
                }),
                (IsMessage, f => { message = MessageOf(f); ((IMsgBoxForm)f).ClickFirstButton(); }),
                (Is<McMaintenanceHistoryPlanForm>(), f => f.Close()));

            Assert.Contains("Select one or more machines.", message);
        }
    }
}
