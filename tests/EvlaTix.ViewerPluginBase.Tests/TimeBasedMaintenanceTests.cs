using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.TimeBasedMaintenances;
using EvlaTix.TimeBasedMaintenancePlugin;
using EvlaTix.TimeBasedMaintenancePlugin.Forms;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.TimeBasedMaintenance;
using Moq;
using Ralvero.Common.UI;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The time-based maintenance (part 060): opened by its menu item, the chosen machines' maintenance items with their
    /// recorded and scheduled inspections a month a column (Sep 2026 to Feb 2027 of the sample rows)
    /// </summary>
    [Collection("Viewer")]
    public class TimeBasedMaintenanceTests : PluginJobTest
    {
        public TimeBasedMaintenanceTests()
        {
            var (mcs, mcIds) = Service.GetAllMcInfosAndFullAccessMcIds();
            Viewer.Setup(x => x.DbManager.GetAllMcInfosAndFullAccessMcIds(true, false)).Returns((mcs.ToMachineInfos(), mcIds));
            Viewer.Setup(x => x.ServerInfo).Returns(new ServerInfo { AccessableMcExists = true });
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { f.ShowDialog(); f.Dispose(); });
            var condition = ViewerPlugin.Config.SearchCondition;
            condition.SelectedMcIdList = new List<string> { "mc-001", "mc-002" };
            condition.InspectionScheguledFromDate = new DateTime(2026, 9, 1);
            condition.InspectionScheguledToDate = new DateTime(2027, 2, 28);
        }

        public override void Dispose()
        {
            ViewerPlugin.Config.CopyFrom(new Config());
            base.Dispose();
        }

        static System.Action OpenByMenu()
        {
            var item = new ViewerPlugin().GetMenuItems().Single();
            Assert.Equal("EvlaTix.TimeBasedMaintenancePluginTimeBasedMaintenance", item.MenuId);
            Assert.Equal("Time-based maintenance", item.Text);
            return () => item.Action();
        }

        static DataGridView Table(Form f) => Named<DataGridView>(f, "dgvItems");

        static List<string[]> Rows(Form f) => Table(f).Rows.Cast<DataGridViewRow>()
            .Select(r => r.Cells.Cast<DataGridViewCell>().Select(c => c.Value?.ToString() ?? "").ToArray()).ToList();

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

        /// <summary>Waits for the first search, then shows the machine picked in the machine box</summary>
        static void ShowMachine(Form f, string name)
        {
            WaitFor(() => Table(f).Rows.Count > 0);
            var cbo = Named<ComboBox>(f, "cboMc");
            cbo.SelectedIndex = cbo.Items.Cast<object>().ToList().FindIndex(x => x.ToString().EndsWith(name));
        }

        /// <summary>Clicks the month cell of the item's row as the user does</summary>
        static void ClickMonth(Form f, string item, string month)
        {
            var dgv = Table(f);
            var row = dgv.Rows.Cast<DataGridViewRow>().Single(x => x.Cells[0].Value.ToString() == item).Index;
            var column = dgv.Columns.Cast<DataGridViewColumn>().Single(x => x.HeaderText == month).Index;
            typeof(DataGridView).GetMethod("OnCellClick", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(dgv, new object[] { new DataGridViewCellEventArgs(column, row) });
        }

        static string Month(Form f, string item, string month)
        {
            var dgv = Table(f);
            var column = dgv.Columns.Cast<DataGridViewColumn>().Single(x => x.HeaderText == month).Index;
            return dgv.Rows.Cast<DataGridViewRow>().Single(x => x.Cells[0].Value.ToString() == item).Cells[column].Value.ToString();
        }

        static List<McInspection> Inspections(Ralvero.Valvario.KMC.WebService service, string itemId) =>
            service.SearchMcMaintenanceItem(new McMaintenanceItemSearchCondition()).McInspections[itemId];

        [Fact]
        public void The_menu_item_opens_the_items_of_both_machines_with_their_recorded_and_scheduled_inspections_a_month()
        {
            List<string[]> rows = null;
            string[] headers = null;
            bool shortage = false;
            Play(OpenByMenu(),
                (Is<TimeBasedMaintenanceForm>(), f =>
                {
                    WaitFor(() => Table(f).Rows.Count > 0);
                    rows = Rows(f);
                    headers = Table(f).Columns.Cast<DataGridViewColumn>().Select(x => x.HeaderText).ToArray();
                    ShowMachine(f, "MC-1 Vertical center");
                    shortage = Named<Control>(f, "capCautionShortageMcInfo").Visible;
                    f.Close();
                }));

            Assert.Equal(new[] { "Maintenance", "Content", "Part", "Impact", "Cycle", "2026/09", "2026/10", "2026/11", "2026/12", "2027/01", "2027/02" }, headers);
            Assert.Equal(new[] { "Spindle oil check", "Coolant filter exchange", "Way cover cleaning" }, rows.Select(x => x[0]));
            // monthly from 10 Jan: done OK in Oct, NG in Nov, started in Dec, scheduled otherwise
            Assert.Equal(new[] { "○10", "●10", "×10", "▶10", "○10", "○10" }, rows[0].Skip(5));
            Assert.Equal(new[] { "○1", "", "", "○1", "", "" }, rows[1].Skip(5));
            // every 14 days from 1 Sep to 31 Jan
            Assert.Equal(new[] { "○1 ○15 ○29", "○13 ○27", "○10 ○24", "○8 ○22", "○5 ○19", "" }, rows[2].Skip(5));
            // the sample machines' maintenance data (maker, model, serial number) is not filled in
            Assert.True(shortage);
        }

        [Fact]
        public void An_item_added_to_the_shown_machine_is_stored_and_scheduled_in_the_table()
        {
            string[] added = null;
            Play(OpenByMenu(),
                (Is<TimeBasedMaintenanceForm>(), f => { ShowMachine(f, "MC-1 Vertical center"); Click(f, "btnAdd"); }),
                (Is<McMaintenanceAddForm>(), f =>
                {
                    Named<TextBox>(f, "txtName").Text = "Belt tension";
                    Named<TextBox>(f, "txtPartsName").Text = "Spindle belt";
                    Named<DateTimePicker>(f, "dtpStart").Value = new DateTime(2026, 10, 5);
                    Named<NumericUpDown>(f, "numCycle").Value = 2;
                    Find<Button>(f).Single(x => x.Text == "OK").PerformClick();
                }),
                (x => x is TimeBasedMaintenanceForm && Rows(x).Any(r => r[0] == "Belt tension"), f =>
                {
                    added = Rows(f).Single(r => r[0] == "Belt tension");
                    f.Close();
                }));

            Assert.Equal(new[] { "", "○5", "", "○5", "", "○5" }, added.Skip(5));
            var stored = Service.SearchMcMaintenanceItem(new McMaintenanceItemSearchCondition()).McMaintenanceItems["mc-001"].Single(x => x.MaintenanceName == "Belt tension");
            Assert.Equal(("Spindle belt", new DateTime(2026, 10, 5), 2, CycleUnit.Month), (stored.McPartsName, stored.StartDate, stored.Cycle, stored.CycleUnit));
        }

        [Fact]
        public void A_scheduled_inspection_is_started_and_then_completed_and_stored_on_the_server()
        {
            string started = null, completed = null;
            Play(OpenByMenu(),
                (Is<TimeBasedMaintenanceForm>(), f => { ShowMachine(f, "MC-1 Vertical center"); ClickMonth(f, "Spindle oil check", "2027/01"); }),
                (Is<InspectionProgressForm>(), f => Click(f, "btnStart")),
                (x => x is TimeBasedMaintenanceForm && Month(x, "Spindle oil check", "2027/01") == "▶10", f =>
                {
                    started = Month(f, "Spindle oil check", "2027/01");
                    ClickMonth(f, "Spindle oil check", "2027/01");
                }),
                (Is<InspectionProgressForm>(), f =>
                {
                    Named<ComboBox>(f, "cboResult").SelectedItem = McInspectionResultType.Ng;
                    Named<TextBox>(f, "txtRemarks").Text = "Oil dirty";
                    Click(f, "btnComplete");
                }),
                (x => x is TimeBasedMaintenanceForm && Month(x, "Spindle oil check", "2027/01") == "×10", f =>
                {
                    completed = Month(f, "Spindle oil check", "2027/01");
                    f.Close();
                }));

            Assert.Equal(("▶10", "×10"), (started, completed));
            var stored = Inspections(Service, "mi-001").Single(x => x.ScheduledDate == new DateTime(2027, 1, 10));
            Assert.Equal((McInspectionState.Completed, McInspectionResultType.Ng, "Oil dirty"), (stored.State, stored.Result, stored.Remarks));
        }

        [Fact]
        public void The_machine_settings_show_the_machines_picture()
        {
            bool pictureShown = false, infoPicture = false;
            Play(OpenByMenu(),
                (Is<TimeBasedMaintenanceForm>(), f =>
                {
                    ShowMachine(f, "MC-1 Vertical center");
                    infoPicture = Named<McMaintenanceInfoCtrl>(f, "ctrlMcMaintenanceInfo").McImage != null;
                    Click(f, "btnMcSetting");
                }),
                (Is<KmSelectForm<System.Action>>(), f =>
                {
                    var list = Find<ListBox>(f).Single();
                    list.SelectedIndex = list.Items.Count - 1;
                    Find<Button>(f).First(x => x.Text == "OK").PerformClick();
                }),
                (x => x is KmDialogBase && x.Text == "MC-1 Vertical center", f => { pictureShown = Find<PictureBox>(f).Single().Image != null; f.Close(); }),
                (Is<TimeBasedMaintenanceForm>(), f => f.Close()));

            Assert.True(infoPicture);
            Assert.True(pictureShown);
        }

        [Fact]
        public void Starting_an_inspection_another_user_started_meanwhile_gives_its_message()
        {
            string message = null;
            Play(OpenByMenu(),
                (Is<TimeBasedMaintenanceForm>(), f => { ShowMachine(f, "MC-1 Vertical center"); ClickMonth(f, "Spindle oil check", "2026/09"); }),
                (Is<InspectionProgressForm>(), f =>
                {
                    Service.StartMcInspection(((InspectionProgressForm)f).Inspection.Copy());
                    Click(f, "btnStart");
                }),
                (IsMessage, f => { message = MessageOf(f); ((IMsgBoxForm)f).ClickFirstButton(); }),
                (Is<InspectionProgressForm>(), f => f.Close()),
                (Is<TimeBasedMaintenanceForm>(), f => f.Close()));

            Assert.Contains("The inspection has already been started.", message);
        }
    }
}
