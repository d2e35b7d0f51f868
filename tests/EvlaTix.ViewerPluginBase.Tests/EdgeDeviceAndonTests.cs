using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Reflection;
using EvlaTix.EdgeDeviceStatusPlugin;
using EvlaTix.EdgeDeviceStatusPlugin.Andons;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Plugin;
using KmcServer;
using Moq;
using Ralvero.Valvario.KMC;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The edge-device andon's sequence (its form holds WPF views in ElementHosts, which Mono cannot load), against
    /// the stand-in server started here on 127.0.0.1
    /// </summary>
    [Collection("Viewer")]
    public class EdgeDeviceAndonTests : IDisposable
    {
        readonly string DataDir = Path.Combine(Path.GetTempPath(), "vpb-" + Guid.NewGuid().ToString("N"));
        readonly System.ServiceModel.ServiceHost Host;
        readonly WebService Service = new WebService();

        public EdgeDeviceAndonTests()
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
            viewer.Setup(x => x.ExePath).Returns(AppDomain.CurrentDomain.BaseDirectory.TrimEnd('/', '\\'));
            viewer.Setup(x => x.TempPath).Returns(DataDir);
            KMVL.Program.Viewer = viewer.Object;
        }

        public void Dispose()
        {
            KMVL.Program.Viewer = null;
            Service.Dispose();
            Host.Close();
            Directory.Delete(DataDir, true);
        }

        /// <summary>The marker AndonForm places for a device: its pin file (numbered, coloured by the device's state) and size</summary>
        static (string Path, Size Size) Marker(int no, GalleVio.EdgeDeviceMngInfo info, bool selected)
        {
            var type = typeof(AndonSeq).Assembly.GetType("EvlaTix.EdgeDeviceStatusPlugin.Andons.MarkerImage");
            var marker = Activator.CreateInstance(type, BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic, null, new object[] { no, info, selected }, null);
            return ((string)type.GetProperty("PinFilePath").GetValue(marker), (Size)type.GetProperty("ImageSize").GetValue(marker));
        }

        static Color CircleColor(string path)
        {
            using (var bmp = new Bitmap(path.Replace('\\', Path.DirectorySeparatorChar))) return bmp.GetPixel(7, 16);
        }

        [Fact]
        public void The_andon_shows_the_asked_devices_in_use_at_their_locations_with_the_floor_plans_around_them_and_markers_of_their_state()
        {
            var seq = new AndonSeq();
            // dev-005 is disused; dev-003 is not asked for
            seq.Load(new List<string> { "dev-002", "dev-001", "dev-005" });
            Assert.Equal(new[] { "dev-001", "dev-002" }, seq.Infos.Select(x => x.Id));
            var loc = seq.GetAndonInfo(seq.Infos[1]).LatLng;
            Assert.Equal((35.1702, 136.8805), (loc.Lat, loc.Lng));
            // Only the Nagoya plan lies around them
            Assert.Equal("fp-nagoya", seq.FloorPlans.Single().Id);

            // The first device is selected; its marker is the larger one
            seq.Validate();
            Assert.Equal("dev-001", seq.SelectedAndonInfo.Info.Id);
            var running = Marker(1, seq.Infos[0], true);
            var poweredOff = Marker(2, seq.Infos[1], false);
            Assert.Equal(new Size(44, 71), running.Size);
            Assert.Equal(new Size(32, 51), poweredOff.Size);
            // dev-001 reported 3 minutes ago (running), dev-002 200 minutes ago (powered off)
            Assert.Equal(OperationType.StableRun.GraphColor().ToArgb(), CircleColor(running.Path).ToArgb());
            Assert.Equal(OperationType.ECUVoltage_IG_OFF_24V.GraphColor().ToArgb(), CircleColor(poweredOff.Path).ToArgb());
        }

        [Fact]
        public void A_chosen_device_stays_selected_until_it_leaves_the_board_and_its_pin_file_is_kept()
        {
            var seq = new AndonSeq();
            seq.Load(new List<string> { "dev-001", "dev-002", "dev-003" });
            seq.SetSelectedInfo(seq.Infos[2]);
            seq.Validate();
            Assert.Equal("dev-003", seq.SelectedInfo.Id);
            Assert.Equal(2, seq.FloorPlans.Count);

            // The pin drawn once is kept and reused for the same number, selection and state
            var pin = Marker(3, seq.SelectedInfo, true).Path.Replace('\\', Path.DirectorySeparatorChar);
            var old = new DateTime(2020, 1, 1, 0, 0, 0, DateTimeKind.Utc);
            File.SetLastWriteTimeUtc(pin, old);
            Assert.Equal(pin, Marker(3, seq.SelectedInfo, true).Path.Replace('\\', Path.DirectorySeparatorChar));
            Assert.Equal(old, File.GetLastWriteTimeUtc(pin));

            // dev-003 is no longer asked for: the first device is selected again
            seq.Load(new List<string> { "dev-001", "dev-002" });
            seq.Validate();
            Assert.Equal("dev-001", seq.SelectedInfo.Id);
        }

        [Fact]
        public void The_hook_for_devices_none_of_which_is_in_use_says_there_is_no_device_to_show()
        {
            var plugin = new EdgeDeviceStatusPlugin.ViewerPlugin();
            var ex = Assert.ThrowsAny<Exception>(() => plugin.ShowEdgeDeviceAndonForm(new List<string> { "dev-005", "dev-999" }));
            Assert.Equal(EdgeDeviceStatusPlugin.ViewerPlugin.ResStr.Get("AndonSeq", 1), ex.Message);
        }
    }
}
