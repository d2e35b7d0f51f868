using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using EvlaTix.GetDetailDataForMaintenancePlugin;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Plugin;
using GalleVio.Enums;
using Moq;
using Ralvero.Common;
using Ralvero.Valvario.KMC;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The maintenance detail data plug-in (part 048): it lists no menu item and nothing opens its form, so its
    /// sequence is followed here against the stand-in server started on 127.0.0.1.
    /// </summary>
    [Collection("Viewer")]
    public class GetDetailDataForMaintenanceTests : IDisposable
    {
        const string Guid = "36557080-A439-4237-8CE1-A50BE0B360FE";
        readonly StandInServer Server = new StandInServer();
        WebService Service => Server.Service;
        string DataDir => Server.DataDir;

        public GetDetailDataForMaintenanceTests()
        {
            // The machines as the viewer refreshes them, with the NC plug-in and logger version each machine's settings give
            var nc = new Dictionary<string, (string Guid, string Version)> { ["mc-001"] = (Guid, "2022.07000"), ["mc-002"] = (Guid, "2021.12000"), ["mc-003"] = ("", "2023.01000") };
            var viewer = new Mock<IViewer>();
            viewer.Setup(x => x.Service).Returns(Service);
            viewer.Setup(x => x.GetMachineInfosAndRefresh()).Returns(() => Service.GetMcInfos(false, true, false, false).ToMachineInfos()
                .Select(x => { if (nc.TryGetValue(x.McId, out var v)) (x.NcLibGuid, x.LoggerVersion) = v; return x; }).ToList());
            KMVL.Program.Viewer = viewer.Object;
            ResString.Language = "EN";
        }

        public void Dispose()
        {
            KMVL.Program.Viewer = null;
            Server.Dispose();
        }

        [Fact]
        public void The_plugin_loads_with_the_viewer_key_and_lists_no_menu_item()
        {
            var dir = Directory.CreateDirectory(Path.Combine(DataDir, "plugins")).FullName;
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "EvlaTix.GetDetailDataForMaintenancePlugin.dll"), Path.Combine(dir, "EvlaTix.GetDetailDataForMaintenancePlugin.dll"));
            var mng = new Ralvero.Common.Data.PluginMng();
            mng.Init(dir, "Viewer");

            var plugin = Assert.IsAssignableFrom<ViewerPluginBase>(Assert.Single(mng.Plugins));
            Assert.Equal("EvlaTix.GetDetailDataForMaintenancePlugin", plugin.Name);
            Assert.Null(plugin.GetMenuItems());
            mng.Term();
        }

        [Fact]
        public void Only_machines_of_the_target_nc_with_a_new_enough_logger_are_offered_and_data_of_another_nc_is_dropped()
        {
            var seq = new Seq();
            seq.RefreshMcs();
            // mc-002's logger is older than 2022.06010, mc-003 has another NC
            Assert.Equal(new[] { "mc-001" }, seq.GetSelectedMcs().Select(x => x.McId));

            seq.RequestData.TargetMcId = "mc-001";
            seq.RequestData.TargetDataList = new List<DetailDataForMaintenanceType> { DetailDataForMaintenanceType.TOSNUC_V700Not0 };
            seq.ValidateRequestData();
            Assert.Equal("mc-001", seq.GetTargetMc().McId);
            Assert.Single(seq.RequestData.TargetDataList);

            seq.RequestData.TargetMcId = "mc-003";
            seq.ValidateRequestData();
            Assert.Empty(seq.RequestData.TargetDataList);
        }

        [Fact]
        public void A_request_is_stored_by_the_server_and_one_for_an_unknown_machine_fails()
        {
            var seq = new Seq();
            seq.RefreshMcs();
            seq.RequestData.TargetMcId = "mc-001";
            seq.RequestData.TargetDataList = DetailDataForMaintenanceTypeMixin.GetList(Guid);
            seq.RequestData.SendAddressList = new List<DetailDataForMaintenanceAddressType> { DetailDataForMaintenanceAddressType.Client };
            seq.RequestData.DataSpan = 5;
            Assert.True(seq.Request());
            var line = File.ReadAllLines(Path.Combine(DataDir, "detail_data_requests.csv")).Single();
            Assert.EndsWith(",admin,mc-001,V19100_V19534 TOSNUC_V700Not0,Client,5,,", line);

            seq.RequestData.TargetMcId = "mc-999";
            Assert.False(seq.Request());
            Assert.Contains("Unknown machine: mc-999", Program.LastErrMsg);
        }
    }
}
