using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Windows.Forms;
using EvlaTix.EnOceanSensorDataPlugin;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.Plugin;
using KmcServer;
using Moq;
using OfficeOpenXml;
using Ralvero.Common.Data;
using Ralvero.Valvario.KMC;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>The EnOcean sensor data plug-in: its menu, hooks, Excel and share file, against the stand-in server started here</summary>
    [Collection("Viewer")]
    public class EnOceanSensorDataTests : IDisposable
    {
        readonly string DataDir = Path.Combine(Path.GetTempPath(), "vpb-" + Guid.NewGuid().ToString("N"));
        readonly System.ServiceModel.ServiceHost Host;
        readonly WebService Service = new WebService();
        readonly List<Form> Opened = new List<Form>();
        readonly MachineInfos Mcs = new MachineInfos();
        readonly EnOceanSensorDataPlugin.ViewerPlugin Plugin = new EnOceanSensorDataPlugin.ViewerPlugin();
        static readonly DateTime Day1 = new DateTime(2026, 11, 10);

        public EnOceanSensorDataTests()
        {
            var sample = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SampleData");
            foreach (var f in Directory.GetFiles(sample, "*", SearchOption.AllDirectories))
            {
                var to = Path.Combine(DataDir, f.Substring(sample.Length + 1));
                Directory.CreateDirectory(Path.GetDirectoryName(to));
                File.Copy(f, to);
            }
            var listener = new TcpListener(IPAddress.Loopback, 0);
            listener.Start();
            var address = "http://127.0.0.1:" + ((IPEndPoint)listener.LocalEndpoint).Port;
            listener.Stop();
            Host = KmcServer.Program.Open(address, new DataStore(DataDir));
            Service.Init("admin", "admin123", address);
            PluginHost.Service = Service;
            PluginHost.Cache = new FileCache(Path.Combine(DataDir, "cache"));
            Mcs.Refresh(false);
            var viewer = new Mock<IViewer>();
            viewer.Setup(x => x.Service).Returns(Service);
            viewer.Setup(x => x.ServerInfo).Returns(Service.ServerInfo);
            viewer.Setup(x => x.DisableAppMenuIds).Returns(new ReadOnlyCollection<string>(new List<string>()));
            viewer.Setup(x => x.EmptyMachineInfos).Returns(() => new MachineInfos());
            viewer.Setup(x => x.GetMachineInfo(It.IsAny<string>())).Returns((string id) => Mcs.FirstOrDefault(x => x.McId == id));
            viewer.Setup(x => x.DocPath).Returns(DataDir);
            viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback((Form f) => Opened.Add(f));
            KMVL.Program.Viewer = viewer.Object;
        }

        public void Dispose()
        {
            Opened.ForEach(x => x.Dispose());
            KMVL.Program.Viewer = null;
            PluginHost.Service = null;
            PluginHost.Cache = null;
            Service.Dispose();
            Host.Close();
            Directory.Delete(DataDir, true);
        }

        /// <summary>Runs act while a timer answers the dialogs it opens (OK), and gives the message boxes' texts</summary>
        static List<string> AnsweringDialogs(System.Action act)
        {
            var texts = new List<string>();
            using (var timer = new Timer { Interval = 200 })
            {
                timer.Tick += (s, e) =>
                {
                    foreach (var form in Application.OpenForms.OfType<Form>().Where(x => x.Visible && x.Modal).ToList())
                    {
                        if (form is Ralvero.Common.UI.IMsgBoxForm box)
                        {
                            texts.Add(string.Join("\n", AllControls(form).Where(c => c is Label || c is TextBox).Select(c => c.Text)));
                            box.ClickFirstButton();
                        }
                        else
                        {
                            form.DialogResult = DialogResult.OK;
                        }
                    }
                };
                timer.Start();
                act();
            }
            return texts;
        }

        static IEnumerable<Control> AllControls(Control parent) => parent.Controls.Cast<Control>().SelectMany(c => new[] { c }.Concat(AllControls(c)));

        DataSeq Refreshed(DateTime from, DateTime to)
        {
            var seq = new DataSeq(new DataConfig { McId = "mc-001", DateFrom = from, DateTo = to });
            seq.Refresh();
            return seq;
        }

        static float At(DataResult result, CutResultTrendType type, int hour) => result.Items[type].Values[hour * 360];

        [Fact]
        public void The_menu_item_opens_the_screen()
        {
            var item = Plugin.GetMenuItems().Single();
            Assert.Equal(EnOceanSensorDataPlugin.ViewerPlugin.MenuId, item.MenuId);
            item.Action();
            Assert.Equal("DataForm", Opened.Single().GetType().Name);
        }

        [Fact]
        public void A_refresh_reads_each_days_readings_beside_its_operations_and_carries_the_last_one_into_the_next_day()
        {
            var seq = Refreshed(Day1, Day1.AddDays(1));

            var day1 = seq.Results.Items[0];
            Assert.Equal(new[] { "Temperature1", "Humidity1" }, seq.Results.TrendTypes.Select(x => x.ToString()));
            Assert.Equal("Room temperature[℃]", day1.Items[CutResultTrendType.Temperature1].NameAndUnit);
            // no operation before 07:00; each step of the operations 07-10, 10-14 and 14-18 takes the last reading up to
            // its own time: none at 07:00, that of 08:00 until 12:00, then those of 12:00 and 16:00
            Assert.True(float.IsNaN(At(day1, CutResultTrendType.Temperature1, 6)));
            Assert.True(float.IsNaN(At(day1, CutResultTrendType.Temperature1, 7)));
            Assert.Equal(new[] { 20.5f, 20.5f, 23f, 22f }, new[] { 8, 11, 12, 16 }.Select(h => At(day1, CutResultTrendType.Temperature1, h)));
            // 16:00 has no humidity: 14-18 keeps that of 12:00
            Assert.Equal(45f, At(day1, CutResultTrendType.Humidity1, 16));
            // the next day's 06-08, before its first reading, carries the day before's last humidity
            var day2 = seq.Results.Items[1];
            Assert.Equal(45f, At(day2, CutResultTrendType.Humidity1, 7));
            Assert.Equal(50f, At(day2, CutResultTrendType.Humidity1, 10));
            Assert.Equal((40f + 50f) / 2, seq.Results.Average.Items[CutResultTrendType.Humidity1].Values[10 * 360]);
            // the first trend is switched on for the graph
            Assert.Equal(CutResultTrendType.Temperature1, seq.VisibleGraphItemConfigs.Single().TrendType);
        }

        [Fact]
        public void A_refresh_without_a_machine_stops_with_its_message_and_a_too_long_period_is_refused()
        {
            var seq = new DataSeq(new DataConfig { McId = "", DateFrom = Day1, DateTo = Day1 });
            // the window's error handler shows the message
            var error = Assert.ThrowsAny<Exception>(() => seq.Refresh());
            Assert.Equal(EnOceanSensorDataPlugin.ViewerPlugin.ResStr.Get("DataSeq", 2), error.Message);
            Assert.False(seq.Results.IsValid);
            Assert.False(new DataConfig { DateFrom = Day1, DateTo = Day1.AddDays(31) }.DateIsValid);
        }

        [Fact]
        public void The_show_hook_opens_the_screen_on_the_machines_day_and_reads_it()
        {
            Plugin.ShowEnOceanSensorData(Mcs.First(x => x.McId == "mc-001"), Day1);
            var form = Opened.Single();
            var seq = (DataSeq)form.GetType().GetProperty("Seq", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).GetValue(form);
            var until = DateTime.Now.AddSeconds(60);
            while (seq.Results.IsValid.Not() && DateTime.Now < until) { Application.DoEvents(); System.Threading.Thread.Sleep(50); }
            Assert.True(seq.IsDayMode);
            Assert.Equal(Day1, seq.Result.DateOnly);
            Assert.Equal(20.5f, At(seq.Result, CutResultTrendType.Temperature1, 8));
        }

        [Fact]
        public void The_excel_hook_writes_one_workbook_per_machine_and_day_that_reads_back()
        {
            var texts = AnsweringDialogs(() => Plugin.WriteEnOceanSensorDataExcels(new List<(MachineInfo, DateTime)> { (Mcs.First(x => x.McId == "mc-001"), Day1) }));
            // the folder picked (the viewer's documents), then the summary
            var file = new FileInfo(Path.Combine(DataDir, "SensorData_20261110_MC-1 Vertical center.xlsx"));
            Assert.True(file.Exists);
            Assert.Contains(texts, x => x.Contains(EnOceanSensorDataPlugin.ViewerPlugin.ResStr.Get("DataExcels", 4) + " MC-1 Vertical center 2026/11/10"));
            using (var package = new ExcelPackage(file))
            {
                var sheet = package.Workbook.Worksheets[1];
                Assert.Equal("Room temperature[℃]", sheet.Cells[2, 3].Text);
                // row 3 is 00:00:00; 08:00 is 8 * 360 steps later
                Assert.Equal(20.5, sheet.Cells[3 + 8 * 360, 3].GetValue<double>());
            }
        }

        [Fact]
        public void The_enable_hook_is_true_only_for_operations_with_sensor_readings()
        {
            var ops = new KMLib.Operation.Operations();
            ops.Read(Mcs.First(x => x.McId == "mc-001"), new List<DateTime> { Day1 });
            Assert.True(Plugin.GetEnOceanSensorDataEnable(ops.FirstPath[Day1]));
            ops.Read(Mcs.First(x => x.McId == "mc-001"), new List<DateTime> { Day1.AddDays(5) });
            Assert.False(Plugin.GetEnOceanSensorDataEnable(ops.FirstPath[Day1.AddDays(5)]));
        }

        [Fact]
        public void A_share_file_reads_back_and_opens_the_screen_on_its_machine_and_days()
        {
            var file = Path.Combine(DataDir, "share.komv");
            var config = new DataConfig { McId = "mc-001", DateFrom = Day1, DateTo = Day1.AddDays(1) };
            config.Graph[CutResultTrendType.Humidity1].Visible = true;
            Assert.True(config.Write(file));

            Assert.Null(Plugin.ReadShareConfig("another-plugin", file));
            var read = (DataConfig)Plugin.ReadShareConfig(DataConfig.ShareConfigGuid, file);
            Assert.Equal(("mc-001", Day1, Day1.AddDays(1)), (read.McId, read.DateFrom, read.DateTo));
            Assert.True(read.Graph[CutResultTrendType.Humidity1].Visible);
            Plugin.OpenFronShareConfig(read);
            Assert.Equal("DataForm", Opened.Single().GetType().Name);
        }
    }
}
