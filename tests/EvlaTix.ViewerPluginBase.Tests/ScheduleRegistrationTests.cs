using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.ScheduleRegistrationPlugin;
using EvlaTix.ScheduleRegistrationPlugin.Forms;
using GalleVio.ServiceArgses;
using Ralvero.Common.Data;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The schedule registration (part 017): its menu item opens the scheduler link settings (the CSV's column of each
    /// schedule field, the target machines and the text that names each in the CSV); InitDevice starts the timer that
    /// sends the oldest CSV of the target folder to the server (UpdateMachinerySchedule) and records each import in the
    /// local SQLite history that HistoryForm lists
    /// </summary>
    [Collection("Viewer")]
    public class ScheduleRegistrationTests : PluginJobTest
    {
        readonly string CsvDir;

        public ScheduleRegistrationTests()
        {
            CsvDir = Path.Combine(DataDir, "ScheduleCsv");
            var (mcs, mcIds) = Service.GetAllMcInfosAndFullAccessMcIds(true, false);
            Viewer.Setup(x => x.DbManager.GetAllMcInfosAndFullAccessMcIds(true, false)).Returns((mcs.ToMachineInfos(), mcIds));
            Viewer.Setup(x => x.TempPath).Returns(Path.Combine(DataDir, "tmp"));
            Viewer.Setup(x => x.DocPath).Returns(DataDir);
            // The viewer's developer mode: the import timer ticks every 12 s instead of every minute
            Viewer.Setup(x => x.Config.DeveloperDebug).Returns(true);
            // Import on, from CsvDir, for mc-001 (named "VC-1" in the CSV) and mc-002 ("HC-2")
            var import = ViewerPlugin.Config.ImportConfig;
            import.Enabled = true;
            import.TargetFolder = CsvDir;
            import.TargetMcs = new List<string> { "mc-001", "mc-002" };
            import.McMatchStrs = new Dictionary<string, string> { ["mc-001"] = "VC-1", ["mc-002"] = "HC-2" };
        }

        public override void Dispose()
        {
            // The timers stop and the history file closes, as at the viewer's end; the shared settings go back to none
            new ViewerPlugin().Term();
            ViewerPlugin.Config.CopyFrom(new Config());
            base.Dispose();
        }

        static System.Action OpenByMenu()
        {
            var item = new ViewerPlugin().GetMenuItems().Single();
            Assert.Equal("Schedule registration", item.Text);
            return () => item.Action();
        }

        /// <summary>The column grid: each field's name and its column, counted from 1</summary>
        static List<string> Columns(Form f) => Named<DataGridView>(f, "dgvClmConfig").Rows.Cast<DataGridViewRow>()
            .Select(x => x.Cells["clmClmName"].Value + "=" + x.Cells["clmClmNo"].Value).ToList();

        static void SetColumn(Form f, CsvColumnType type, int shown) =>
            Named<DataGridView>(f, "dgvClmConfig").Rows.Cast<DataGridViewRow>().Single(x => (CsvColumnType)x.Tag == type).Cells["clmClmNo"].Value = shown;

        static void WaitFor(Func<bool> done)
        {
            var until = DateTime.Now.AddSeconds(25);
            while (!done() && DateTime.Now < until) { Application.DoEvents(); System.Threading.Thread.Sleep(50); }
        }

        [Fact]
        public void The_menu_item_opens_the_settings_with_the_default_columns_and_the_target_machines()
        {
            List<string> columns = null, machines = null;
            Play(OpenByMenu(),
                (Is<ConfigForm>(), f =>
                {
                    columns = Columns(f);
                    machines = Named<DataGridView>(f, "dgvMcStr").Rows.Cast<DataGridViewRow>()
                        .Select(x => string.Join("/", x.Cells.Cast<DataGridViewCell>().Select(c => c.Value))).ToList();
                    f.Close();
                }));

            Assert.Equal(new[] { "Order=1", "Process name=4", "Start date=6", "End date=7", "Machine=8", "Part number=10" }, columns);
            // the machines' places and names from the stand-in's machines.csv
            Assert.Equal(new[] { "Nagoya/B1/Line A/MC-1 Vertical center/VC-1", "Nagoya/B1/Line A/MC-2 Horizontal center/HC-2" }, machines);
        }

        [Fact]
        public void Edited_columns_are_saved_and_read_back()
        {
            string message = null;
            List<string> reopened = null;
            Play(OpenByMenu(),
                (Is<ConfigForm>(), f => { SetColumn(f, CsvColumnType.Order, 3); SetColumn(f, CsvColumnType.PartsNum, 2); Click(f, "btnOk"); }),
                (IsMessage, box => { message = MessageOf(box); box.Close(); }));
            Play(OpenByMenu(), (Is<ConfigForm>(), f => { reopened = Columns(f); f.Close(); }));

            Assert.Contains("The settings have been saved.", message);
            Assert.Equal(new[] { "Order=3", "Process name=4", "Start date=6", "End date=7", "Machine=8", "Part number=2" }, reopened);
            // as the viewer keeps them between starts: written to its settings and read into a new config (zero-based)
            var back = new Config();
            back.FromConfigString(ViewerPlugin.Config.ToConfigString());
            Assert.Equal((2, 1, 5), (back.ImportConfig.CsvClmNos[CsvColumnType.Order], back.ImportConfig.CsvClmNos[CsvColumnType.PartsNum], back.ImportConfig.CsvClmNos[CsvColumnType.StartDate]));
        }

        [Fact]
        public void Two_fields_on_one_column_are_refused_with_a_message()
        {
            string message = null;
            Play(OpenByMenu(),
                (Is<ConfigForm>(), f => { SetColumn(f, CsvColumnType.PartsNum, 1); Click(f, "btnOk"); }),
                (IsMessage, box => { message = MessageOf(box); box.Close(); }),
                (Is<ConfigForm>(), f => f.Close()));

            Assert.Contains("Two column types have the same column number.", message);
            Assert.Equal(9, ViewerPlugin.Config.ImportConfig.CsvClmNos[CsvColumnType.PartsNum]);
        }

        [Fact]
        public void The_timer_sends_a_schedule_csv_to_the_server_and_the_history_shows_the_import()
        {
            // columns: order, -, -, process, -, start, end, machine, -, part number (local times); the press is no target
            Directory.CreateDirectory(CsvDir);
            File.WriteAllLines(Path.Combine(CsvDir, "plan.csv"), new[]
            {
                "\"501\",a,b,OP10,c,2026/12/20 08:00:00,2026/12/20 10:30:00,vc-1,d,P-100",
                "502,a,b,OP20,c,2026/12/20 09:00:00,2026/12/20 11:00:00,HC-2,d,P-200",
                "503,a,b,OP30,c,2026/12/20 09:00:00,2026/12/20 11:00:00,Press 7,d,P-300",
            }, SJis.Encoding);
            new ViewerPlugin().InitDevice();
            WaitFor(() => !File.Exists(Path.Combine(CsvDir, "plan.csv")));

            var found = Service.SearchMachinerySchedule(new SearchMachineryScheduleArgs
            {
                McIds = new List<string> { "mc-001", "mc-002", "mc-101" },
                SearchStart = new DateTime(2026, 12, 19), SearchEnd = new DateTime(2026, 12, 21),
            });
            DateTime Utc(int h, int m) => new DateTime(2026, 12, 20, h, m, 0, DateTimeKind.Local).ToUniversalTime();
            Assert.Equal(new[] { ("mc-001", "OP10", "P-100", Utc(8, 0), Utc(10, 30)), ("mc-002", "OP20", "P-200", Utc(9, 0), Utc(11, 0)) },
                found.Select(x => (x.McId, x.ProcessName, x.PartsNum, x.StartDate, x.EndDate)).OrderBy(x => x.McId));
            Assert.Contains(File.ReadAllLines(Path.Combine(DataDir, "machinery_schedules.csv")), x => x.EndsWith(",501,admin"));
            // the sent file is kept in SendingCsv
            Assert.Single(Directory.GetFiles(Path.Combine(CsvDir, "SendingCsv"), "*_plan.csv"));

            List<string> history = null;
            Play(OpenByMenu(),
                (Is<ConfigForm>(), f => Click(f, "btnHistory")),
                (Is<HistoryForm>(), f =>
                {
                    history = Named<DataGridView>(f, "dgvHistory").Rows.Cast<DataGridViewRow>()
                        .Select(x => x.Cells["clmFileName"].Value + " " + x.Cells["clmResult"].Value).ToList();
                    f.Close();
                }),
                (Is<ConfigForm>(), f => f.Close()));
            Assert.Equal(new[] { "plan.csv Success" }, history);
            // the viewer's next start opens the history kept (its table's columns read back from the file)
            new ViewerPlugin().Term();
            new ViewerPlugin().InitDevice();
        }

        [Fact]
        public void A_csv_with_too_few_columns_goes_to_ErrCsv_and_the_history_gives_the_reason()
        {
            Directory.CreateDirectory(CsvDir);
            File.WriteAllLines(Path.Combine(CsvDir, "short.csv"), new[] { "501,OP10,vc-1" }, SJis.Encoding);
            new ViewerPlugin().InitDevice();
            // the timer's action, run now rather than at its first tick
            ViewerPlugin.ScheduleSeq.CsvSendAction();

            Assert.Single(Directory.GetFiles(Path.Combine(CsvDir, "ErrCsv"), "*_short.csv"));
            var history = ViewerPlugin.HistorySeq.GetImportHistories().Single();
            Assert.Equal(("short.csv", 0, "The CSV file has too few columns."), (history.FileName, history.IsSuccess, history.ErrMessage));
        }

        [Fact]
        public void The_debug_schedule_hook_writes_a_schedule_csv_into_the_target_folder()
        {
            new ViewerPlugin().InitDevice();
            ((ViewerPluginBase)new ViewerPlugin()).CreateDebugScheduleCsv();
            var file = Path.Combine(CsvDir, "DebugSchedule.csv");
            WaitFor(() => File.Exists(file) && new FileInfo(file).Length > 0);

            // one row for each of the debug machines, none of them a target here: an hour each, from the same start
            var rows = File.ReadAllLines(file, SJis.Encoding).Select(x => x.Split(',')).ToList();
            Assert.Equal(3, rows.Count);
            Assert.All(rows, x => Assert.Equal(("220", "UnknownMc1", 10), (x[0], x[7], x.Length)));
            Assert.All(rows, x => Assert.Equal(TimeSpan.FromHours(1), DateTime.Parse(x[6]) - DateTime.Parse(x[5])));
            Assert.Single(rows.Select(x => x[5]).Distinct());
        }
    }
}
