using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Threading;
using System.Windows.Forms;
using EvlaTix.KMV.Enums;
using EvlaTix.KMV.HistoryExports;
using EvlaTix.KMV.DataSources;
using OfficeOpenXml;
using Ralvero.Common.Data;
using Xunit;

namespace EvlaTix.KMV.Tests
{
    /// <summary>
    /// The history export: the periodic, manual and custom exports that the start's timers write from the
    /// stand-in's alarms (two of mc-001 and one of mc-002 added yesterday), and their log
    /// </summary>
    public class HistoryExportTests : IClassFixture<ServerFixture>, IDisposable
    {
        readonly ServerFixture Fx;
        readonly string Dir;

        public HistoryExportTests(ServerFixture fx)
        {
            Fx = fx;
            var day = DateTime.Today.AddDays(-1).ToString("yyyy-MM-dd");
            var alarms = Path.Combine(Fx.Root, "server", "alarms.csv");
            if (File.ReadAllText(alarms).Contains(day).Not())
                File.AppendAllLines(alarms, new[]
                {
                    $"mc-001,{day}T08:00:00,{day}T08:01:00,3001,Coolant low,W-3001,P-30,Shaft,Rough,O3000",
                    $"mc-001,{day}T09:00:00,{day}T09:02:00,3002,Tool broken,W-3002,P-30,Shaft,Finish,O3001",
                    $"mc-002,{day}T10:00:00,{day}T10:05:00,3003,Air pressure low,W-3003,P-31,Gear,Rough,O3002",
                });
            Dir = Path.Combine(Fx.Root, "export-" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(Dir);
            Fx.Start();
        }

        public void Dispose()
        {
            // a message the export's thread showed after its test stopped waiting would block what follows
            foreach (var box in Application.OpenForms.OfType<Form>().Where(x => x is Ralvero.Common.UI.IMsgBoxForm).ToList())
                box.Invoke((Action)box.Close);
            Program.ExportSeq.Term();
            Program.ExportCustomSeq.Term();
            UsageHistories.UsageHistorySeq.Term();
            Program.WebApiHistory.Term();
        }

        /// <summary>Waits (the timers tick every 5 s) until the condition holds</summary>
        static void WaitFor(Func<bool> condition, int seconds = 40)
        {
            var watch = Stopwatch.StartNew();
            while (condition().Not() && watch.Elapsed.TotalSeconds < seconds)
            {
                Application.DoEvents();
                Thread.Sleep(100);
            }
            Assert.True(condition());
        }

        static string AlarmNoHeader => GridDisplayInfo.GetDisplayColumns(typeof(AlarmColumns)).First(x => x.DisplayProperty == nameof(AlarmColumns.AlarmNo)).Header;

        static string[][] ReadSheet(string path)
        {
            using (var package = new ExcelPackage(new FileInfo(path)))
            {
                var ws = package.Workbook.Worksheets.First();
                return Enumerable.Range(1, ws.Dimension.End.Row)
                    .Select(r => Enumerable.Range(1, ws.Dimension.End.Column).Select(c => ws.Cells[r, c].Text).ToArray()).ToArray();
            }
        }

        [Fact]
        public void The_periodic_alarm_export_writes_the_alarms_when_its_time_comes_and_a_manual_one_the_same_both_logged()
        {
            var config = Program.HistoryExportConfig;
            config.OutputDirectory = Dir;
            config.Custom.Enabled = false;
            // Last written yesterday at midnight: due since today's, the search starts from then
            config.Infos[HistoryExportType.Alarm].OutPutTime = DateTime.Today.AddDays(-1);
            // Plays the user: «Alarm history» ticked with the mouse in the dialog of the menu's item, then OK
            var timer = new System.Windows.Forms.Timer { Interval = 100 };
            timer.Tick += (s, e) =>
            {
                var dialog = Application.OpenForms.OfType<Forms.HistoryExportForm>().FirstOrDefault(x => x.Visible);
                if (dialog == null) return;
                timer.Stop();
                var grid = (DataGridView)dialog.Controls.Find("pnlNormalExport", true).Single().Controls.Find("dgvData", true).Single();
                var at = grid.GetCellDisplayRectangle(0, HistoryExportTypeMixin.GetAll().IndexOf(HistoryExportType.Alarm), false);
                var click = new MouseEventArgs(MouseButtons.Left, 1, at.X + at.Width / 2, at.Y + at.Height / 2, 0);
                grid.Focus();
                foreach (var name in new[] { "OnMouseDown", "OnClick", "OnMouseClick", "OnMouseUp" })
                    typeof(Control).GetMethod(name, System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).Invoke(grid, new object[] { click });
                // OK clicked takes the focus from the grid first
                var ok = (Button)dialog.Controls.Find("btnOk", true).Single();
                ok.Focus();
                ok.PerformClick();
            };
            timer.Start();
            new Forms.MenuForm().GetMenuItems().Single(x => x.MenuId == "HistoryExport").Action();
            timer.Dispose();
            Assert.Contains("Enabled=1", File.ReadAllText(Path.Combine(Program.AppDataPath, "HistoryExport.ini")));
            var file = Path.Combine(Dir, "AlarmHistory.xlsx");

            WaitFor(() => File.Exists(file) && Program.HistoryExportDb.GetAll().Any(x => x.OutputFileName == "AlarmHistory.xlsx"));
            config.Infos[HistoryExportType.Alarm].Enabled = false;

            var rows = ReadSheet(file);
            var alarmNo = Array.IndexOf(rows[0], AlarmNoHeader);
            Assert.Equal(new[] { "3001", "3002", "3003" }, rows.Skip(1).Select(x => x[alarmNo]).ToArray());
            var log = Program.HistoryExportDb.GetAll().Last(x => x.OutputFileName == "AlarmHistory.xlsx");
            Assert.Equal((0, 0, DateTime.Today), (log.IsManualOutput, log.NoneData, log.EndDate));
            Assert.True(config.Infos[HistoryExportType.Alarm].OutPutTime > DateTime.Now.AddMinutes(-1));

            // A manual export to another folder writes the same rows, from ten days back
            var manual = Path.Combine(Dir, "manual");
            Directory.CreateDirectory(manual);
            Assert.True(Program.ExportSeq.AddManualExportItem(HistoryExportType.Alarm, manual));
            WaitFor(() => Program.ExportSeq.ManualExportItems.Count == 0);
            Assert.Equal(rows.Select(x => string.Join("|", x)), ReadSheet(Path.Combine(manual, "AlarmHistory.xlsx")).Select(x => string.Join("|", x)));
            log = Program.HistoryExportDb.GetAll().Last();
            Assert.Equal((1, 0, DateTime.Today.AddDays(-10)), (log.IsManualOutput, log.NoneData, log.StartDate));
        }

        [Fact]
        public void The_periodic_export_writes_the_alarms_of_its_last_output_day_before_that_output()
        {
            var alarms = Path.Combine(Fx.Root, "server", "alarms.csv");
            var before = File.ReadAllText(alarms);
            var day = DateTime.Today.AddDays(-2).ToString("yyyy-MM-dd");
            File.AppendAllLines(alarms, new[] { $"mc-001,{day}T08:00:00,{day}T08:01:00,3004,Door open,W-3004,P-30,Shaft,Rough,O3000" });
            try
            {
                var config = Program.HistoryExportConfig;
                config.OutputDirectory = Dir;
                config.Custom.Enabled = false;
                // Last written two days ago at noon, by a search that ended at that day's midnight
                config.Infos[HistoryExportType.Alarm].OutPutTime = DateTime.Today.AddDays(-2).AddHours(12);
                config.Infos[HistoryExportType.Alarm].Enabled = true;
                WaitFor(() => config.Infos[HistoryExportType.Alarm].OutPutTime > DateTime.Today);
                config.Infos[HistoryExportType.Alarm].Enabled = false;
                config.LockWrite();
                var rows = ReadSheet(Path.Combine(Dir, "AlarmHistory.xlsx"));
                Assert.Equal(new[] { "3004", "3001", "3002", "3003" }, rows.Skip(1).Select(x => x[Array.IndexOf(rows[0], AlarmNoHeader)]).ToArray());
            }
            finally
            {
                File.WriteAllText(alarms, before);
            }
        }

        [Fact]
        public void A_custom_export_writes_only_its_columns_under_its_headers()
        {
            var config = Program.HistoryExportConfig;
            config.Infos[HistoryExportType.Alarm].OutPutTime = DateTime.Today.AddDays(-1);
            var info = new ExportCustomInfo { Enabled = true, TargetType = HistoryExportType.Alarm, OutputPath = Path.Combine(Dir, "custom.xlsx"), OutPutTime = DateTime.Today.AddDays(-1) };
            info.RefreshColumns(true);
            foreach (var column in info.CustomColumns)
                column.Value.Out = column.Key == nameof(AlarmColumns.AlarmNo) || column.Key == nameof(AlarmColumns.AlarmContent);
            info.CustomColumns[nameof(AlarmColumns.AlarmNo)].OutHeaderName = "No.";
            info.CheckValidate(config.Custom, false);
            config.Custom.CustomInfos.Add(info);
            config.Custom.Enabled = true;

            WaitFor(() => File.Exists(info.OutputPath) && info.OutPutTime > DateTime.Today);
            config.Custom.Enabled = false;
            config.Custom.CustomInfos.Clear();

            var rows = ReadSheet(info.OutputPath);
            Assert.Equal(new[] { GridDisplayInfo.GetDisplayColumns(typeof(AlarmColumns)).First(x => x.DisplayProperty == nameof(AlarmColumns.AlarmContent)).Header, "No." }, rows[0]);
            Assert.Equal(new[] { "Coolant low|3001", "Tool broken|3002", "Air pressure low|3003" }, rows.Skip(1).Select(x => string.Join("|", x)).ToArray());
        }

        [Fact]
        public void A_manual_export_to_a_folder_that_does_not_exist_gives_its_message()
        {
            Program.HistoryExportConfig.Custom.Enabled = false;
            Assert.True(Program.ExportSeq.AddManualExportItem(HistoryExportType.Alarm, Path.Combine(Dir, "missing")));

            Form box = null;
            WaitFor(() => (box = Application.OpenForms.OfType<Form>().FirstOrDefault(x => x is Ralvero.Common.UI.IMsgBoxForm && x.Visible)) != null);
            var message = string.Join(" ", box.Controls.OfType<Label>().Select(x => x.Text));
            box.Invoke((Action)box.Close);

            Assert.Contains(Program.ResStr.Get("HistoryExportSeq", 1).FormatStr(HistoryExportType.Alarm.Name()), message);
            WaitFor(() => Program.ExportSeq.ManualExportItems.Count == 0);
            Assert.False(Directory.Exists(Path.Combine(Dir, "missing")));
        }

        [Fact]
        public void Closing_a_screen_adds_a_usage_history_row_and_a_server_call_a_web_api_history_row_both_uploaded()
        {
            var file = Path.Combine(Fx.Root, "server", "usage_histories.csv");
            var before = File.Exists(file) ? File.ReadAllLines(file).Length : 0;
            Program.Service.SearchDwhAlarm(new GalleVio.AzureDb.SearchConditions.AlarmSearchCondition { McIdFilterEnabled = true, SelectedMcIdList = { "mc-002" } });
            HistoryDataSearchTests.ShowMainForm();
            Skin.ProgressDisable(() => new Forms.MenuForm().GetMenuItems().Single(x => x.MenuId == "McInfoView").Action());
            var form = Application.OpenForms.OfType<Forms.McInfoViewForm>().Last();
            Application.DoEvents();
            var title = form.Text;
            form.Close();

            // the rows of the screens other tests closed may be uploaded with it
            WaitFor(() => File.Exists(file) && File.ReadAllLines(file).Skip(before).Any(x => x.StartsWith("admin," + title + ",")));
            var calls = Path.Combine(Fx.Root, "server", "web_api_histories.csv");
            WaitFor(() => File.Exists(calls) && File.ReadAllText(calls).Contains(",Viewer,SearchDwhAlarm,"));
            Assert.Contains(File.ReadAllLines(calls), x => x.StartsWith("admin,Viewer,SearchDwhAlarm,") && x.Contains(",mc-002,True,"));
        }

        [Fact]
        public void A_screen_gives_the_plug_ins_its_manual_page_from_the_server_list()
        {
            var program = Path.GetFileNameWithoutExtension(Application.ExecutablePath);
            File.AppendAllLines(Path.Combine(Fx.Root, "server", "app_manuals.csv"), new[] { $"{Forms.OperationRateForm.GetMenuId()},{program},?docs=operating-status" });
            using (var form = new Forms.OperationRateForm())
                Assert.Equal("?docs=operating-status", new ViewerForPlugin().GetManualUrlByForm(form));
        }
    }
}
