using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.CutResults;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMV.DataShareFuncs;
using EvlaTix.KMV.DataShareFuncs.ShareConfigs;
using Xunit;

namespace EvlaTix.KMV.Tests
{
    /// <summary>The share files (.komv) that a screen writes and the IPC server's FileOpen (a second start) opens again</summary>
    public class ShareFileTests : IClassFixture<ServerFixture>
    {
        readonly ServerFixture Fx;

        public ShareFileTests(ServerFixture fx)
        {
            Fx = fx;
        }

        [Fact]
        public void A_cut_result_share_file_opens_the_cut_result_of_its_machine_process_and_tool()
        {
            Fx.Start();
            HistoryDataSearchTests.ShowMainForm();
            var path = Path.Combine(Fx.Root, "CutResult.komv");
            Assert.True(new CutResultFormShareConfig { BeginDate = new DateTime(2026, 11, 2, 8, 0, 0), McIds = { "mc-001" }, ToolNo = 2 }.Write(path));

            ShareFileMng.OpenForm(path);
            Application.DoEvents();

            var form = Application.OpenForms.OfType<CutResultForm>().Last();
            Assert.Equal(Program.MainForm, form.MdiParent);
            CutResultTests.AssertDrawsTheStandInsTrends(form);
            var seq = (CutResultSeq)typeof(CutResultForm).GetProperty("Seq", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).GetValue(form);
            Assert.Equal(new[] { "mc-001" }, seq.GetMcIds().ToArray());
            Assert.Equal(2, seq.ToolNo);
            form.Close();
        }

        [Fact]
        public void A_time_chart_share_file_opens_the_time_chart_of_its_machines_and_days()
        {
            Fx.Start();
            HistoryDataSearchTests.ShowMainForm();
            var mcs = Program.Service.GetAllMcInfosAndFullAccessMcIds().Item1.ToMachineInfos();
            var config = new TimeChartShareConfig();
            config.LoadConfig.TargetMc = mcs.Single(x => x.McId == "mc-001");
            config.LoadConfig.AddMcList = new List<MachineInfo> { mcs.Single(x => x.McId == "mc-002") };
            config.LoadConfig.BeginDate = config.LoadConfig.EndDate = new DateTime(2026, 11, 10);
            var path = Path.Combine(Fx.Root, "TimeChart.komv");
            Assert.True(config.Write(path));

            ShareFileMng.OpenForm(path);
            Application.DoEvents();

            var form = Application.OpenForms.OfType<LoadResultForms.LoadResultForm>().Last();
            Assert.Equal("mc-001", form.Result.Config.TargetMc.McId);
            Assert.Equal(new[] { "mc-002" }, form.Result.Config.AddMcList.Select(x => x.McId).ToArray());
            Assert.Equal(new DateTime(2026, 11, 10), form.Result.Config.BeginDate);
            form.Close();
        }
    }
}
