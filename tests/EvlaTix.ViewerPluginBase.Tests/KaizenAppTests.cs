using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KaizenApp;
using EvlaTix.KaizenApp.CalcSeqs;
using EvlaTix.KaizenApp.ConsiderResultSaves;
using EvlaTix.KaizenApp.WorkerLink;
using EvlaTix.KMLib;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.KaizenApps;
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
        public KaizenAppTests() : base(dir => File.WriteAllLines(Path.Combine(dir, "process_stops.csv"), new[]
        {
            "# McId,StartDate,EndDate,StopTime,PrevWorkPartsNo,NextWorkPartsNo,WorkerLinkWorkingTime",
            "mc-001,2026-11-02T08:00:00,2026-11-02T08:10:00,600,P-100,P-100,300",
            "mc-001,2026-11-03T08:00:00,2026-11-03T08:30:00,1800,P-100,P-200,900",
            "mc-001,2026-11-04T08:00:00,2026-11-04T08:20:00,1200,P-100,P-200,500",
            "mc-002,2026-11-04T08:00:00,2026-11-04T08:20:00,1200,P-100,P-200,700",
        }))
        {
            var mcs = new MachineInfos { Service = Service };
            mcs.Refresh(false);
            Viewer.Setup(x => x.MachineInfos).Returns(mcs);
            Viewer.Setup(x => x.ServerInfo).Returns(() => Service.ServerInfo);
        }

        MachineInfo Mc(string id) => Viewer.Object.MachineInfos.Cast<MachineInfo>().Single(x => x.McId == id);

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
            Viewer.Setup(x => x.Config.App.CanShowDisposalMachine).Returns(false);
            var e = Assert.ThrowsAny<TypeLoadException>(() => item.Action());
            Assert.Contains("WindowsFormsIntegration", e.Message);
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
                        // The first potential (T01, its latest month's 5.5) applied with 3.2 min saved
                        var row = dgv.Rows.Cast<DataGridViewRow>().Skip(2).Single(r => (string)r.Cells["clmTool"].Value == "T01");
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
            Assert.Equal(("T01", PotentialItemType.ToolImpPotential, ConsiderResultType.Applied, 5.5, 3.2, "new end mill"),
                (r.ToolNo, r.PotentialItemType, r.ConsiderResultType, r.ImpPotential, r.ImpPerformance, r.Remarks));
            Assert.Equal(("P-100", "OP10", "O1000", "Line A"), (r.PartsNum, r.ProcessName, r.MainPrgName, r.LineName));
        }

        [Fact]
        public void The_stop_work_time_is_summed_by_the_parts_before_and_after_each_stop()
        {
            var seq = new KaizenStepConfig { McIds = new List<string> { "mc-001" } };
            seq.ClearInfos();
            seq.CurrentMcIds.Add("mc-001");
            seq.StartMonth = seq.EndMonth = new DateTime(2026, 11, 1);

            var (data, stops) = CalcProcessStop.CalcWorkTimeData(seq);

            Assert.Equal(3, stops.Count);
            Assert.Equal(300, data[new StopPartsNameKey("P-100", "P-100")].Sum());
            var changeover = data[new StopPartsNameKey("P-100", "P-200")];
            Assert.Equal((1400.0, 700.0), (changeover.Sum(), changeover.Median()));
            Assert.Equal(EvlaTix.KaizenApp.Controls.StopSortType.Changeover, new StopPartsNameKey("P-100", "P-200").GetWorkTimeType());
        }
    }
}
