using System;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Plugin;
using KmcServer;
using Ralvero.Valvario.KMC;
using Xunit;

namespace EvlaTix.KMLib.Tests
{
    /// <summary>The machine list from the stand-in server, started here on 127.0.0.1 with its sample data</summary>
    [Collection("PluginHost")]
    public class MachineInfosTests : IDisposable
    {
        readonly string DataDir = Path.Combine(Path.GetTempPath(), "kmlib-" + Guid.NewGuid().ToString("N"));
        readonly System.ServiceModel.ServiceHost Host;
        readonly string Address;

        public MachineInfosTests()
        {
            Directory.CreateDirectory(DataDir);
            foreach (var f in Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SampleData")))
                File.Copy(f, Path.Combine(DataDir, Path.GetFileName(f)));
            // The login user's company makes machines, so it sees the other company's machine too
            var settings = Path.Combine(DataDir, "settings.ini");
            File.WriteAllLines(settings, File.ReadAllLines(settings).Select(x => x.StartsWith("MachineMakers=") ? "MachineMakers=Sample Works" : x));
            var listener = new TcpListener(IPAddress.Loopback, 0);
            listener.Start();
            var port = ((IPEndPoint)listener.LocalEndpoint).Port;
            listener.Stop();
            Address = "http://127.0.0.1:" + port;
            Host = KmcServer.Program.Open(Address, new DataStore(DataDir));
        }

        public void Dispose()
        {
            PluginHost.Service = null;
            Host.Close();
            Directory.Delete(DataDir, true);
        }

        [Fact]
        public void Refresh_fills_the_sorted_list_from_the_server_and_myCompanyOnly_leaves_other_companies_out()
        {
            using (var ws = new WebService())
            {
                ws.Init("admin", "admin123", Address);
                PluginHost.Service = ws;

                var all = new MachineInfos();
                all.Refresh(false);
                // The disabled mc-004 stays out; Japan sorts before USA
                Assert.Equal(new[] { "mc-001", "mc-002", "mc-005", "mc-003", "mc-101" }, all.Select(x => x.McId));
                Assert.Equal("MC-2 Horizontal center", all[1].Name);
                Assert.Equal(new[] { "mc-001", "mc-002", "mc-005", "mc-003" }, all.MyCompanyMcs().Select(x => x.McId));
                Assert.False(all.Single(x => x.McId == "mc-101").IsMyCompany);

                IMachineInfos mine = new MachineInfos();
                mine.Refresh(true);
                Assert.Equal(new[] { "mc-001", "mc-002", "mc-005", "mc-003" }, mine.Select(x => x.McId));
                Assert.Equal(new[] { "mc-003", "mc-001" }, mine.GetItemsFromId(new[] { "mc-003", "mc-404", "mc-001" }).Select(x => x.McId));
            }
        }
    }
}
