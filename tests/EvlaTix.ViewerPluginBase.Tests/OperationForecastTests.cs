using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.AppDashBoards;
using EvlaTix.OperationForecastPlugin;
using EvlaTix.OperationForecastPlugin.McProcessModelEdit;
using EvlaTix.OperationForecastPlugin.OperationForecast;
using GalleVio.ServiceArgses;
using Moq;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The operation forecast (part 047): its two menu items open the forecast of the chosen machines (where each stands
    /// in its process's machining model: time to the next stop, the stop's length and work, time to the next machining;
    /// the work schedule of today's process ends) and the machining model editor (a pause step's time fixed and reset),
    /// against the stand-in's mc_states.csv, mc_process_models.csv and machinery_schedules.csv
    /// </summary>
    [Collection("Viewer")]
    public class OperationForecastTests : PluginJobTest
    {
        readonly Form MainForm = new Form();

        public OperationForecastTests()
        {
            var mcs = new MachineInfos { Service = Service };
            mcs.Refresh(false);
            Viewer.Setup(x => x.MachineInfos).Returns(mcs);
            Viewer.Setup(x => x.MainForm).Returns(MainForm);
            Viewer.Setup(x => x.DocPath).Returns(DataDir);
            Viewer.Setup(x => x.Config.DeveloperDebug).Returns(true);
            // The screens are MDI children in the viewer; here each is shown modal until the test closes it
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { f.ShowDialog(); f.Dispose(); });
            // mc-001 cuts P-100 OP10: 6 minutes into the process when its current cut began 2 minutes ago
            File.WriteAllLines(Path.Combine(DataDir, "mc_states.csv"), new[] { "mc-001,Cut,P-100,OP10,O1000,6,2" });
            ViewerPlugin.Config.OperationForecast.McIds = new List<string> { "mc-001" };
        }

        public override void Dispose()
        {
            // A closed screen leaves its settings in the plug-in's shared config: back to the defaults for the next test
            ViewerPlugin.Config.OperationForecast.CopyFrom(new OperationForecastConfig());
            ViewerPlugin.Config.ModelEdit.CopyFrom(new ModelEditConfig());
            MainForm.Dispose();
            base.Dispose();
        }

        static System.Action OpenByMenu(int index, string text)
        {
            var item = new ViewerPlugin().GetMenuItems()[index];
            Assert.Equal(text, item.Text);
            return () => item.Action();
        }

        static void WaitFor(Func<bool> done)
        {
            var until = DateTime.Now.AddSeconds(60);
            while (!done() && DateTime.Now < until) { Application.DoEvents(); System.Threading.Thread.Sleep(10); }
        }

        /// <summary>The forecast row of the machine</summary>
        static McStateCtl Row(Form f) => Find<McStateCtl>(f).FirstOrDefault(x => x.DataContext != null);

        /// <summary>The forecast screen once the server's states are drawn (waited for between the timer's ticks, so that the
        /// screen's update can draw on its thread)</summary>
        static bool Drawn(Form f) => f is OperationForecastForm && Row(f) != null;

        static string Text(Control c, string name) => Named<Label>(c, name).Text;

        [Fact]
        public void The_forecast_shows_the_next_stop_its_work_and_the_next_machining_from_the_model()
        {
            (string, string, string, string, string) shown = default;
            Play(OpenByMenu(0, "Interference and work order forecast"),
                (Drawn, f =>
                {
                    var row = Row(f);
                    shown = (Text(row, "lblMcName"), Text(row, "lblTimeToNextStop"), Text(row, "lbWorkingTime"), Text(row, "lblNextProcessingTime"), Text(row, "lblPauseReason"));
                    f.Close();
                }));

            // steps of 5, 1 (measure), 10, 2 (chip removal), 15 minutes: 8 minutes in, the chip removal comes in 8 minutes,
            // takes 2, and the machining goes on in 10
            Assert.Equal(("MC-1 Vertical center", "8", "2", "10", "Chip removal"), shown);
        }

        [Fact]
        public void The_machines_chosen_on_the_screen_are_forecast_and_kept_in_the_settings()
        {
            ViewerPlugin.Config.OperationForecast.McIds = new List<string>();
            string count = null, next = null;
            Play(OpenByMenu(0, "Interference and work order forecast"),
                (f => f is OperationForecastForm && Named<Button>(f, "btnMcSelect").CanSelect, f => Click(f, "btnMcSelect")),
                (Is<KMLib.Forms.McSelectForm>(), f =>
                {
                    ((KMLib.Forms.McSelectForm)f).View.SetSelectedValues(((MachineInfos)KMVL.Program.Viewer.MachineInfos).Where(x => x.McId == "mc-001"));
                    Find<Button>(f).First(x => x.Text == "OK").PerformClick();
                }),
                (Drawn, f =>
                {
                    count = Text(f, "labelSelectedMc");
                    next = Text(Row(f), "lblTimeToNextStop");
                    f.Close();
                }));

            Assert.Equal(("1 machines selected", "8"), (count, next));
            Assert.Equal(new[] { "mc-001" }, ViewerPlugin.Config.OperationForecast.McIds);
        }

        [Fact]
        public void The_work_schedule_lists_the_process_ends_of_todays_schedules()
        {
            // two runs of P-100 OP10 on mc-001 today, 12:00 to 13:00 and 13:00 to 14:00 (the file holds UTC)
            string Utc(int hour) => DateTime.Today.AddHours(hour).ToUniversalTime().ToString("yyyy/MM/dd HH:mm:ss");
            File.WriteAllLines(Path.Combine(DataDir, "machinery_schedules.csv"), new[]
            {
                $"sch-1,mc-001,{Utc(12)},{Utc(13)},OP10,P-100",
                $"sch-2,mc-001,{Utc(13)},{Utc(14)},OP10,P-100",
            });
            List<string> rows = null;
            var scheduleShown = false;
            Play(OpenByMenu(0, "Interference and work order forecast"),
                (Drawn, f =>
                {
                    // the view switch: the work schedule instead of the order forecast
                    Named<BoolBox>(f, "bolForecastShow").Value = false;
                }),
                (f => f is OperationForecastForm && Named<DataGridView>(f, "dgv").RowCount > 0, f =>
                {
                    scheduleShown = Named<Control>(f, "pnlSchedule").Visible && !Named<Control>(f, "pnlMcStates").Visible;
                    rows = Named<DataGridView>(f, "dgv").Rows.Cast<DataGridViewRow>().Select(r => string.Join(" ", r.Cells.Cast<DataGridViewCell>().Take(5).Select(c => c.Value))).ToList();
                    f.Close();
                }));

            Assert.True(scheduleShown);
            // each run split by the model ends in its process end
            Assert.Equal(new[] { "13:00 Process end P-100 OP10 MC-1 Vertical center", "14:00 Process end P-100 OP10 MC-1 Vertical center" }, rows);
        }

        [Fact]
        public void The_display_settings_hide_the_items_left_unticked_and_show_the_schedule_chart()
        {
            bool workShown = true, chartShown = false;
            Play(OpenByMenu(0, "Interference and work order forecast"),
                (Drawn, f => Click(f, "btnDisplaySetting")),
                (Is<DisplaySettingForm>(), f =>
                {
                    Named<KMLib.Controls.KmCheckedListBox>(f, "chkListViewItems").SelectItems(McStateItemTypeMixIn.GetAll().Where(x => x != McStateItemType.WorkDetail));
                    Named<BoolBox>(f, "bolScheduleVisible").Value = true;
                    Click(f, "btnOk");
                }),
                // (once the screen has taken the settings)
                (f => Drawn(f) && !Named<Control>(Row(f), "pnlWorkDetail").Visible, f =>
                {
                    var row = Row(f);
                    workShown = Named<Control>(row, "pnlWorkDetail").Visible;
                    chartShown = Named<Control>(row, "ctrlChart").Visible;
                    f.Close();
                }));

            Assert.False(workShown);
            Assert.True(chartShown);
            // kept in the plug-in's settings when the screen closes
            Assert.False(ViewerPlugin.Config.OperationForecast.McStateItemVisibles[McStateItemType.WorkDetail]);
            Assert.True(ViewerPlugin.Config.OperationForecast.McStateItemVisibles[McStateItemType.McName]);
        }

        [Fact]
        public void On_a_dashboard_the_forecast_takes_the_machines_the_dashboard_hands_on()
        {
            ViewerPlugin.Config.OperationForecast.McIds = new List<string>();
            var form = ViewerPlugin.GetForecastFormFunc()(new AppDashboardSeq());
            string next = null;
            var before = true;
            Play(() => form.ShowDialog(),
                (Is<OperationForecastForm>(), f =>
                {
                    before = Row(f) != null;
                    ((KMVL.AppDashboards.IDashboardApp)f).UpdateAction(new UpdateActionArgs(UpdateActionType.Refresh, new List<string> { "mc-001", "mc-404" }, new AppDashboardSeq()));
                }),
                (Drawn, f => { next = Text(Row(f), "lblTimeToNextStop"); f.Close(); }));
            form.Dispose();

            Assert.False(before);
            Assert.Equal("8", next);
            // the dashboard's app keeps its own settings: the plug-in's stay as they were
            Assert.Empty(ViewerPlugin.Config.OperationForecast.McIds);
        }

        /// <summary>The model editor with mc-001 and its model P-100 / OP10 / O1000 chosen in its pickers and read</summary>
        static (Func<Form, bool>, Action<Form>)[] ChooseModel(string machine, params (Func<Form, bool>, Action<Form>)[] then)
        {
            return new (Func<Form, bool>, Action<Form>)[]
            {
                (Is<ModelEditForm>(), f =>
                {
                    // once shown, the screen reads its settings into its controls: then the machine's picker
                    var mcSelect = Named<KMV.Controls.CheckableMcSelectCtrl>(f, "mcSelectCtrl");
                    WaitFor(() => mcSelect.McInfo != null);
                    Find<Button>(mcSelect).Single(x => x.Text == "...").PerformClick();
                }),
                (x => x is KMLib.Forms.KmSelectForm<MachineInfo>, f =>
                {
                    var list = Find<ListBox>(f).First();
                    list.SelectedIndex = list.Items.Cast<object>().ToList().FindIndex(x => x.ToString().Contains(machine));
                    Find<Button>(f).First(x => x.Tag is MsgBoxButtons t && t == MsgBoxButtons.OK).PerformClick();
                }),
                // (once the picker has handed on its machine)
                (f => f is ModelEditForm && Named<KMV.Controls.CheckableMcSelectCtrl>(f, "mcSelectCtrl").McInfo.ToString().Contains(machine), f => Click(f, "btnModelSelect")),
            }.Concat(then).ToArray();
        }

        static (Func<Form, bool>, Action<Form>) PickTheModel() => (x => !(x is ModelEditForm) && Find<ListBox>(x).Any(), f =>
        {
            Find<ListBox>(f).First().SelectedIndex = 0;
            Find<Button>(f).First(x => x.Tag is MsgBoxButtons t && t == MsgBoxButtons.OK).PerformClick();
        });

        /// <summary>The editor once its model's process is chosen</summary>
        static bool ModelChosen(Form f) => f is ModelEditForm && Text(f, "lblProcess") != "";

        /// <summary>Refresh, then a click on the model's pause step of the order given</summary>
        static void ReadAndSelectStep(Form f, int execOrder)
        {
            Click(f, "btnRefresh");
            var seq = (ModelEditSeq)typeof(ModelEditForm).GetField("_seq", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).GetValue(f);
            WaitFor(() => seq.ViewModel.ProcessModel.Items.Any());
            seq.ChangeSelectedModelInfo(seq.ViewModel.ProcessModel.Items.Single(x => x.ExecOrder == execOrder));
        }

        GalleVio.McProcessModelInfo StoredStep(int execOrder) =>
            Service.GetMcProcessModelInfos(new SearchMcProcessModelInfoArgs { McIds = new List<string> { "mc-001" } }).Single(x => x.ExecOrder == execOrder);

        [Fact]
        public void The_model_editor_saves_a_pause_steps_time_and_reads_it_back()
        {
            string before = null, after = null, process = null;
            Play(OpenByMenu(1, "Machining model editor"), ChooseModel("MC-1", PickTheModel(),
                (ModelChosen, f =>
                {
                    ReadAndSelectStep(f, 4);
                    process = Text(f, "lblProcess");
                    before = Text(f, "lblProcessDuration");
                    Named<NumericBox>(f, "numFrameDuration").Value = 4;
                    Click(f, "btnUpdateModel");
                    after = Text(f, "lblProcessDuration");
                    f.Close();
                })));

            Assert.Equal("P-100 / OP10 / O1000", process);
            // 5 + 1 + 10 + 2 + 15 minutes, then the chip removal fixed at 4
            Assert.Equal(("33.0 min", "35.0 min"), (before, after));
            var stored = StoredStep(4);
            Assert.Equal((4d, true), (stored.FixedDuration, stored.Edited));
        }

        [Fact]
        public void A_model_gone_from_the_server_since_it_was_chosen_reads_as_an_empty_model()
        {
            string duration = null;
            Play(OpenByMenu(1, "Machining model editor"), ChooseModel("MC-1", PickTheModel(),
                (ModelChosen, f =>
                {
                    // the machine's model made anew meanwhile: the chosen one's steps are gone
                    var models = Path.Combine(DataDir, "mc_process_models.csv");
                    File.WriteAllLines(models, File.ReadLines(models).Take(1).ToList());
                    Click(f, "btnRefresh");
                    duration = Text(f, "lblProcessDuration");
                    f.Close();
                })));

            Assert.Equal("0.0 min", duration);
        }

        [Fact]
        public void A_pause_steps_history_lists_and_counts_the_pauses_at_its_program_row()
        {
            string Day(int days) => DateTime.Today.AddDays(-days).AddHours(9).ToString("yyyy-MM-ddTHH:mm:ss");
            File.WriteAllLines(Path.Combine(DataDir, "process_pauses.csv"), new[]
            {
                "# McId,StartDate,EndDate,PauseFactor,PauseTime,WorkPartsNo,ProcessName,MainPrgNo,NowPrgNo,PrgRow,WorkerLinkWorkingTime",
                $"mc-001,{Day(3)},{Day(3)},Chip removal,2.2,P-100,OP10,O1000,O1000,300,1.5",
                $"mc-001,{Day(2)},{Day(2)},Chip removal,1.5,P-100,OP10,O1000,O1000,300,0",
                $"mc-001,{Day(1)},{Day(1)},Chip removal,2.8,P-100,OP10,O1000,O1000,300,0",
                // the measuring stop's row, and a pause older than a month
                $"mc-001,{Day(1)},{Day(1)},Measure,0.5,P-100,OP10,O1000,O1000,120,0",
                $"mc-001,{Day(40)},{Day(40)},Chip removal,9,P-100,OP10,O1000,O1000,300,0",
            });
            List<string> times = null;
            List<double> counts = null;
            Play(OpenByMenu(1, "Machining model editor"), ChooseModel("MC-1", PickTheModel(),
                (ModelChosen, f =>
                {
                    ReadAndSelectStep(f, 4);
                    times = Named<DataGridView>(f, "pauseDgv").Rows.Cast<DataGridViewRow>().Select(r => $"{r.Cells["clmPauseTime"].Value}/{r.Cells["clmWorkerLinkWorkingTime"].Value}").ToList();
                    counts = Named<TChartEx>(f, "histogram").Series[0].YValues.ToList();
                    f.Close();
                })));

            // oldest first; minutes 0-1, 1-2, 2-3, 3-4
            Assert.Equal(new[] { "2.2/1.5", "1.5/0.0", "2.8/0.0" }, times);
            Assert.Equal(new[] { 0d, 1, 2, 0 }, counts);
        }

        [Fact]
        public void An_operation_manual_added_to_the_process_is_stored_and_shown()
        {
            var file = Path.Combine(DataDir, "OP10 manual.pdf");
            File.WriteAllText(file, "%PDF-1.4 manual of OP10");
            string shown = null;
            Play(OpenByMenu(1, "Machining model editor"), ChooseModel("MC-1", PickTheModel(),
                (ModelChosen, f => { ReadAndSelectStep(f, 4); Click(f, "btmAddManual"); }),
                // the file dialog: the file's path typed as its name, then Open
                (x => x.GetType().Name == "DialogForm", f =>
                {
                    Find<ComboBox>(f).First(x => x.DropDownStyle == ComboBoxStyle.DropDown).Text = file;
                    Find<Button>(f).First(x => x.Text.Replace("&", "") == "Open").PerformClick();
                }),
                (f => f is ModelEditForm && Named<Control>(f, "pnlManualFileName").Visible, f => { shown = Named<LinkLabel>(f, "lblManual").Text; f.Close(); })));

            Assert.Equal("OP10 manual.pdf", shown);
            var stored = Service.GetOperationManualInfosByMcId(new List<string> { "mc-001" }).Single();
            Assert.Equal(("P-100", "OP10", "O1000", "OP10 manual.pdf"), (stored.PartsNum, stored.ProcessName, stored.MainPrgNo, stored.FileName));
            Assert.Equal("%PDF-1.4 manual of OP10", System.Text.Encoding.ASCII.GetString(Service.GetOperationManual(stored.Id).Bytes));
        }

        [Fact]
        public void The_developers_model_output_writes_the_models_steps_to_a_csv()
        {
            var file = Path.Combine(DataDir, "model-out.csv");
            Play(OpenByMenu(1, "Machining model editor"), ChooseModel("MC-1", PickTheModel(),
                (ModelChosen, f => { ReadAndSelectStep(f, 4); Click(f, "btnDebugModelOut"); }),
                (x => x.GetType().Name == "DialogForm", f =>
                {
                    Find<ComboBox>(f).First(x => x.DropDownStyle == ComboBoxStyle.DropDown).Text = file;
                    Find<Button>(f).First(x => x.Text.Replace("&", "") == "Save").PerformClick();
                }),
                (Is<ModelEditForm>(), f => f.Close())));

            var lines = File.ReadAllLines(file);
            Assert.Equal("No,IsPause,Duration,PrgNo,BlockNo,ToolNo,PauseComment,MainPrgNo,MainRowNo,UseWorkingTime,WorkingTime,FixedDuration,MainRowNoMax,BlockNoMax,GCodeList", lines[0]);
            Assert.Equal(6, lines.Length);
            Assert.StartsWith("3,False,10,O1000,130,T2,,O1000,", lines[3]);
            Assert.EndsWith(",G01 G41.1", lines[3]);
            Assert.StartsWith("4,True,2,O1000,300,,Chip removal,", lines[4]);
        }

        [Fact]
        public void The_reset_gives_an_edited_step_back_its_calculated_time()
        {
            var path = Path.Combine(DataDir, "mc_process_models.csv");
            File.WriteAllLines(path, File.ReadAllLines(path).Select(x => x.Contains(",4,true,Chip removal,") ? x.Replace(",2,false,0,-1,false,", ",2,false,0,6,true,") : x));
            string before = null, after = null;
            Play(OpenByMenu(1, "Machining model editor"), ChooseModel("MC-1", PickTheModel(),
                (ModelChosen, f =>
                {
                    ReadAndSelectStep(f, 4);
                    before = Text(f, "lblProcessDuration");
                    Click(f, "btnTimeReset");
                }),
                (IsMessage, box => ((IMsgBoxForm)box).ClickFirstButton()),
                // (once the reset step is read back: no more to reset)
                (f => f is ModelEditForm && !Named<Button>(f, "btnTimeReset").Enabled, f => { after = Text(f, "lblProcessDuration"); f.Close(); })));

            Assert.Equal(("37.0 min", "33.0 min"), (before, after));
            var stored = StoredStep(4);
            Assert.Equal((-1d, false), (stored.FixedDuration, stored.Edited));
        }

        [Fact]
        public void The_model_graph_zooms_in_and_out_about_the_selected_step()
        {
            double wholeSpan = 0, zoomedSpan = 0, zoomedCentre = 0, backSpan = 0;
            Play(OpenByMenu(1, "Machining model editor"), ChooseModel("MC-1", PickTheModel(),
                (ModelChosen, f =>
                {
                    ReadAndSelectStep(f, 4);
                    var axis = Named<TChartEx>(f, "modelGraph").XAxis;
                    wholeSpan = axis.Maximum - axis.Minimum;
                    Click(f, "btnGraphZoomIn");
                    (zoomedSpan, zoomedCentre) = (axis.Maximum - axis.Minimum, (axis.Maximum + axis.Minimum) / 2);
                    Click(f, "btnGraphZoomOut");
                    backSpan = axis.Maximum - axis.Minimum;
                    f.Close();
                })));

            // the chip removal runs from minute 16 to 18
            Assert.Equal((33d, 16.5d, 17d, 33d), (wholeSpan, zoomedSpan, zoomedCentre, backSpan));
        }

        [Fact]
        public void A_machine_without_a_model_says_so_and_leaves_no_process_chosen()
        {
            string message = null, process = null;
            Play(OpenByMenu(1, "Machining model editor"), ChooseModel("MC-2",
                (IsMessage, box => { message = MessageOf(box); box.Close(); }),
                (Is<ModelEditForm>(), f => { process = Text(f, "lblProcess"); f.Close(); })));

            Assert.Contains("This machine has no machining model.", message);
            Assert.Equal("", process);
        }
    }
}
