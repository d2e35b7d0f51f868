using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Plugin;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMLib.ToolConsultings;
using EvlaTix.ToolConsultingPlugin;
using GalleVio.ServiceArgses;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The tool consulting (090) as the viewer joins it: its menu item and share file, and its consultings stored and
    /// searched through the stand-in server. Its wizard (ConsultingForm) holds the WPF HStepLabels2 in an ElementHost,
    /// which Mono can't load: ConsultingSeq, which makes that form, is not started here.
    /// </summary>
    [Collection("Viewer")]
    public class ToolConsultingTests : IDisposable
    {
        readonly StandInServer Server = new StandInServer();

        public ToolConsultingTests()
        {
            PluginHost.Service = Server.Service;
            Server.Viewer.Setup(x => x.ServerInfo).Returns(new GalleVio.ServerInfo { AccessableMcExists = true });
        }

        public void Dispose()
        {
            PluginHost.Service = null;
            Server.Dispose();
        }

        /// <summary>A consulting the client starts on a machine, stored as the wizard's request stores it</summary>
        ToolConsultingInfo Store(string mcId, string company, string maker)
        {
            var info = new ToolConsultingInfo();
            info.Client.LoginId = "admin";
            info.Client.UserName = "Admin Test";
            info.Maker.LoginId = maker;
            info.Maker.Company = "Other Tools";
            info.Mc.McId = mcId;
            info.Mc.Company = company;
            info.Items.Add(new ToolConsultingItemInfo());
            info.Items[0].Current.Theme = "Longer tool life";
            info.Requested = true;
            var result = Server.Service.UpdateToolConsultingInfo(new UpdateToolConsultingInfoArgs { Info = info });
            Assert.True(result.IsSuccesss);
            return result.Info;
        }

        [Fact]
        public void MenuAndShareFile()
        {
            var plugin = new ViewerPlugin();
            var item = Assert.Single(plugin.GetMenuItems());
            Assert.Equal(MenuCategory.Approval, item.Category);
            Assert.Equal(ViewerPlugin.MenuId, item.MenuId);

            // The share file carries the consulting's id; a file of another plug-in is not read
            var file = Path.Combine(Server.DataDir, "consulting.komv");
            new ToolConsultingShareConfig { Id = "c-1" }.Write(file);
            var read = Assert.IsType<ToolConsultingShareConfig>(plugin.ReadShareConfig(ToolConsultingShareConfig.Guid, file));
            Assert.Equal("c-1", read.Id);
            Assert.Null(plugin.ReadShareConfig(ToolLifeMonitorShareConfig.Guid, file));
        }

        [Fact]
        public void StoredConsultingsAreSearched()
        {
            var first = Store("mc-001", "Sample Works", "visitor");
            Store("mc-002", "Sample Works", "visitor");
            Assert.Equal(ToolConsultingState.ShareWait, first.State);
            Assert.Equal("Longer tool life", Server.Service.GetToolConsultingInfo(first.Id).Items[0].Current.Theme);

            // An update made on an older copy is refused and the stored one comes back
            var stale = Server.Service.GetToolConsultingInfo(first.Id);
            Server.Service.UpdateToolConsultingInfo(new UpdateToolConsultingInfoArgs { Info = Server.Service.GetToolConsultingInfo(first.Id), ForStarted = true });
            var refused = Server.Service.UpdateToolConsultingInfo(new UpdateToolConsultingInfoArgs { Info = stale, ForCompleted = true });
            Assert.False(refused.IsSuccesss);
            Assert.Equal(ToolConsultingState.Consulting, refused.Info.State);

            var seq = new ConsultingSearchSeq();
            seq.RefreshConsultingInfos();
            Assert.Equal(2, seq.GetFilterdItems().Count);
            seq.Config.McEnable = true;
            seq.Config.Mcs = new List<string> { "mc-002" };
            Assert.Equal("mc-002", Assert.Single(seq.GetFilterdItems()).Mc.McId);
            seq.Config.StateEnable = true;
            seq.Config.States = new List<ToolConsultingState> { ToolConsultingState.Consulting };
            Assert.Empty(seq.GetFilterdItems());
        }
    }
}
