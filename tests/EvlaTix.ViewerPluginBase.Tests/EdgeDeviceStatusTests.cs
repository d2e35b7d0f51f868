using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Threading;
using EvlaTix.EdgeDeviceStatusPlugin;
using EvlaTix.KMLib.Plugin;
using KmcServer;
using Moq;
using Ralvero.Valvario.KMC;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>The device status plug-in's list, read from the stand-in server started here on 127.0.0.1</summary>
    [Collection("Viewer")]
    public class EdgeDeviceStatusTests : IDisposable
    {
        readonly string DataDir = Path.Combine(Path.GetTempPath(), "vpb-" + Guid.NewGuid().ToString("N"));
        readonly System.ServiceModel.ServiceHost Host;
        readonly WebService Service = new WebService();

        public EdgeDeviceStatusTests()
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
            KMVL.Program.Viewer = viewer.Object;
        }

        public void Dispose()
        {
            KMVL.Program.Viewer = null;
            Service.Dispose();
            Host.Close();
            Directory.Delete(DataDir, true);
        }

        /// <summary>
        /// The reload thread's refresh comes while the form's window is being made (under Mono the form then
        /// needs no Invoke, though its window exists) and is still filling the list when the form's own refresh runs:
        /// it is handed to the form's thread, so each device is listed once.
        /// </summary>
        [Fact]
        public void A_refresh_of_the_reload_thread_while_the_window_is_made_lists_each_device_once()
        {
            var loaded = new ManualResetEventSlim();
            Service.Executed += (s, e) => { if (e.MethodName == nameof(WebService.GetEdgeDeviceMngInfoList)) loaded.Set(); };
            using (var form = new StatusForm())
            {
                // The form's first reload has read the devices (its refresh found no window yet)
                Assert.True(loaded.Wait(TimeSpan.FromSeconds(20)));
                Thread.Sleep(200);
                var dgv = form.Controls.Cast<System.Windows.Forms.Control>().SelectMany(Descendants).OfType<System.Windows.Forms.DataGridView>().Single();
                var uiThread = Thread.CurrentThread;
                var filling = new ManualResetEventSlim();
                var returned = new ManualResetEventSlim();
                var formRefreshed = new ManualResetEventSlim();
                Exception error = null;
                // The reload thread, once it fills rows itself, waits there until the form's own refresh has run
                dgv.RowsAdded += (s, e) =>
                {
                    if (Thread.CurrentThread == uiThread) return;
                    filling.Set();
                    formRefreshed.Wait(TimeSpan.FromSeconds(5));
                };
                var reload = new Thread(() => { try { form.RefreshDgv(); } catch (Exception ex) { error = ex; } finally { returned.Set(); } });
                form.HandleCreated += (s, e) =>
                {
                    reload.Start();
                    WaitHandle.WaitAny(new[] { filling.WaitHandle, returned.WaitHandle }, TimeSpan.FromSeconds(10));
                };
                form.Show();
                form.RefreshDgv();
                formRefreshed.Set();
                reload.Join();
                for (var i = 0; i < 25; i++) { System.Windows.Forms.Application.DoEvents(); Thread.Sleep(20); }
                Assert.Null(error);
                // dev-005 is disused
                Assert.Equal(new[] { "dev-001", "dev-002", "dev-003", "dev-004" }, dgv.Rows.Cast<System.Windows.Forms.DataGridViewRow>().Select(x => ((GalleVio.EdgeDeviceMngInfo)x.Tag).Id));
            }
        }

        static IEnumerable<System.Windows.Forms.Control> Descendants(System.Windows.Forms.Control c) =>
            new[] { c }.Concat(c.Controls.Cast<System.Windows.Forms.Control>().SelectMany(Descendants));

        [Fact]
        public void The_list_drops_disused_devices_then_the_excluded_ones_then_filters_by_pc_name()
        {
            using (var form = new StatusForm())
            {
                var seq = new StatusSeq(form);
                var until = DateTime.Now.AddSeconds(60);
                while ((seq.DeviceInfos.Count == 0 || seq.IsLoading) && DateTime.Now < until) Thread.Sleep(50);

                // dev-005 is disused
                Assert.Equal(new[] { "dev-001", "dev-002", "dev-003", "dev-004" }, seq.DeviceInfos.Select(x => x.Id));
                Assert.Equal("mc-001", seq.Mcs["mc-001"].McId);

                seq.Config.ExcludedDeviceIds = new List<string> { "dev-002" };
                seq.Config.FilterText = "ngy-00";
                Assert.Equal(new[] { "dev-001", "dev-003", "dev-004" }, seq.FilteredDeviceInfos.Select(x => x.Id));
                seq.Config.FilterText = "NGY-004";
                Assert.Equal("dev-004", seq.FilteredDeviceInfos.Single().Id);
            }
        }
    }

    /// <summary>The device status screen as its menu item opens it</summary>
    [Collection("Viewer")]
    public class EdgeDeviceStatusScreenTests : PluginJobTest
    {
        /// <summary>Its exclusion button reads the common exclusions (not the row menu's «Time chart») and opens them: a device checked there leaves the count</summary>
        [Fact]
        public void The_common_exclusions_button_opens_the_exclusions_and_the_device_checked_there_leaves_the_count()
        {
            System.Windows.Forms.Form form = null;
            Viewer.Setup(x => x.AddChildForm(It.IsAny<System.Windows.Forms.Form>())).Callback<System.Windows.Forms.Form>(f => { form = f; f.Show(); });
            new ViewerPlugin().GetMenuItems().Single().Action();
            using (form)
            {
                var button = Find<EvlaTix.KMLib.Controls.KmButton>(form).Single(x => x.Text == "Common exclusions");
                // (the devices are read on the screen's reload thread)
                for (var end = DateTime.Now.AddSeconds(30); !Count(form).EndsWith("/ 4 in all") && DateTime.Now < end; Thread.Sleep(20))
                    System.Windows.Forms.Application.DoEvents();
                Play(() => button.PerformClick(), (Is<EvlaTix.KMLib.Forms.ExcludeSelectForm>(), f =>
                {
                    Find<EvlaTix.KMLib.Controls.KmCheckBox>(f).First(x => x.Text == "PAD-NGY-001").Checked = true;
                    Find<EvlaTix.KMLib.Controls.KmButton>(f).First(x => x.Text == "OK").PerformClick();
                }));
                Assert.Equal("3 devices without the common exclusions / 4 in all", Count(form));
            }
        }

        static string Count(System.Windows.Forms.Form form) => Find<System.Windows.Forms.Label>(form).Select(x => x.Text).FirstOrDefault(x => x.Contains(" in all")) ?? "";
    }
}
