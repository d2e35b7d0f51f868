using System;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using EvlaTix.CuttingForceToolLifeStudy;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Plugin;
using EvlaTix.KMLib.ToolRelated;
using KmcServer;
using Moq;
using Ralvero.Valvario.KMC;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>The cutting force / tool life study: its menu item and its search, against the stand-in server started here</summary>
    [Collection("Viewer")]
    public class CuttingForceToolLifeStudyTests : IDisposable
    {
        readonly string DataDir = Path.Combine(Path.GetTempPath(), "vpb-" + Guid.NewGuid().ToString("N"));
        readonly System.ServiceModel.ServiceHost Host;
        readonly WebService Service = new WebService();
        readonly System.Collections.Generic.List<System.Windows.Forms.Form> Opened = new System.Collections.Generic.List<System.Windows.Forms.Form>();

        public CuttingForceToolLifeStudyTests()
        {
            Directory.CreateDirectory(DataDir);
            foreach (var f in Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SampleData")))
                File.Copy(f, Path.Combine(DataDir, Path.GetFileName(f)));
            var listener = new TcpListener(IPAddress.Loopback, 0);
            listener.Start();
            var address = "http://127.0.0.1:" + ((IPEndPoint)listener.LocalEndpoint).Port;
            listener.Stop();
            Host = KmcServer.Program.Open(address, new DataStore(DataDir));
            Service.Init("admin", "admin123", address);
            PluginHost.Service = Service;
            var mcs = new MachineInfos();
            mcs.Refresh(false);
            var viewer = new Mock<IViewer>();
            viewer.Setup(x => x.Service).Returns(Service);
            viewer.Setup(x => x.MachineInfos).Returns(mcs);
            viewer.Setup(x => x.AddChildForm(It.IsAny<System.Windows.Forms.Form>())).Callback((System.Windows.Forms.Form f) => Opened.Add(f));
            KMVL.Program.Viewer = viewer.Object;
        }

        public void Dispose()
        {
            Opened.ForEach(x => x.Dispose());
            KMVL.Program.Viewer = null;
            PluginHost.Service = null;
            Service.Dispose();
            Host.Close();
            Directory.Delete(DataDir, true);
        }

        [Fact]
        public void The_menu_item_opens_the_study()
        {
            var item = new CuttingForceToolLifeStudy.ViewerPlugin().GetMenuItems().Single();
            Assert.Equal("CuttingForceToolLifeStudy", item.MenuId);
            item.Action();
            Assert.IsType<CuttingForceToolLifeForm>(Opened.Single());
        }

        [Fact]
        public void A_search_splits_the_cuts_into_tool_lives_at_the_changes_and_ends_with_the_current_tool()
        {
            var seq = new Seq();
            // only the machine tools are offered
            Assert.Equal(new[] { "mc-001", "mc-002" }, seq.Mcs.Select(x => x.McId));
            seq.Condition.TargetMc = seq.Mcs[0];
            seq.Condition.TargetTool = 3;
            seq.Condition.StartDate = new DateTime(2026, 10, 1);
            seq.Condition.EndDate = new DateTime(2026, 12, 1);
            Assert.True(seq.CheckCondition().success);
            var tools = new PathTools { { 3, new Tool { No = 3, Name = "End mill D10", SumProcessTime = 12, CutForceIntegralValue = 70 } } };

            Assert.True(seq.SearchData(tools));
            var lives = seq.DataResult.CreateGraphDataList();

            // 11-01 and 11-02 before the change of 11-03, 11-10 and 11-15 before the change of 11-20
            Assert.Equal(new[] { "P-10", "P-11", CuttingForceToolLifeStudy.ViewerPlugin.ResStr.Get("DatabaseData", 1) }, lives.Select(x => x.Name));
            Assert.Equal(new[] { (0d, 0d), (0d, 0d), (30d, 150d) }, lives[0].GraphValues);
            Assert.Equal(new[] { (0d, 0d), (20d, 100d), (40d, 260d) }, lives[1].GraphValues);
            Assert.True(lives[2].IsCurrentToolData);
            Assert.Equal(new[] { (0d, 0d), (12d, 70d) }, lives[2].GraphValues);
        }

        [Fact]
        public void A_search_without_a_tool_is_refused_with_its_message_and_one_finding_nothing_keeps_the_last_result()
        {
            var seq = new Seq();
            seq.Condition.TargetMc = seq.Mcs[0];
            var (success, text) = seq.CheckCondition();
            Assert.False(success);
            Assert.Equal(CuttingForceToolLifeStudy.ViewerPlugin.ResStr.Get("Seq", 2), text);

            seq.Condition.TargetTool = 9;
            seq.Condition.StartDate = new DateTime(2026, 10, 1);
            seq.Condition.EndDate = new DateTime(2026, 12, 1);
            Assert.False(seq.SearchData(new PathTools()));
            Assert.True(seq.DataResult.DataIsEmpty);
        }
    }
}
