using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.PerformanceCheckPlugin;
using Ralvero.Valvario.KMC;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>The performance check, against the stand-in server started here on 127.0.0.1</summary>
    [Collection("Viewer")]
    public class PerformanceCheckTests : IDisposable
    {
        readonly StandInServer Server = new StandInServer();
        string DataDir => Server.DataDir;
        WebService Service => Server.Service;

        public PerformanceCheckTests()
        {
            Server.Viewer.Setup(x => x.ServerInfo).Returns(new GalleVio.ServerInfo());
        }

        public void Dispose()
        {
            Server.Dispose();
        }

        /// <summary>Runs the menu item; the lines its result window shows (null when none opened), also handed to onShown</summary>
        static string[] Run(Action<string[]> onShown = null)
        {
            string[] lines = null;
            var timer = new Timer { Interval = 100 };
            timer.Tick += (s, e) =>
            {
                var form = Application.OpenForms.OfType<Form>().FirstOrDefault(x => x.GetType().Name == "ResultForm" && x.Visible);
                if (form == null) return;
                timer.Stop();
                lines = ((TextBox)form.Controls.Find("txtResult", true).Single()).Lines;
                onShown?.Invoke(lines);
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

            Assert.Contains(lines, x => x.StartsWith("Version : Viewer ") && x.EndsWith(", Server " + typeof(KmcServer.MainService).Assembly.GetName().Version));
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
        public void Server_errors_are_logged_with_the_report_shown_in_the_result_and_then_given_as_the_checks_message()
        {
            File.Delete(Path.Combine(DataDir, "machines.csv"));
            string[] lines = null;

            var ex = Assert.ThrowsAny<Exception>(() => lines = Run(shown => lines = shown));

            Assert.Contains("The server reported errors during the check. See the result.", ex.Message);
            Assert.Contains("Server errors : ", lines);
            Assert.Contains(lines, x => x.StartsWith("  DB: "));
            Assert.Contains("Server errors : ", Log);
            Assert.Contains("  DB: ", Log);
        }
    }
}
