using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.McIndicators;
using EvlaTix.KMLib.Plugin;
using EvlaTix.McIndicatorMakePlugin;
using EvlaTix.McIndicatorMakePlugin.Ctrls;
using EvlaTix.McIndicatorMakePlugin.Forms;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.McIndicators;
using GalleVio.SqlServerModel;
using Moq;
using Xunit;
using Plugin = EvlaTix.McIndicatorMakePlugin.ViewerPlugin;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The machine indicators (part 078): opened by its menu item on the machines last searched, listing their
    /// indicators from mc_indicator_infos.csv; made through the wizard (machine and target, then the sensor data,
    /// then the common settings) and stored by the stand-in; edited, copied, deleted and shown in the viewer's history
    /// </summary>
    [Collection("Viewer")]
    public class McIndicatorMakeTests : PluginJobTest
    {
        public McIndicatorMakeTests()
        {
            var (mcs, mcIds) = Service.GetAllMcInfosAndFullAccessMcIds(true, true);
            Viewer.Setup(x => x.ServerInfo).Returns(Service.ServerInfo);
            Viewer.Setup(x => x.DbManager.GetAllMcInfosAndFullAccessMcIds(true, false)).Returns((mcs.ToMachineInfos(), mcIds));
            var infos = new MachineInfos { Service = Service };
            infos.Refresh(false);
            Viewer.Setup(x => x.MachineInfos).Returns(infos);
            Viewer.Setup(x => x.IMainForm.ActivateMdiChild<McIndicatorMakeForm>()).Returns(false);
            // the viewer's trend colours: none set
            Viewer.Setup(x => x.ConfigGraphItem()).Returns(new List<EvlaTix.KMLib.ShareConfigs.CutResultGraphDisplayItem>());
            // The screen is an MDI child in the viewer; here it is shown modal until the test closes it, then disposed
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { f.ShowDialog(); f.Dispose(); });
            PluginHost.Service = Service;
            PluginHost.Cache = new FileCache(Path.Combine(DataDir, "cache"));
            Plugin.Config.SearchCondition.SelectedMcIdList = new List<string> { "mc-001", "mc-002" };
            // mc-001 ran today, reading the room's temperature (the sensor data of the last 7 days)
            var today = DateTime.Today;
            Write($"files/Operations/mc-001/{today:yyyyMMdd}.csv", "# path,begin,end,type,main program,part code,process",
                $"0,{today:yyyy/MM/dd} 00:00:00,{today:yyyy/MM/dd} 00:00:10,Cut,O1000,P-10,Rough");
            Write($"files/SensorDatas/mc-001/{today:yyyyMMdd}.csv", "# Time,Temperature1=Room temperature", "00:00:05,21.5");
        }

        public override void Dispose()
        {
            Plugin.Config.CopyFrom(new Config());
            PluginHost.Service = null;
            PluginHost.Cache = null;
            base.Dispose();
        }

        void Write(string file, params string[] lines)
        {
            var path = Path.Combine(DataDir, file);
            Directory.CreateDirectory(Path.GetDirectoryName(path));
            File.WriteAllLines(path, lines);
        }

        static System.Action OpenByMenu()
        {
            var item = new Plugin().GetMenuItems().Single();
            Assert.Equal("Machine indicators", item.Text);
            return () => item.Action();
        }

        Exception Failed;

        /// <summary>
        /// A wizard step's act: should it fail, the edit is ended without the discard prompt and the screen closed
        /// (the failure is raised when the job is over), so that no prompt is left waiting
        /// </summary>
        Action<Form> Guarded(Action<Form> act) => f =>
        {
            try { act(f); }
            catch (Exception e)
            {
                Failed = e;
                var screen = Application.OpenForms.OfType<McIndicatorMakeForm>().First();
                Named<EditConfigNavigationCtrl>(screen, "ctrlEditConfigNavigation").Seq.CompleteEdit();
                if (f != screen) f.Close();
                screen.BeginInvoke(new System.Action(screen.Close));
            }
        };

        /// <summary>Play, each act guarded</summary>
        void PlayGuarded(System.Action job, params (Func<Form, bool> isIt, Action<Form> act)[] steps)
        {
            try { Play(job, steps.Select(x => (x.isIt, Guarded(x.act))).ToArray()); }
            finally { if (Failed != null) throw new Exception("A step failed", Failed); }
        }

        static void WaitFor(Func<bool> done)
        {
            var until = DateTime.Now.AddSeconds(60);
            while (!done() && DateTime.Now < until) { Application.DoEvents(); System.Threading.Thread.Sleep(10); }
        }

        static DataGridView Grid(Form f) => Named<DataGridView>(Named<MainTableViewCtrl>(f, "ctrlMainTableView"), "dgv");

        /// <summary>The grid's indicators once drawn, in their order</summary>
        static List<McIndicatorInfoColumns> Listed(Form f)
        {
            WaitFor(() => Grid(f).RowCount > 0);
            return Grid(f).Rows.Cast<DataGridViewRow>().Select(x => (McIndicatorInfoColumns)x.DataBoundItem).ToList();
        }

        static void SelectRow(Form f, string name)
        {
            var grid = Grid(f);
            WaitFor(() => grid.Rows.Cast<DataGridViewRow>().Any(x => ((McIndicatorInfoColumns)x.DataBoundItem).IndicatorName == name));
            grid.ClearSelection();
            grid.Rows.Cast<DataGridViewRow>().First(x => ((McIndicatorInfoColumns)x.DataBoundItem).IndicatorName == name).Selected = true;
        }

        /// <summary>The wizard's page now shown, once it is of type T</summary>
        static T Page<T>(Form f) where T : Control
        {
            var nav = Named<EditConfigNavigationCtrl>(f, "ctrlEditConfigNavigation");
            WaitFor(() => nav.CurrentPage is T);
            return Assert.IsType<T>(nav.CurrentPage);
        }

        static (Func<Form, bool>, Action<Form>) PickMc001() => (Is<McSelectForm>(), f =>
        {
            ((McSelectForm)f).View.SetSelectedValues(((MachineInfos)KMVL.Program.Viewer.MachineInfos).Where(x => x.McId == "mc-001"));
            Find<Button>(f).First(x => x.Text == "OK").PerformClick();
        });

        static (Func<Form, bool>, Action<Form>) Ok() => (IsMessage, box => Find<Button>(box).First(x => x.Text == "OK").PerformClick());

        /// <summary>The common settings: the name, the maximum notified above 30, values above 50 left out; Save</summary>
        static void SaveCommonSettings(Form f, string name)
        {
            var common = Page<EditCommonConfigStepCtrl>(f);
            Named<TextBox>(common, "txtIndicatorName").Text = name;
            var rows = Named<DataGridView>(common, "dgvAggregate").Rows.Cast<DataGridViewRow>().ToDictionary(x => (IndicatorAggregateType)x.Tag);
            rows[IndicatorAggregateType.Mean].Cells["clmUse"].Value = false;
            rows[IndicatorAggregateType.Max].Cells["clmUse"].Value = true;
            rows[IndicatorAggregateType.Max].Cells["clmNotify"].Value = true;
            rows[IndicatorAggregateType.Max].Cells["clmNotifyMax"].Value = "30";
            Named<CheckBox>(common, "chkExclude").Checked = true;
            Named<TextBox>(common, "txtUpperLimit").Text = "50";
            Click(common, "btnSave");
        }

        /// <summary>A sensor indicator of mc-001 stored as the wizard stores it, listed when the screen opens</summary>
        McIndicatorInfo AddSensorIndicator(string name)
        {
            var config = new McIndicatorManageConfig
            {
                McId = "mc-001", IndicatorName = name, TargetType = IndicatorTargetType.SensorData,
                TrendType = CutResultTrendType.Temperature1, TrendName = "Room temperature",
            };
            var info = config.ToIndicatorInfo(id => ((MachineInfos)KMVL.Program.Viewer.MachineInfos).FirstOrDefault(x => x.McId == id), DateTime.Now.AddHours(-1));
            Service.AddMcIndicatorInfo(info);
            return info;
        }

        /// <summary>A sample cut result of mc-001 (its folder's name) moved to the time of a process start row (its values after the date)</summary>
        DateTime AddRun(string sample, DateTime run, string values)
        {
            var from = Path.Combine(DataDir, $"files/CutResults/mc-001/{sample.Substring(0, 8)}/{sample}");
            var to = Path.Combine(DataDir, $"files/CutResults/mc-001/{run:yyyyMMdd}/{run:yyyyMMdd_HHmmss}");
            var day = DateTime.ParseExact(sample.Substring(0, 8), "yyyyMMdd", null);
            foreach (var f in Directory.GetFiles(from, "*", SearchOption.AllDirectories))
                Write(Path.Combine(to, f.Substring(from.Length + 1)), File.ReadAllLines(f).Select(x => x.Replace($"{day:yyyy/MM/dd}", $"{run:yyyy/MM/dd}")).ToArray());
            File.AppendAllLines(Path.Combine(DataDir, "process_starts.csv"), new[] { $"mc-001,{run:s},{values},A5052,Sato" });
            return run;
        }

        List<McIndicatorInfo> Stored() => Service.SearchMcIndicatorInfos(new McIndicatorInfoSearchCondition { SelectedMcIdList = new List<string> { "mc-001" } });

        [Fact]
        public void The_menu_item_opens_the_indicators_of_the_machines_last_searched()
        {
            List<McIndicatorInfoColumns> listed = null;
            Play(OpenByMenu(), (Is<McIndicatorMakeForm>(), f => { listed = Listed(f); f.Close(); }));

            // mc-101 (another company's) is not searched; by machine, then the newest first
            Assert.Equal(new[] { ("mc-001", "Spindle load average"), ("mc-001", "Coolant temperature"), ("mc-002", "Spindle load average") },
                listed.Select(x => (x.McId, x.IndicatorName)));
            Assert.Equal("Sensor data", listed[1].TargetTypeStr);
        }

        [Fact]
        public void A_sensor_indicator_made_in_the_wizard_is_stored_with_its_settings_and_listed()
        {
            List<McIndicatorInfoColumns> listed = null;
            PlayGuarded(OpenByMenu(),
                (Is<McIndicatorMakeForm>(), f => { Listed(f); Click(f, "btnNewCondition"); Click(Page<SelectConditionStepCtrl>(f), "btnSelectMc"); }),
                PickMc001(),
                (Is<McIndicatorMakeForm>(), f =>
                {
                    var condition = Page<SelectConditionStepCtrl>(f);
                    Named<RadioButton>(condition, "rdBtnSensor").Checked = true;
                    condition.GoForward();
                    // the sensor data of mc-001's last days: its only one, the room temperature, is taken
                    Page<EditSensorDataConfigStepCtrl>(f).GoForward();
                    SaveCommonSettings(f, "Room too warm");
                }),
                (Is<McIndicatorMakeForm>(), f => { WaitFor(() => Listed(f).Any(x => x.IndicatorName == "Room too warm")); listed = Listed(f); f.Close(); }));

            var info = Stored().Single(x => x.IndicatorName == "Room too warm");
            Assert.Contains(listed, x => x.Id == info.Id);
            var config = info.GetConfig();
            Assert.Equal(("mc-001", IndicatorTargetType.SensorData, CutResultTrendType.Temperature1, "Room temperature"),
                (config.McId, config.TargetType, config.TrendType, config.TrendName));
            Assert.Equal(IndicatorAggregateType.Max, Assert.Single(config.AggregateTypes));
            Assert.Equal((true, 30d), (config.NotifyConfig[IndicatorAggregateType.Max].NotifyEnabled, config.NotifyConfig[IndicatorAggregateType.Max].NotifyMaxValue));
            Assert.Equal((true, McIndicatorExcludeType.Upper, 50d), (config.ExcludeConfig.IsEnabled, config.ExcludeConfig.ExcludeType, config.ExcludeConfig.UpperLimit));
        }

        [Fact]
        public void A_process_data_indicator_is_stored_with_the_process_and_the_program_rows_picked()
        {
            // mc-001's run of 09:00 two days ago: the sample cut result of 20 November (O2000, blocks 1 and 2) moved to that day
            var run = AddRun("20261120_090000", DateTime.Today.AddDays(-2).AddHours(9), "W-2001,P-20,Cover,Finish,O2000");
            PlayGuarded(OpenByMenu(),
                (Is<McIndicatorMakeForm>(), f => { Listed(f); Click(f, "btnNewCondition"); Click(Page<SelectConditionStepCtrl>(f), "btnSelectMc"); }),
                PickMc001(),
                (Is<McIndicatorMakeForm>(), f =>
                {
                    var condition = Page<SelectConditionStepCtrl>(f);
                    Click(condition, "btnSearchProcessList");
                    // the runs of the last month: the one of two days ago chosen
                    var processes = Named<DataGridView>(condition, "dgvProcessList");
                    WaitFor(() => processes.Rows.Cast<DataGridViewRow>().Any(x => x.Cells[1].Value as string == "P-20"));
                    processes.Rows.Cast<DataGridViewRow>().Single(x => x.Cells[1].Value as string == "P-20").Selected = true;
                    condition.GoForward();
                    // the program's second block picked, the first trend (cutting force) aggregated
                    var page = Page<EditProcessDataConfigStepCtrl>(f);
                    var rows = Find<DataGridView>(Find<EvlaTix.KMLib.Controls.PrgCodeViewCtrl>(page).Single()).Single();
                    WaitFor(() => rows.RowCount == 2);
                    rows.ClearSelection();
                    rows.Rows[1].Selected = true;
                    page.GoForward();
                    SaveCommonSettings(f, "Finish force");
                }),
                (Is<McIndicatorMakeForm>(), f => { WaitFor(() => Listed(f).Any(x => x.IndicatorName == "Finish force")); f.Close(); }));

            var info = Stored().Single(x => x.IndicatorName == "Finish force");
            Assert.Equal(("P-20", "Finish", "O2000"), (info.PartsNum, info.ProcessName, info.MainPrgName));
            var config = info.GetConfig();
            Assert.Equal((IndicatorTargetType.ProcessData, run), (config.TargetType, config.ProcessStartDate));
            Assert.Equal(CutResultTrendType.CutForce, config.TrendType);
            Assert.Equal(("O2000", 2), (Assert.Single(config.TargetSpans).PrgName, config.TargetSpans[0].BlockNo));
        }

        [Fact]
        public void An_indicator_over_every_cut_of_the_processes_picked_is_stored_with_their_runs()
        {
            var finish = AddRun("20261120_090000", DateTime.Today.AddDays(-2).AddHours(9), "W-2001,P-20,Cover,Finish,O2000");
            var rough = AddRun("20261102_080000", DateTime.Today.AddDays(-3).AddHours(8), "W-2002,P-10,Bracket,Rough,O1000");
            PlayGuarded(OpenByMenu(),
                (Is<McIndicatorMakeForm>(), f => { Listed(f); Click(f, "btnNewCondition"); Click(Page<SelectConditionStepCtrl>(f), "btnSelectMc"); }),
                PickMc001(),
                (Is<McIndicatorMakeForm>(), f =>
                {
                    var condition = Page<SelectConditionStepCtrl>(f);
                    Named<RadioButton>(condition, "rdBtnProcessAll").Checked = true;
                    Click(condition, "btnSearchProcessList");
                }),
                // the processes of the last month's runs: the two moved here ticked
                (Is<ProcessSelectForm>(), f =>
                {
                    foreach (var row in Named<DataGridView>(f, "dgv").Rows.Cast<DataGridViewRow>().Where(x => x.Tag is GalleVio.AzureDb.ProcessStart p && p.WorkPartsNo != ""
                        && (p.StartDate == finish || p.StartDate == rough)))
                        row.Cells["clmChk"].Value = true;
                    Click(f, "btnOk");
                }),
                (Is<McIndicatorMakeForm>(), f =>
                {
                    Page<SelectConditionStepCtrl>(f).GoForward();
                    var page = Page<SelectProcessDataForAll>(f);
                    Named<Ralvero.Common.UI.BoolBox>(page, "bolCalcRange").Value = false;
                    page.GoForward();
                    SaveCommonSettings(f, "Every cut force");
                }),
                (Is<McIndicatorMakeForm>(), f => { WaitFor(() => Listed(f).Any(x => x.IndicatorName == "Every cut force")); f.Close(); }));

            var config = Stored().Single(x => x.IndicatorName == "Every cut force").GetConfig();
            Assert.Equal((IndicatorTargetType.ProcessDataAll, CalcRangeForProcessAll.CalcBeforeEnd), (config.TargetType, config.CalcRangeForProcessAll));
            Assert.Equal(new[] { rough, finish }, config.ProcessStartDateList.OrderBy(x => x));
            Assert.Equal(new[] { "P-10", "P-20" }, config.ProcessInfos.Select(x => x.PartsNum).OrderBy(x => x));
            Assert.Equal(CutResultTrendType.CutForce, config.TrendType);
        }

        [Fact]
        public void An_edited_indicator_is_stored_under_its_new_name()
        {
            var info = AddSensorIndicator("Room watch");
            PlayGuarded(OpenByMenu(),
                (Is<McIndicatorMakeForm>(), f => { SelectRow(f, "Room watch"); Click(f, "btnEdit"); Page<EditSensorDataConfigStepCtrl>(f).GoForward(); SaveCommonSettings(f, "Room watch 2"); }),
                Ok(),
                (Is<McIndicatorMakeForm>(), f => f.Close()));

            var stored = Stored().Single(x => x.Id == info.Id);
            Assert.Equal("Room watch 2", stored.IndicatorName);
            Assert.True(stored.UpdateDate > info.UpdateDate);
        }

        [Fact]
        public void A_copy_is_stored_under_a_new_id_and_a_deleted_indicator_is_gone()
        {
            var info = AddSensorIndicator("Room watch");
            PlayGuarded(OpenByMenu(),
                (Is<McIndicatorMakeForm>(), f => { SelectRow(f, "Room watch"); Click(f, "btnCopy"); SelectRow(f, "Copy of Room watch"); }),
                (Is<McIndicatorMakeForm>(), f => { SelectRow(f, "Room watch"); Click(f, "btnDelete"); }),
                Ok(),
                (Is<McIndicatorMakeForm>(), f => f.Close()));

            var copy = Stored().Single(x => x.IndicatorName == "Copy of Room watch");
            Assert.NotEqual(info.Id, copy.Id);
            Assert.Equal((copy.Id, "Copy of Room watch"), (copy.GetConfig().IndicatorId, copy.GetConfig().IndicatorName));
            Assert.DoesNotContain(Stored(), x => x.Id == info.Id);
        }

        [Fact]
        public void The_row_menu_shows_the_indicators_history_of_the_last_month_in_the_viewer()
        {
            AddSensorIndicator("Room watch");
            McIndicatorDataSearchCondition shown = null;
            Viewer.Setup(x => x.ShowMcIndicatorDataHistoryForm(It.IsAny<McIndicatorDataSearchCondition>())).Callback<McIndicatorDataSearchCondition>(c => shown = c);
            PlayGuarded(OpenByMenu(),
                (Is<McIndicatorMakeForm>(), f =>
                {
                    SelectRow(f, "Room watch");
                    var grid = Grid(f);
                    var row = grid.SelectedRows[0].Index;
                    typeof(DataGridView).GetMethod("OnCellMouseClick", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance)
                        .Invoke(grid, new object[] { new DataGridViewCellMouseEventArgs(0, row, 1, 1, new MouseEventArgs(MouseButtons.Right, 1, 1, 1, 0)) });
                }),
                (Is<KmSelectForm<System.Action>>(), f => { Find<ListBox>(f).Single().SelectedIndex = 3; Find<Button>(f).First(x => x.Text == "OK").PerformClick(); }),
                (Is<McIndicatorMakeForm>(), f => f.Close()));

            Assert.Equal(new[] { "mc-001" }, shown.SelectedMcIdList);
            Assert.Equal(new[] { "Room watch" }, shown.IndicatorNameList);
            Assert.Equal((DateTime.Today.AddMonths(-1), DateTime.Today), (shown.FromDate, shown.ToDate));
        }

        [Fact]
        public void Next_without_a_machine_says_to_select_one_and_stays_on_the_first_step()
        {
            string message = null;
            PlayGuarded(OpenByMenu(),
                (Is<McIndicatorMakeForm>(), f => { Listed(f); Click(f, "btnNewCondition"); Page<SelectConditionStepCtrl>(f).GoForward(); }),
                (IsMessage, box => { message = MessageOf(box); box.Close(); }),
                (Is<McIndicatorMakeForm>(), f => { Page<SelectConditionStepCtrl>(f); Click(f, "btnCancel"); f.Close(); }));

            Assert.Contains("Select a machine.", message);
        }
    }
}
