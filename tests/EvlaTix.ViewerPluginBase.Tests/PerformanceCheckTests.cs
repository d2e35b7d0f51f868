using System;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Windows.Forms;
using EvlaTix.KMLib.Plugin;
using EvlaTix.PerformanceCheckPlugin;
using KmcServer;
using Moq;
using Ralvero.Common;
using Ralvero.Valvario.KMC;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>The performance check, against the stand-in server started here on 127.0.0.1</summary>
    [Collection("Viewer")]
    public class PerformanceCheckTests : IDisposable
    {
        readonly string DataDir = Path.Combine(Path.GetTempPath(), "vpb-" + Guid.NewGuid().ToString("N"));
        readonly System.ServiceModel.ServiceHost Host;
        readonly WebService Service = new WebService();

        public PerformanceCheckTests()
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
            var viewer = new Mock<IViewer>();
            viewer.Setup(x => x.Service).Returns(Service);
            viewer.Setup(x => x.ServerInfo).Returns(new GalleVio.ServerInfo());
            KMVL.Program.Viewer = viewer.Object;
            ResString.Language = "EN";
        }

        public void Dispose()
        {
            KMVL.Program.Viewer = null;
            Service.Dispose();
            Host.Close();
            Directory.Delete(DataDir, true);
        }

        /// <summary>Runs the menu item; the lines its result window shows (null when none opened)</summary>
        static string[] Run()
        {
            string[] lines = null;
            var timer = new Timer { Interval = 100 };
            timer.Tick += (s, e) =>
            {
                var form = Application.OpenForms.OfType<Form>().FirstOrDefault(x => x.GetType().Name == "ResultForm" && x.Visible);
                if (form == null) return;
                timer.Stop();
                lines = ((TextBox)form.Controls.Find("txtResult", true).Single()).Lines;
                form.BeginInvoke(new System.Action(form.Close));
            };
            timer.Start();
            try
            {
                // (no progress windows: they open on threads of their own)
                Ralvero.Common.Data.Skin.ProgressDisable(() => new ViewerPlugin().GetMenuItems().Single().Action());
            }
            finally
            {
                timer.Dispose();
            }
            return lines;
        }

        string Log => File.ReadAllText(Path.Combine(DataDir, "performance_checks.log"));

        [Fact]
        public void The_menu_item_times_five_round_trips_of_each_kind_shows_the_result_and_logs_it_on_the_server()
        {
            var lines = Run();

            Assert.Contains(lines, x => x.StartsWith("Version : Viewer ") && x.EndsWith(", Server " + typeof(MainService).Assembly.GetName().Version));
            Assert.Contains("User : admin", lines);
            Assert.Contains("Country : Japan", lines);
            Assert.Contains(lines, x => x.StartsWith("IP address : 127.0.0.1"));
            Assert.DoesNotContain("Server errors : ", lines);
            // The report and five timings of each kind went to the server's log
            Assert.Contains(lines[0], Log);
            Assert.Equal(5, Log.Split('\n').Single(x => x.StartsWith("Turnaround ") && !x.Contains(":")).Split(' ').Length - 1);
            Assert.Equal(5, Log.Split('\n').First(x => x.StartsWith("DWH ")).Split(' ').Length - 1);
        }

        [Fact]
        public void Server_errors_are_logged_with_the_report_and_then_given_as_the_checks_message()
        {
            File.Delete(Path.Combine(DataDir, "machines.csv"));

            var ex = Assert.ThrowsAny<Exception>(() => Run());

            Assert.Contains("The server reported errors during the check.", ex.Message);
            Assert.Contains("Server errors : ", Log);
            Assert.Contains("  DB: ", Log);
        }
    }
}
