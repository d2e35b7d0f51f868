using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMV.Forms;
using EvlaTix.KMV.OperationRates;
using GalleVio.AzureDb;
using OfficeOpenXml;
using Xunit;

namespace EvlaTix.KMV.Tests
{
    /// <summary>The operating status monitor: the menu's item opens OperationRateForm, which shows each machine's daily rates from the stand-in's logs against the thresholds</summary>
    public class OperationRateTests : IClassFixture<ServerFixture>
    {
        readonly ServerFixture Fx;

        public OperationRateTests(ServerFixture fx)
        {
            Fx = fx;
        }

        static T Find<T>(Control form, string name) where T : Control => (T)form.Controls.Find(name, true).Single();

        static void Pump(Func<bool> until)
        {
            var end = DateTime.Now.AddSeconds(20);
            while (!until() && DateTime.Now < end) Application.DoEvents();
        }

        [Fact]
        public void The_operating_status_shows_the_running_rates_and_a_threshold_changed_in_its_dialog_is_stored()
        {
            Fx.Start();
            HistoryDataSearchTests.ShowMainForm();
            Program.EditedConfig.RunningTimeRateReportSearchConfig.SelectedMcIdList = new List<string> { "mc-001", "mc-002" };
            new MenuForm().GetMenuItems().Single(x => x.MenuId == OperationRateForm.GetMenuId()).Action();
            var form = Application.OpenForms.OfType<OperationRateForm>().Last();
            var grid = Find<DataGridView>(form, "dgvReport");
            Pump(() => grid.Rows.Count > 2);
            // The period as the user enters it: each picker's value is taken when it is left (Validated)
            foreach (var name in new[] { "dtpStart", "dtpEnd" })
            {
                var picker = Find<DateTimePicker>(form, name);
                picker.Value = new DateTime(2026, 11, 10);
                typeof(Control).GetMethod("OnValidated", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).Invoke(picker, new object[] { EventArgs.Empty });
            }
            Find<Button>(form, "btnRefresh").PerformClick();
            Pump(() => false == string.IsNullOrEmpty(DayCell(grid, "mc-002")?.Value?.ToString()) && DayCell(grid, "mc-002").Value.ToString().EndsWith("%"));

            // mc-001 ran 3 + 4 hours of the day, mc-002 13 hours (a pause of its program counts)
            Assert.Equal("29%", DayCell(grid, "mc-001").Value);
            Assert.Equal("54%", DayCell(grid, "mc-002").Value);

            // The company's thresholds on the server: good from 50 %, bad under 30 %
            using (var dialog = new OperationRateThresholdForm())
            {
                dialog.Show();
                dialog.chkUseLocal.Checked = false;
                var row = dialog.dgv.Rows.Cast<DataGridViewRow>().Single(x => (OperationRateValueType)x.Tag == OperationRateValueType.RunningTimeRate);
                row.Cells["Lower"].Value = "0.3";
                row.Cells["Upper"].Value = "0.5";
                AllButtons(dialog).Single(x => x.Text == "OK").PerformClick();
                Assert.Equal(DialogResult.OK, dialog.DialogResult);
            }
            var stored = Program.Service.GetOperationRateThresholds()[OperationRateValueType.RunningTimeRate];
            Assert.Equal((0.3, 0.5), (stored.Lower, stored.Upper));
            Assert.Equal(Color.FromArgb(255, 120, 120), OperationRateThresholdMixIn.GetThreshold(OperationRateValueType.RunningTimeRate).GetColor(7 / 24d, OperationRateValueType.RunningTimeRate, false));
            Assert.Equal(Color.FromArgb(146, 208, 80), OperationRateThresholdMixIn.GetThreshold(OperationRateValueType.RunningTimeRate).GetColor(13 / 24d, OperationRateValueType.RunningTimeRate, false));
            form.Close();
        }

        [Fact]
        public void The_operating_status_sorted_by_machine_ascending_and_refreshed_keeps_its_day_headers_on_top()
        {
            Fx.Start();
            HistoryDataSearchTests.ShowMainForm();
            Program.EditedConfig.RunningTimeRateReportSearchConfig.SelectedMcIdList = new List<string> { "mc-001", "mc-002" };
            new MenuForm().GetMenuItems().Single(x => x.MenuId == OperationRateForm.GetMenuId()).Action();
            var form = Application.OpenForms.OfType<OperationRateForm>().Last();
            var grid = Find<DataGridView>(form, "dgvReport");
            Pump(() => grid.Rows.Count > 2);
            // «Sort»'s list picks the machine column, then «Ascending» and «Refresh»
            var timer = new Timer { Interval = 200 };
            timer.Tick += (s, e) =>
            {
                var dialog = Application.OpenForms.OfType<KMLib.Forms.KmSelectForm<string>>().FirstOrDefault(x => x.Visible);
                if (dialog == null) return;
                timer.Stop();
                dialog.SelectedValue = OperationRateForm.ResStr(9);
                AllButtons(dialog).Single(x => x.Text == "OK").PerformClick();
            };
            timer.Start();
            Find<Button>(form, "btnSortSelect").PerformClick();
            Find<RadioButton>(form, "radioSortAsc").PerformClick();
            Find<Button>(form, "btnRefresh").PerformClick();
            Application.DoEvents();

            var names = grid.Rows.Cast<DataGridViewRow>().Select(x => x.Cells[5].Value?.ToString() ?? "").ToArray();
            Assert.Equal(new[] { OperationRateForm.ResStr(9), "", "MC-1 Vertical center", "MC-2 Horizontal center" }, names);
            form.Close();
        }

        [Fact]
        public void The_operating_status_Excel_writes_a_named_sheet_per_value_type_with_the_energy_and_PM1_sheets()
        {
            Fx.Start();
            HistoryDataSearchTests.ShowMainForm();
            Program.EditedConfig.RunningTimeRateReportSearchConfig.SelectedMcIdList = new List<string> { "mc-001", "mc-002" };
            new MenuForm().GetMenuItems().Single(x => x.MenuId == OperationRateForm.GetMenuId()).Action();
            var form = Application.OpenForms.OfType<OperationRateForm>().Last();
            var grid = Find<DataGridView>(form, "dgvReport");
            Pump(() => grid.Rows.Count > 2);
            var file = Path.Combine(Path.GetTempPath(), $"OperatingRatio{Guid.NewGuid():N}.xlsx");
            CutResultHighSamplingTests.Answer(() => Find<Button>(form, "btnExcelOut").PerformClick(), CutResultHighSamplingTests.SaveAs(file));
            using (var book = new ExcelPackage(new FileInfo(file)))
            {
                var sheets = book.Workbook.Worksheets.Select(x => x.Name).ToList();
                Assert.Contains(OperationRateValueType.SumEnergy.Name(), sheets);
                Assert.Contains(OperationRateValueType.StagnationPm1Avg.Name(), sheets);
                Assert.Equal(Find<ComboBox>(form, "cboValueType").Items.Count, sheets.Count);
            }
            form.Close();
        }

        static IEnumerable<Button> AllButtons(Control c) => c.Controls.OfType<Button>().Concat(c.Controls.Cast<Control>().SelectMany(AllButtons));

        /// <summary>The first day's cell of the machine's row (the rows carry their machine in Tag)</summary>
        static DataGridViewCell DayCell(DataGridView grid, string mcId)
        {
            var row = grid.Rows.Cast<DataGridViewRow>().FirstOrDefault(x => (x.Tag as MachineInfo)?.McId == mcId);
            return row?.Cells.Cast<DataGridViewCell>().LastOrDefault();
        }
    }
}
