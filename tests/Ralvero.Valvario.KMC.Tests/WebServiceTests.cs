using System;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.ServiceModel;
using GalleVio.AzureDb.SearchConditions;
using KmcServer;
using Xunit;

namespace Ralvero.Valvario.KMC.Tests
{
    /// <summary>
    /// The client against the stand-in server, started here on 127.0.0.1 with a copy of its sample data.
    /// </summary>
    public partial class WebServiceTests : IDisposable
    {
        readonly string DataDir;
        readonly ServiceHost Host;
        readonly string Address;

        public WebServiceTests()
        {
            DataDir = Path.Combine(Path.GetTempPath(), "kmc-" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(DataDir);
            foreach (var f in Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SampleData")))
                File.Copy(f, Path.Combine(DataDir, Path.GetFileName(f)));
            var listener = new TcpListener(IPAddress.Loopback, 0);
            listener.Start();
            var port = ((IPEndPoint)listener.LocalEndpoint).Port;
            listener.Stop();
            Address = "http://127.0.0.1:" + port;
            Host = KmcServer.Program.Open(Address, new DataStore(DataDir));
        }

        public void Dispose()
        {
            Host.Close();
            Directory.Delete(DataDir, true);
        }

        [Fact]
        public void Init_refuses_a_wrong_password_then_logs_in_and_lists_the_users_machines()
        {
            using (var refused = new WebService())
            {
                var ex = Assert.ThrowsAny<Exception>(() => refused.Init("admin", "wrong", Address));
                Assert.Contains(MainService.WrongPasswordMessage, ex.Message);
                Assert.False(refused.IsConnected);
            }

            using (var ws = new WebService())
            {
                ws.Init("admin", "admin123", Address);
                Assert.True(ws.IsConnected);
                Assert.True(ws.IsMasterId());
                // Sample Works' machines, the disabled one left out.
                Assert.Equal(new[] { "mc-001", "mc-002", "mc-003", "mc-005" }, ws.GetMcInfos().Select(x => x.McId).OrderBy(x => x));
                Assert.Equal("MC-2 Horizontal center", ws.GetMcInfo("mc-002").Name);
                Assert.Equal("Sample Works", ws.UserCompany);
            }
        }

        [Fact]
        public void The_server_refuses_connections_on_the_machines_other_addresses()
        {
            var port = new Uri(Address).Port;
            using (var local = new TcpClient())
                local.Connect(IPAddress.Loopback, port);
            var others = Dns.GetHostAddresses(Dns.GetHostName()).Concat(System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
                .SelectMany(x => x.GetIPProperties().UnicastAddresses).Select(x => x.Address))
                .Where(x => x.AddressFamily == AddressFamily.InterNetwork && !IPAddress.IsLoopback(x)).Distinct().ToList();
            Assert.NotEmpty(others);
            foreach (var ip in others)
                using (var other = new TcpClient())
                    Assert.Throws<SocketException>(() => other.Connect(ip, port));
        }

        [Fact]
        public void A_wrong_administrator_password_is_refused_and_the_session_stays()
        {
            using (var ws = new WebService())
            {
                ws.Init("admin", "admin123", Address);
                var ex = Assert.ThrowsAny<Exception>(() => ws.SetAccessLevel(new GalleVio.AccessLevelSetInfo { Level = 3, AdminPassword = "wrong" }));
                Assert.Contains(MainService.WrongAdminPasswordMessage, ex.Message);
                Assert.True(ws.IsConnected);
                ws.SetAccessLevel(new GalleVio.AccessLevelSetInfo { Level = 3, AdminPassword = "admin123" });
                Assert.NotNull(ws.GetEditAdmin());
            }
        }

        [Fact]
        public void Anonymous_login_needs_an_approved_pc_key()
        {
            using (var ws = new WebService())
            {
                ws.InitIgnoreException("", "", Address, "PC-UNKNOWN", anonymous: true);
                Assert.True(ws.PcAuthenticationError);
                Assert.False(ws.IsConnected);
            }
            using (var ws = new WebService())
            {
                ws.InitIgnoreException("", "", Address, "PC-KEY-0001", anonymous: true);
                Assert.False(ws.PcAuthenticationError);
                Assert.True(ws.IsConnected);
                Assert.Equal("Sample Works", ws.UserCompany);
            }
        }

        [Fact]
        public void SearchDwhProcessRecord_returns_the_records_of_the_period()
        {
            using (var ws = new WebService())
            {
                ws.Init("admin", "admin123", Address);
                var cond = new ProcessRecordSearchCondition
                {
                    FromDate = new DateTime(2026, 11, 1),
                    ToDate = new DateTime(2026, 11, 12),
                    SortColumn = "StartDate",
                    Acending = true,
                };
                var found = ws.SearchDwhProcessRecord(cond).ResultList;
                // mc-002's record of 11-15 and the one of December are outside the period; mc-101 is another company's.
                Assert.Equal(new[] { "W-1001", "W-1002" }, found.Select(x => x.WorkId));
                Assert.Equal(38.2, found[1].DataValue);
            }
        }
    }
}
