using System;
using System.Collections.Generic;
using System.IO;
using System.Drawing;
using System.Linq;
using System.Reflection;
using System.Runtime.Serialization;
using System.Windows.Forms;
using EvlaTix.KaizenApp;
using EvlaTix.KaizenApp.CalcSeqs;
using EvlaTix.KaizenApp.ConsiderResultSaves;
using EvlaTix.KaizenApp.Controls;
using EvlaTix.KaizenApp.Enums;
using EvlaTix.KaizenApp.WorkerLink;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMVL.KaizenApps;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.KaizenApps;
using GalleVio.KaizenApps.Graph2Bs;
using GalleVio.ServiceArgses;
using Moq;
using Ralvero.Common.UI;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>The Kaizen app (part 018): its menu item, the consideration result it saves (which 015's history reads)
    /// and the stop work time it sums, on the stand-in's data</summary>
    [Collection("Viewer")]
    public class KaizenAppTests : PluginJobTest
    {
        public KaizenAppTests() : base(dir =>
        {
                File.WriteAllLines(Path.Combine(dir, "process_stops.csv"), new[]
            {
                "# McId,StartDate,EndDate,StopTime,PrevWorkPartsNo,NextWorkPartsNo,WorkerLinkWorkingTime,NextMainPrgNo",
                "mc-001,2026-11-02T08:00:00,2026-11-02T08:10:00,600,P-100,P-100,300,O1000",
                "mc-001,2026-11-03T08:00:00,2026-11-03T08:30:00,1800,P-100,P-200,900,O2000",
                "mc-001,2026-11-04T08:00:00,2026-11-04T08:20:00,1200,P-100,P-200,500,O2000",
                "mc-002,2026-11-04T08:00:00,2026-11-04T08:20:00,1200,P-100,P-200,700,O2000",
            });
                File.AppendAllLines(Path.Combine(dir, "process_pauses.csv"), new[]
            {
                // two tool changes (Koukan) besides the sample's M00 pause of mc-001 in November
                "mc-001,2026-11-03T09:00:00,2026-11-03T09:02:00,Koukan,120,W-1010,P-10,Bracket,Rough,O1000,3",
                "mc-001,2026-11-04T09:00:00,2026-11-04T09:01:00,Koukan,60,W-1011,P-10,Bracket,Finish,O1001,4",
            });
                // a welding robot on its own line, its arc start failure and wire stick
                File.AppendAllLines(Path.Combine(dir, "machines.csv"), new[] { "mc-201,Robot 1,Japan,Sample Works,Nagoya,B2,Line R,溶接ロボット,Robot,false,,,,operator" });
                File.AppendAllLines(Path.Combine(dir, "alarms.csv"), new[]
            {
                "mc-201,2026-11-09T10:00:00,2026-11-09T10:02:00,E662,Arc start failure,W-3002,P-30,Frame,Weld,J100" + string.Concat(Enumerable.Repeat(",0", 19)),
                "mc-201,2026-11-10T10:00:00,2026-11-10T10:04:00,E300,Wire stick,W-3003,P-30,Frame,Weld,J101" + string.Concat(Enumerable.Repeat(",0", 19)),
            });
        })
        {
            var mcs = new MachineInfos { Service = Service };
            mcs.Refresh(false);
            Viewer.Setup(x => x.MachineInfos).Returns(mcs);
            Viewer.Setup(x => x.ServerInfo).Returns(() => Service.ServerInfo);
            Viewer.Setup(x => x.Config.App.CanShowDisposalMachine).Returns(false);
        }

        readonly List<Form> Forms = new List<Form>();

        public override void Dispose()
        {
            foreach (var f in Forms) { f.Close(); f.Dispose(); }
            base.Dispose();
        }

        MachineInfo Mc(string id) => Viewer.Object.MachineInfos.Cast<MachineInfo>().Single(x => x.McId == id);

        /// <summary>
        /// The sequence as its constructor makes it, less its KaizenForm: the form's step 3 controls hold WPF in
        /// ElementHosts, which Mono cannot load, so the steps' controls are joined to the sequence here as the form joins them
        /// </summary>
        KaizenStepSeq Seq()
        {
            var seq = (KaizenStepSeq)FormatterServices.GetUninitializedObject(typeof(KaizenStepSeq));
            void Set(string name, object value) => typeof(KaizenStepSeq).GetField($"<{name}>k__BackingField", BindingFlags.NonPublic | BindingFlags.Instance).SetValue(seq, value);
            var config = new KaizenStepConfig { McIds = new List<string>() };
            config.ClearInfos();
            Set(nameof(seq.Config), config);
            Set("StepHistory", new Stack<StepHistoryInfo>());
            seq.BefoConfig = new KaizenStepConfig { McIds = new List<string>() };
            seq.BefoConfig.ClearInfos();
            seq.PotentialAggData = new List<GalleVio.AzureDb.PotentialAggregate>();
            seq.PotentialHistData = new Dictionary<KaizenPotentialInfoKey, GalleVio.AzureDb.KaizenConsiderResult>();
            Set("Mcs", Viewer.Object.MachineInfos.Cast<MachineInfo>().Where(x => x.MajorType.KaizenSupport() && seq.EnableMc(x)).ToList());
            return seq;
        }

        /// <summary>A step's control in a plain form, handed the sequence, loaded and drawn as KaizenForm does on that step</summary>
        T Step<T>(KaizenStepSeq seq, KaizenStepType type) where T : StepCtrlBase, new()
        {
            seq.CurrentStep = type;
            var c = new T { Seq = seq, Dock = DockStyle.Fill };
            c.CtlChange += (s, e) => { if (e.DoCtlToConfig) c.CtlToConfig(); c.ConfigToCtl(); };
            var form = new Form { Size = new Size(1400, 900) };
            form.Controls.Add(c);
            Forms.Add(form);
            form.Show();
            c.Init();
            c.ConfigToCtl();
            c.Draw(true);
            return c;
        }

        /// <summary>The step the sequence goes on to from its current step (KaizenStepSeq.GoToNextView's choice)</summary>
        static KaizenStepType Next(KaizenStepSeq seq) =>
            (KaizenStepType)typeof(KaizenStepSeq).GetMethod("GetNextView", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(seq, null);

        /// <summary>Step 1 with the line of the machine (line A: mc-001, mc-002) and November 2026 chosen, gone on to step 2A</summary>
        (KaizenStepSeq, DataGridView) Step2A(string mcId = "mc-001")
        {
            var seq = Seq();
            var step1 = Step<Step1Ctrl>(seq, KaizenStepType.Step1);
            Named<SelectMcView>(step1, "mcView").SetSelectedValues(new[] { Mc(mcId) });
            Named<DateTimePicker>(step1, "dtpMonth").Value = Named<DateTimePicker>(step1, "dtpEnd").Value = new DateTime(2026, 11, 1);
            Assert.Equal((true, ""), step1.MoveNextVerification());
            Assert.Equal(KaizenStepType.Step2A, Next(seq));
            var step2A = Step<Step2ACtrl>(seq, KaizenStepType.Step2A);
            return (seq, Named<DataGridView>(step2A, "dgv"));
        }

        [Fact]
        public void The_menu_lists_the_Kaizen_app_also_as_default_favourite_and_the_hook_is_offered()
        {
            var plugin = new KaizenApp.ViewerPlugin();
            var item = plugin.GetMenuItems().Single();
            Assert.Equal("Kaizen app", item.Text);
            Assert.Equal(KaizenApp.ViewerPlugin.MenuId, item.MenuId);
            Assert.Equal(item.Text, plugin.GetDefaultFavoriteMenuItems().Single().Text);
            // The share file of another plug-in is not this one's
            Assert.Null(plugin.ReadShareConfig("other-guid", "none"));
            // The item starts the wizard (KaizenStepSeq → KaizenForm), whose step 3 controls hold WPF in ElementHosts,
            // which Mono cannot load
            var e = Assert.ThrowsAny<TypeLoadException>(() => item.Action());
            // (Mono names the missing assembly, or the host type when an earlier test loaded it)
            Assert.Matches("WindowsFormsIntegration|ElementHost", e.Message);
        }

        [Fact]
        public void A_consideration_result_saved_for_a_potential_is_read_back_as_the_history_reads_it()
        {
            var aggs = Service.SearchPotentialAggregates(new PotentialAggregateSearchArgs
            {
                McIdList = new List<string> { "mc-001" }, SearchStart = new DateTime(2026, 10, 1), SearchEnd = new DateTime(2026, 11, 30),
            });
            bool saved = false;
            using (var owner = new Form { Width = 1000, Height = 700 })
                Play(() => saved = ConsiderResultSaveSeq.ShowAndSave(owner, Mc("mc-001"), aggs),
                    (Is<ConsiderResultSaveForm>(), f =>
                    {
                        var dgv = Named<DataGridView>(f, "dgv");
                        // The first potential (T1, its latest month's 5.5) applied with 3.2 min saved
                        var row = dgv.Rows.Cast<DataGridViewRow>().Skip(2).Single(r => (string)r.Cells["clmTool"].Value == "T1");
                        row.Cells["clmResultApplied"].Value = true;
                        row.Cells["clmImpPerformance"].Value = "3.2";
                        row.Cells["clmRemarks"].Value = "new end mill";
                        Click(f, "btnOk");
                    }),
                    (IsMessage, f => ((IMsgBoxForm)f).ClickFirstButton()));

            Assert.True(saved);
            var results = Service.SearchDwhKaizenConsiderResults(new KaizenConsiderResultSearchCondition
            {
                SelectedMcIdList = new List<string> { "mc-001" }, ConsideredFromDate = DateTime.Today, ConsideredToDate = DateTime.Now.AddMinutes(1),
            });
            var r = results.Single();
            Assert.Equal(("T1", PotentialItemType.ToolImpPotential, ConsiderResultType.Applied, 5.5, 3.2, "new end mill"),
                (r.ToolNo, r.PotentialItemType, r.ConsiderResultType, r.ImpPotential, r.ImpPerformance, r.Remarks));
            Assert.Equal(("P-100", "OP10", "O1000", "Line A"), (r.PartsNum, r.ProcessName, r.MainPrgName, r.LineName));
        }

        [Fact]
        public void Step_1_goes_on_to_step_2A_with_each_machine_of_the_chosen_line_and_its_figures_of_the_month()
        {
            var (seq, dgv) = Step2A();

            Assert.Equal(new[] { "mc-001", "mc-002" }, seq.Config.CurrentMcIds);
            Assert.Equal((new DateTime(2026, 11, 1), new DateTime(2026, 11, 30)), (seq.Config.FromDate, seq.Config.ToDate.Date));
            // Sorted by the cut time, largest first: the day aggregates' cut, pause and stop minutes of November
            // (aggregates.csv) in seconds, the alarms' seconds (alarms.csv) and the potential not yet considered
            object Cell(int row, string clm) => dgv.Rows[row].Cells[clm].Value;
            Assert.Equal(new object[] { "mc-002", 600 * 60.0, 60 * 60.0, 28080 * 60.0, 240.0 },
                new[] { dgv.Rows[0].Tag, Cell(0, "colProcessWeld"), Cell(0, "colStopProgram"), Cell(0, "colStop"), Cell(0, "colAlarm") });
            Assert.Equal(new object[] { "mc-001", (240 + 300) * 60.0, 30 * 60.0, (28500 + 28440) * 60.0, 90 + 40.0 },
                new[] { dgv.Rows[1].Tag, Cell(1, "colProcessWeld"), Cell(1, "colStopProgram"), Cell(1, "colStop"), Cell(1, "colAlarm") });
            Assert.Equal(("Line A", "MC-2 Horizontal center"), (Cell(0, "clmLineName"), Cell(0, "colMcName")));
            // mc-001's T1 (5.5) was considered in October (kaizen_consider_results.csv): only its T3 (1.5) is left
            Assert.Equal((2.0, 1.5), (Cell(0, "colImpPotential"), Cell(1, "colImpPotential")));
        }

        /// <summary>mc-001's «stop in a program» chosen on step 2A, summed by pause reason, gone on to step 2B</summary>
        (KaizenStepSeq, Step2BCtrl, DataGridView) Step2BOfPauses()
        {
            var (seq, dgv) = Step2A();
            dgv.CurrentCell = dgv.Rows[1].Cells["colStopProgram"];
            Assert.Equal((true, ""), ((StepCtrlBase)dgv.Parent).MoveNextVerification());
            // as step 2A's «sum by» dialog chooses for a machining centre
            seq.Config.PauseAggregateType = PauseAggregateType.PauseReason;
            Assert.Equal(KaizenStepType.Step2B, Next(seq));
            var step2B = Step<Step2BCtrl>(seq, KaizenStepType.Step2B);
            return (seq, step2B, Named<DataGridView>(step2B, "dgv"));
        }

        [Fact]
        public void Step_2B_breaks_a_machines_stop_in_a_program_down_by_pause_reason_and_program()
        {
            var (seq, step2B, grid) = Step2BOfPauses();
            // Row 0 sums; then the reasons, largest first: the tool changes (120 s rough, 60 s finish), the M00 pause
            // (others, 30 s rough); a column per program (the filter's default), the rough's O1000 and the finish's O1001
            Assert.Equal(3, grid.RowCount);
            Assert.Equal(210.0, grid.Rows[0].Cells["colProcessTime"].Value);
            Assert.Equal((PauseReasons.Koukan, 180.0), (((PauseReasonKey)grid.Rows[1].Tag).Reason, grid.Rows[1].Cells["colProcessTime"].Value));
            Assert.Equal((PauseReasons.Others, 30.0), (((PauseReasonKey)grid.Rows[2].Tag).Reason, grid.Rows[2].Cells["colProcessTime"].Value));
            var o1000 = grid.Columns.Cast<DataGridViewColumn>().Single(c => c.HeaderText == "O1000");
            Assert.Equal((120.0, 30.0), (grid.Rows[1].Cells[o1000.Index].Value, grid.Rows[2].Cells[o1000.Index].Value));

            // The tool changes of O1000 chosen: step 2C follows, with that reason and program
            grid.CurrentCell = grid.Rows[1].Cells[o1000.Index];
            Assert.Equal((true, ""), step2B.MoveNextVerification());
            Assert.Equal((PauseReasons.Koukan, "O1000"), (seq.Config.PauseReasonInfo.Reason, seq.Config.ProcessInfo.PrgName));
            Assert.Equal(KaizenStepType.Step2C, Next(seq));
        }

        [Fact]
        public void Step_2B_breaks_a_machines_cut_time_down_by_tool_and_program()
        {
            var (seq, dgv) = Step2A();
            dgv.CurrentCell = dgv.Rows[1].Cells["colProcessWeld"];
            Assert.Equal((true, ""), ((StepCtrlBase)dgv.Parent).MoveNextVerification());
            Assert.Equal(KaizenStepType.Step2B, Next(seq));

            var grid = Named<DataGridView>(Step<Step2BCtrl>(seq, KaizenStepType.Step2B), "dgv");
            // The tools' real cut seconds of mc-001's cutting conditions begun in November (cutting_conditions.csv), by
            // program: T3 30 s in O1000 and 20 + 40 s in O1100, T5 none recorded
            object Cell(int row, string header) => grid.Rows[row].Cells[grid.Columns.Cast<DataGridViewColumn>().Single(c => c.HeaderText == header).Index].Value;
            Assert.Equal(3, grid.RowCount);
            Assert.Equal((3, 90.0, 30.0, 60.0), (((ToolingProcessKey)grid.Rows[1].Tag).ToolNo, grid.Rows[1].Cells["colProcessTime"].Value, Cell(1, "O1000"), Cell(1, "O1100")));
            Assert.Equal((5, 0.0), (((ToolingProcessKey)grid.Rows[2].Tag).ToolNo, grid.Rows[2].Cells["colProcessTime"].Value));
        }

        [Fact]
        public void Step_2C_shows_the_chosen_reasons_time_in_the_chosen_program()
        {
            var (seq, step2B, grid) = Step2BOfPauses();
            grid.CurrentCell = grid.Rows[1].Cells[grid.Columns.Cast<DataGridViewColumn>().Single(c => c.HeaderText == "O1000").Index];
            Assert.Equal((true, ""), step2B.MoveNextVerification());

            var step2C = Step<Step2CCtrl>(seq, KaizenStepType.Step2C);
            var dgv = Named<DataGridView>(step2C, "dgv");
            // The tool changes of O1000 by program (FilterPauseReasonData on step 2B's data): its one program, 120 s
            var row = dgv.Rows.Cast<DataGridViewRow>().Single();
            Assert.Equal(("O1000_PO1000", 120.0), (row.Cells["colName"].Value, row.Cells["colTime"].Value));
            Assert.Equal(PauseReasons.Koukan, ((GraphDataInfo)row.Tag).PauseReasonInfo.Reason);
        }

        /// <summary>
        /// The welder alarm step's control (Step3WelderAlarmCtrl) holds its function buttons (MenuButtonsPanel, WPF) in
        /// ElementHosts, which Mono cannot load: the sequence is followed to it, and its improvement button's menu item is
        /// made as its Draw makes it
        /// </summary>
        [Fact]
        public void A_welders_alarm_goes_by_step_2C_to_the_welder_alarm_step_whose_button_opens_the_improvement_page()
        {
            var (seq, dgv) = Step2A("mc-201");
            dgv.CurrentCell = dgv.Rows[0].Cells["colAlarm"];
            Assert.Equal(120 + 240.0, dgv.CurrentCell.Value);
            Assert.Equal((true, ""), ((StepCtrlBase)dgv.Parent).MoveNextVerification());
            Assert.Equal(KaizenStepType.Step2C, Next(seq));

            // Step 2C: the welder's alarms by name, their seconds and counts (SearchKaizenAlarmInfos)
            var step2C = Step<Step2CCtrl>(seq, KaizenStepType.Step2C);
            var grid = Named<DataGridView>(step2C, "dgv");
            var rows = grid.Rows.Cast<DataGridViewRow>().ToDictionary(r => (string)r.Cells["colName"].Value);
            Assert.Equal((240.0, 120.0), ((double)rows["Wire stick"].Cells["colTime"].Value, (double)rows["Arc start failure"].Cells["colTime"].Value));
            grid.CurrentCell = rows["Arc start failure"].Cells["colName"];
            Assert.Equal((true, ""), step2C.MoveNextVerification());
            Assert.Equal("Arc start failure", seq.Config.SelectedAlarmName);
            Assert.Equal(KaizenStepType.Step3WelderAlarm, Next(seq));

            seq.CurrentStep = KaizenStepType.Step3WelderAlarm;
            var item = Step3Funcs.CreateMenuItems(seq, new List<KaizenFunc> { new KaizenFunc { Type = KaizenFuncType.ImprovementWelderError } }, MenuCategory.Work).Single();
            item.Action();
            Viewer.Verify(x => x.ShowBbs(It.Is<string>(u => u.Contains("2021/12/09"))));
        }

        [Fact]
        public void Step_2C_breaks_a_welders_potential_down_by_process_and_hands_its_rows_on_to_step_3()
        {
            // mc-201's potential of a November day (its day aggregate) and of its two welds of J100 (their process ends)
            var aggregates = Path.Combine(DataDir, "aggregates.csv");
            var lines = File.ReadAllLines(aggregates);
            lines[0] += ",ImpPotential";
            File.WriteAllLines(aggregates, lines.Concat(new[] { "mc-201,2026-11-09T00:00:00,2026-11-10T00:00:00,600,28800,0,0,0,45" }));
            File.AppendAllLines(Path.Combine(DataDir, "welder_process_ends.csv"), new[] { ("09", "10,30"), ("10", "5,15") }.Select(x =>
                $"mc-201,2026-11-{x.Item1}T08:00:00,2026-11-{x.Item1}T08:10:00,W-3002,P-30,Frame,Weld,J100" + string.Concat(Enumerable.Repeat(",0", 19)) + "," + x.Item2));
            var (seq, dgv) = Step2A("mc-201");
            dgv.CurrentCell = dgv.Rows[0].Cells["colImpPotential"];
            Assert.Equal(45.0, dgv.CurrentCell.Value);
            Assert.Equal((true, ""), ((StepCtrlBase)dgv.Parent).MoveNextVerification());
            Assert.Equal(KaizenStepType.Step2C, Next(seq));

            var step2C = Step<Step2CCtrl>(seq, KaizenStepType.Step2C);
            var grid = Named<DataGridView>(step2C, "dgv");
            // by process: the air cut's potential (10 + 5), the search's and the positioner's (none), the potential (30 + 15)
            var row = grid.Rows.Cast<DataGridViewRow>().Single();
            Assert.Equal(new object[] { "P-30 / Frame / Weld", 15.0, 0.0, 0.0, 45.0 }, new[] { "colName", "colTime", "colValue2", "colValue3", "colVolume4" }.Select(c => row.Cells[c].Value));

            // The process chosen: step 3 follows, given the rows its table shows (Step3Ctrl, which holds WPF in ElementHosts,
            // draws Step3Graph), the chosen one selected
            grid.CurrentCell = row.Cells["colName"];
            Assert.Equal((true, ""), step2C.MoveNextVerification());
            Assert.Equal(("Weld", KaizenStepType.Step3), (seq.Config.ProcessInfo.ProcessName, Next(seq)));
            var step3 = seq.Config.Step3Graph;
            Assert.Equal((0, "P-30 / Frame / Weld"), (step3.SelectedIndex, step3.GraphData.Single().Key));
            Assert.Equal(new[] { 15.0, 0, 0, 45 }, step3.GraphData.Single().Value);
        }

        [Fact]
        public void Step_2C_of_a_welders_potential_without_welds_in_the_period_shows_an_empty_table()
        {
            // mc-201's potential of a November day (its day aggregate), but no weld of it recorded
            var aggregates = Path.Combine(DataDir, "aggregates.csv");
            var lines = File.ReadAllLines(aggregates);
            lines[0] += ",ImpPotential";
            File.WriteAllLines(aggregates, lines.Concat(new[] { "mc-201,2026-11-09T00:00:00,2026-11-10T00:00:00,600,28800,0,0,0,45" }));
            var (seq, dgv) = Step2A("mc-201");
            dgv.CurrentCell = dgv.Rows[0].Cells["colImpPotential"];
            Assert.Equal((true, ""), ((StepCtrlBase)dgv.Parent).MoveNextVerification());

            Assert.Equal(0, Named<DataGridView>(Step<Step2CCtrl>(seq, KaizenStepType.Step2C), "dgv").RowCount);
        }

        [Fact]
        public void Step_2B_of_a_machining_centres_potential_breaks_it_down_by_program_and_kind()
        {
            var (seq, dgv) = Step2A();
            dgv.CurrentCell = dgv.Rows[1].Cells["colImpPotential"];
            Assert.Equal((true, ""), ((StepCtrlBase)dgv.Parent).MoveNextVerification());
            Assert.Equal(KaizenStepType.Step2B_P, Next(seq));

            var step = Step<Step2B_PCtrl>(seq, KaizenStepType.Step2B_P);
            var grid = Named<DataGridView>(step, "dgv");
            // mc-001's November potentials not yet considered (potential_aggregates.csv), by program: O1000's tap fast
            // rewind of T3 (1.5); its tool potential of T1 (5.5) was considered in October
            var row = grid.Rows.Cast<DataGridViewRow>().Single();
            Assert.Equal(new object[] { "O1000", 0.0, 1.5, 0.0, 1.5 },
                new[] { "clmProcess", "clmImpPote", "clmTapPote", "clmEqPote", "clmPoteSum" }.Select(c => row.Cells[c].Value));

            // O1000's tap fast rewind chosen: step 3 follows, for that program and kind
            grid.CurrentCell = row.Cells["clmTapPote"];
            Assert.Equal((true, ""), step.MoveNextVerification());
            Assert.Equal(("O1000", GraphDataType.TapFastRewindPotential), (seq.Config.ProcessInfo.PrgName, seq.Config.SelectedGraphType));
            Assert.Equal(KaizenStepType.Step3, Next(seq));
        }

        [Fact]
        public void Step_2B_breaks_a_machining_centres_tool_potential_down_by_tool_and_program_and_step_3P_takes_the_chosen_tools_cuts()
        {
            File.AppendAllLines(Path.Combine(DataDir, "potential_aggregates.csv"), new[]
            {
                "pa-21,mc-001,2026/11,P-100,Bracket,OP20,O1100,T2,ToolImpPotential,2.5",
                "pa-22,mc-001,2026/11,P-100,Bracket,OP10,O1000,T2,ToolImpPotential,1.0",
                "pa-23,mc-001,2026/10,P-100,Bracket,OP20,O1100,T2,ToolImpPotential,9.0",
                "pa-24,mc-001,2026/11,P-100,Bracket,OP20,O1100,T2,ChatterControlPotential,7.0",
                "pa-25,mc-001,2026/11,P-10,Bracket,Rough,O1000,T3,ToolImpPotential,0.5",
            });
            var (seq, dgv) = Step2A();
            dgv.CurrentCell = dgv.Rows[1].Cells["colImpPotential"];
            Assert.Equal((true, ""), ((StepCtrlBase)dgv.Parent).MoveNextVerification());
            Assert.Equal(KaizenStepType.Step2B_P, Next(seq));
            // O1000's tool potential chosen on step 2B (potential): step 2B breaks the tool potential down by tool
            var step = Step<Step2B_PCtrl>(seq, KaizenStepType.Step2B_P);
            var pgrid = Named<DataGridView>(step, "dgv");
            pgrid.CurrentCell = pgrid.Rows.Cast<DataGridViewRow>().Single(r => (string)r.Cells["clmProcess"].Value == "O1000").Cells["clmImpPote"];
            Assert.Equal((true, ""), step.MoveNextVerification());
            Assert.Equal(KaizenStepType.Step2B, Next(seq));

            var step2B = Step<Step2BCtrl>(seq, KaizenStepType.Step2B);
            var grid = Named<DataGridView>(step2B, "dgv");
            // mc-001's November tool potentials (GetToolPotentialTimes) by tool and program: T3 0.5 in O1000, T2 1.0 in O1000 and 2.5 in
            // O1100 (its October 9.0 and its chatter potential 7.0 left out); T1's 5.5 in O1000 was considered in October
            // (the consideration holds the whole process, the times the program alone): left at 0
            object Cell(int row, string header) => grid.Rows[row].Cells[grid.Columns.Cast<DataGridViewColumn>().Single(c => c.HeaderText == header).Index].Value;
            int Row(int tool) => grid.Rows.Cast<DataGridViewRow>().Single(r => (r.Tag as ToolingProcessKey)?.ToolNo == tool).Index;
            Assert.Equal(4, grid.RowCount);
            Assert.Equal((3.5, 1.0, 2.5), (grid.Rows[Row(2)].Cells["colProcessTime"].Value, Cell(Row(2), "O1000"), Cell(Row(2), "O1100")));
            Assert.Equal((0.0, 0.0), (grid.Rows[Row(1)].Cells["colProcessTime"].Value, Cell(Row(1), "O1000")));
            Assert.Equal((1.5, 2.5), (Cell(0, "O1000"), Cell(0, "O1100")));

            // T3's potential in O1000 chosen: step 3 (potential) follows, whose table Step3PCtrl fills (the control holds WPF
            // in ElementHosts) from T3's cuts in O1000 in November (cutting_conditions.csv: the rough and the finish cut, one
            // row at 120 m/min; December's cut, O1100's and T5's left out)
            grid.CurrentCell = grid.Rows[Row(3)].Cells[grid.Columns.Cast<DataGridViewColumn>().Single(c => c.HeaderText == "O1000").Index];
            Assert.Equal((true, ""), step2B.MoveNextVerification());
            Assert.Equal((3, "O1000", KaizenStepType.Step3P), (seq.Config.ToolInfo.ToolNo, seq.Config.ProcessInfo.PrgName, Next(seq)));
            var potential = PotentialSeq.SearchPotentials(seq);
            Assert.Equal(new[] { "Finish", "Rough" }, potential.Conditions.Select(x => x.ProcessName).OrderBy(x => x));
            Assert.Equal(120.0, potential.GetDgvDatas().Single().CutSpeed);
        }

        [Fact]
        public void Step_1_without_a_line_says_so_and_stays()
        {
            var seq = Seq();
            var step1 = Step<Step1Ctrl>(seq, KaizenStepType.Step1);
            Assert.Equal((false, "Select one or more lines."), step1.MoveNextVerification());
            Assert.Empty(seq.Config.CurrentMcIds);
        }

        /// <summary>
        /// Step 3's controls hold their function buttons (MenuButtonsPanel, WPF) in ElementHosts, which Mono cannot load:
        /// the buttons' menu items are made here as Step3Ctrl.Draw makes them (KaizenFunc.GetFuncs, Step3Funcs)
        /// </summary>
        [Fact]
        public void Step_3_of_a_stop_in_a_program_offers_its_functions_and_the_M0_one_opens_the_lines_time_chart_of_the_last_week()
        {
            var (seq, dgv) = Step2A();
            // mc-001's «stop in a program» chosen on step 2A
            dgv.CurrentCell = dgv.Rows[1].Cells["colStopProgram"];
            Assert.Equal((true, ""), ((StepCtrlBase)dgv.Parent).MoveNextVerification());
            Assert.Equal(("mc-001", GraphDataType.Stop_in_a_Program), (seq.Config.CurrentMcIds.Single(), seq.Config.SelectedGraphType));
            Assert.Equal(KaizenStepType.Step2B, Next(seq));
            seq.CurrentStep = KaizenStepType.Step3;

            var funcs = KaizenFunc.GetFuncs(seq);
            Assert.Equal(new[] { KaizenFuncType.M0Reduction, KaizenFuncType.OutChipFragmentPrg }, funcs.Select(x => x.Type).Take(2).ToArray());
            var item = Step3Funcs.CreateMenuItems(seq, funcs, MenuCategory.Step3Row).First();
            item.Action();
            Viewer.Verify(x => x.OpenTimeChart(It.Is<MachineInfo>(m => m.McId == "mc-001"), It.Is<List<MachineInfo>>(l => l.Single().McId == "mc-002"),
                It.Is<DateTime>(d => Math.Abs((DateTime.Now.AddDays(-7) - d).TotalMinutes) < 1), It.Is<DateTime>(d => Math.Abs((DateTime.Now - d).TotalMinutes) < 1)));
        }

        [Fact]
        public void Step_2B_shows_the_workers_time_at_a_stop_by_program_and_its_stop_row_leads_on_to_the_stop_work_time_summary_and_detail()
        {
            var seq = Seq();
            seq.Config.CurrentMcIds.Add("mc-001");
            seq.Config.StartMonth = seq.Config.EndMonth = new DateTime(2026, 11, 1);
            // step 2A's workers' time column chosen (shown for machines with worker detection)
            seq.Config.SelectedGraphType = GraphDataType.WorkerWorkTime;
            var step2B = Step<Step2BCtrl>(seq, KaizenStepType.Step2B);
            var grid = Named<DataGridView>(step2B, "dgv");
            // GetAllWorkTimes: the workers' time of mc-001's November stops (process_stops.csv), by the program begun after
            // each stop: O1000 300 s, O2000 900 + 500 s; its pauses hold none
            object Cell(int row, string header) => grid.Rows[row].Cells[grid.Columns.Cast<DataGridViewColumn>().Single(c => c.HeaderText == header).Index].Value;
            Assert.Equal(2, grid.RowCount);
            Assert.Equal((OperationType.停止, 1700.0, 300.0, 1400.0), (((WorkTimeOpeKey)grid.Rows[1].Tag).OperationType,
                grid.Rows[1].Cells["colProcessTime"].Value, Cell(1, "O1000"), Cell(1, "O2000")));

            // The stop row chosen, as Step2BCtrl's double click hands it on, and its dialog answered: summed by the part just
            // before and after each stop (the dialog opened over the shown step took Mono minutes to return, so the step is closed first)
            seq.Config.SelectedGraphType = GraphDataType.ToleranceTime;
            seq.Config.AllWorkTimeOpeType = ((WorkTimeOpeKey)grid.Rows[1].Tag).OperationType;
            step2B.FindForm().Close();
            Play(() => { using (var f = new StopWorkTimeDataSelectForm()) if (f.ShowDialog() == DialogResult.OK) seq.Config.WorkTimeStopGraph = f.SelectedStopType; },
                (Is<StopWorkTimeDataSelectForm>(), f => ((Button)f.AcceptButton).PerformClick()));
            Assert.Equal((OperationType.停止, StopGraphType.PreviousNext), (seq.Config.AllWorkTimeOpeType, seq.Config.WorkTimeStopGraph));
            seq.CurrentStep = KaizenStepType.Step2B;
            Assert.Equal(KaizenStepType.StopWorkTimeSummry, Next(seq));

            var step = Step<StopWorkTimeCtrl>(seq, KaizenStepType.StopWorkTimeSummry);
            var dgv = Named<DataGridView>(step, "dgv");
            // mc-001's November stops (process_stops.csv): a column per part after the stop, the same part first, two rows
            // per part before it (the working time's sum, then its median): P-100 → P-100 300 s; P-100 → P-200 900 + 500 s
            Assert.Equal((3, 3), (dgv.RowCount, dgv.ColumnCount));
            Assert.Equal(("P-100", "P-200", "P-100"), (dgv[1, 0].Value, dgv[2, 0].Value, dgv[0, 1].Value));
            Assert.Equal((300.0, 300.0, 1400.0, 700.0), (dgv[1, 1].Value, dgv[1, 2].Value, dgv[2, 1].Value, dgv[2, 2].Value));

            // The changeover P-100 → P-200 chosen: the detail step follows, with that pair and the stops of the period
            dgv.CurrentCell = dgv[2, 2];
            Assert.Equal((true, ""), step.MoveNextVerification());
            Assert.Equal((EvlaTix.KaizenApp.Controls.StopSortType.Changeover, "P-100", "P-200", 3), (seq.Config.StopDetGraphType, seq.Config.StopDetPNumKey.BefoPartsName,
                seq.Config.StopDetPNumKey.AftPartsName, seq.StopWorkTimeBaseData.Count));
            Assert.Equal(KaizenStepType.StopWorkTimeDetail, Next(seq));

            // The detail: that pair's stops, one bar each in time order, and their count, average, median and total
            var det = Step<StopWorkTimeDetCtrl>(seq, KaizenStepType.StopWorkTimeDetail);
            var bars = Named<Ralvero.Common.UI.TChartEx>(det, "graph").Series.Cast<Steema.TeeChart.Styles.Series>().Single();
            Assert.Equal(new[] { 900.0, 500.0 }, bars.YValues.ToArray());
            Assert.Equal(new[] { "Stops: 2", "Average: 700.0 s", "Median: 700.0 s", "Total: 1400.0 s" }, det.GraphInfoTool.Text.Split('\n').Select(x => x.Trim()));
        }

        /// <summary>The stop work time summary's image output is taken with the axis titles in the grid's corner cell</summary>
        [Fact]
        public void The_stop_work_time_summarys_image_shows_the_axis_titles_in_its_corner()
        {
            var seq = Seq();
            seq.Config.CurrentMcIds.Add("mc-001");
            seq.Config.StartMonth = seq.Config.EndMonth = new DateTime(2026, 11, 1);
            seq.Config.SelectedGraphType = GraphDataType.WorkerWorkTime;
            var step2B = Step<Step2BCtrl>(seq, KaizenStepType.Step2B);
            seq.Config.SelectedGraphType = GraphDataType.ToleranceTime;
            seq.Config.AllWorkTimeOpeType = ((WorkTimeOpeKey)Named<DataGridView>(step2B, "dgv").Rows[1].Tag).OperationType;
            step2B.FindForm().Close();
            seq.Config.WorkTimeStopGraph = StopGraphType.PreviousNext;
            var step = Step<StopWorkTimeCtrl>(seq, KaizenStepType.StopWorkTimeSummry);
            var dgv = Named<DataGridView>(step, "dgv");
            object corner = null;
            // the grid as the image is taken of it: the save dialog comes after the print-mode redraw, just before the image
            Play(step.OutputImage, (f => f.GetType().FullName.Contains("CommonDialog"), f =>
            {
                corner = dgv[0, 0].Value;
                Find<Button>(f).First(x => x.Text.Replace("&", "") == "Cancel").PerformClick();
            }));
            Assert.Contains(Named<Label>(step, "lblHHeader").Text, corner as string ?? "");
        }
    }
}
