using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Reflection;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Plugin;
using EvlaTix.KMLib.Work;
using EvlaTix.KMLib.WorkerDataLinkages;
using EvlaTix.ViewerPluginBase.FuncArgses;
using EvlaTix.WorkerLinkagePlugin;
using KmcServer;
using Moq;
using OfficeOpenXml;
using Ralvero.Valvario.KMC;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The worker-linkage plug-in (no menu): the time chart's hooks, the worker/machine timeline, the man-machine
    /// chart's Excel and the human-detection video, against the stand-in server started here. Its data: the
    /// operation logs and worker linkage of mc-001 and mc-002 on 2026/12/01 (files/Operations, files/WorkerLinkages)
    /// and human_detect_videos.csv.
    /// </summary>
    [Collection("Viewer")]
    public class WorkerLinkageTests : IDisposable
    {
        readonly string DataDir = Path.Combine(Path.GetTempPath(), "vpb-" + Guid.NewGuid().ToString("N"));
        readonly System.ServiceModel.ServiceHost Host;
        readonly WebService Service = new WebService();
        readonly List<Form> Opened = new List<Form>();
        readonly MachineInfos Mcs = new MachineInfos();
        static readonly DateTime Day = new DateTime(2026, 12, 1);

        public WorkerLinkageTests()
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
            viewer.Setup(x => x.GetMachineInfo(It.IsAny<string>())).Returns((string id) => Mcs.FirstOrDefault(x => x.McId == id));
            viewer.Setup(x => x.DocPath).Returns(DataDir);
            viewer.Setup(x => x.TempPath).Returns(Path.Combine(DataDir, "tmp"));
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

        MachineInfo Mc(string id) => Mcs.Single(x => x.McId == id);

        /// <summary>The condition the time chart's menu hands the hook for a day's load of the machines</summary>
        static ShowWorkerLinkDataCondition Condition(params MachineInfo[] mcs)
        {
            var config = new LoadResultConfig { TargetMc = mcs[0], AddMcList = mcs.Skip(1).ToList(), BeginDate = Day, EndDate = Day };
            var ret = new ShowWorkerLinkDataCondition { StartDate = config.BeginDate, EndDate = config.EndDate, SearchMcs = mcs.ToList() };
            ret.ValidateFromLoadConfig(config);
            return ret;
        }

        static void WaitFor(Func<bool> done)
        {
            var until = DateTime.Now.AddSeconds(60);
            while (!done() && DateTime.Now < until)
            {
                Application.DoEvents();
                System.Threading.Thread.Sleep(20);
            }
            Assert.True(done());
        }

        /// <summary>Runs act while a timer answers its message boxes, and gives their texts</summary>
        static List<string> AnsweringMessages(Action act)
        {
            var texts = new List<string>();
            IEnumerable<Control> All(Control c) => c.Controls.Cast<Control>().SelectMany(x => new[] { x }.Concat(All(x)));
            using (var timer = new Timer { Interval = 100 })
            {
                timer.Tick += (s, e) =>
                {
                    foreach (var box in Application.OpenForms.OfType<Form>().Where(x => x.Visible && x is Ralvero.Common.UI.IMsgBoxForm).ToList())
                    {
                        texts.Add(string.Join("\n", All(box).Where(c => c is Label || c is TextBox).Select(c => c.Text)));
                        ((Ralvero.Common.UI.IMsgBoxForm)box).ClickFirstButton();
                    }
                };
                timer.Start();
                act();
            }
            return texts;
        }

        [Fact]
        public void The_time_charts_operations_enable_the_hook_only_on_a_day_with_worker_data()
        {
            var dir = Directory.CreateDirectory(Path.Combine(DataDir, "plugins")).FullName;
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "EvlaTix.WorkerLinkagePlugin.dll"), Path.Combine(dir, "EvlaTix.WorkerLinkagePlugin.dll"));
            var mng = new Ralvero.Common.Data.PluginMng();
            mng.Init(dir, "Viewer");
            try
            {
                var plugins = mng.Plugins.OfType<ViewerPluginBase>().ToList();
                Assert.Null(Assert.Single(plugins).GetMenuItems());
                // as the time chart reads a machine's operations (LoadResult) and asks the viewer's PluginMng
                bool Enabled(DateTime day) => plugins.Any(x => x.GetWorkerLinkDataEnable(new LoadResult { Config = { TargetMc = Mc("mc-001"), BeginDate = day, EndDate = day } }.GetOperations(), day));
                Assert.True(Enabled(Day));
                Assert.False(Enabled(new DateTime(2026, 11, 10)));
            }
            finally
            {
                mng.Term();
            }
        }

        [Fact]
        public void The_hook_opens_the_timeline_with_the_spans_of_the_stand_ins_rows()
        {
            new WorkerLinkagePlugin.ViewerPlugin().ShowWorkerLinkData(Condition(Mc("mc-001"), Mc("mc-002")));
            var form = Assert.IsType<DataViewerForm>(Assert.Single(Opened));
            form.Show();
            WaitFor(() => form.Seq.WorkerRateData.ContainsKey(Day) && form.Seq.WorkerRateData[Day].ExistHour > 0);

            // a worker at mc-001 A1 08:00-10:30 and A2 12:00-12:30, at mc-002 B1 13:00-14:00: present 4 of 24 hours
            var rate = form.Seq.WorkerRateData[Day];
            Assert.Equal((4.0, 20.0), (rate.ExistHour, rate.NonExistHour));
            Assert.Equal(2.5, form.Seq.WorkerLinkageInfoList["mc-001"][Day].WorkerExistHourList["A1"], 6);

            // the timeline's bars of mc-001's area A1: its worker's hours
            var graph = form.Controls.Find("pnlGraph", true).OfType<GraphCtrlList>().Single().Graphs
                .Single(x => x.Tag.Equals(new McDateKey("mc-001", Day)));
            var spans = graph.Controls.Find("graph", true).OfType<Ralvero.Common.UI.TChartEx>().Single().Series.Cast<Steema.TeeChart.Styles.Series>()
                .Select(x => x.Tag).OfType<LinkageInfo>().Where(x => x.AreaType == "A1" && x.StateType == WorkerStateType.Work).ToList();
            Assert.Equal(2.5, spans.Sum(x => (x.EndDate - x.StartDate).TotalHours), 6);
            form.Close();
        }

        [Fact]
        public void The_man_machine_charts_Excel_holds_the_settings_and_each_machines_median_cycle()
        {
            var plugin = new WorkerLinkagePlugin.ViewerPlugin();
            plugin.ShowWorkerLinkData(Condition(Mc("mc-001"), Mc("mc-002")));
            var seq = new ManMachineSeq(Assert.IsType<DataViewerForm>(Assert.Single(Opened)).Seq);
            // what the settings page's choices set: each machine's part and its program
            seq.Config.WorkConfigs["mc-001"].PartsCode = "P-10";
            seq.Config.WorkConfigs["mc-001"].MainPrgNameList.Add("O1000");
            seq.Config.WorkConfigs["mc-002"].PartsCode = "P-20";
            seq.Config.WorkConfigs["mc-002"].MainPrgNameList.Add("O2000");
            seq.GraphSeq(_ => { });

            // the chart page's Excel output: its chart and legend images into ManMachineExcelSeq
            var path = Path.Combine(DataDir, "ManMachineChart.xlsx");
            using (var host = new Form { Size = new Size(1200, 800) })
            {
                var page = new ManMachineChartPage(seq) { Dock = DockStyle.Fill };
                host.Controls.Add(page);
                host.Show();
                Application.DoEvents();
                Bitmap Img(string name) => (Bitmap)typeof(ManMachineChartPage).GetMethod(name, BindingFlags.NonPublic | BindingFlags.Instance).Invoke(page, null);
                using (var chart = Img("CreateChartImg"))
                using (var legend = Img("CreateLegendImg"))
                {
                    Assert.InRange(chart.Width + legend.Width, 2, 20000);
                    seq.AllResult.WriteToExcel(path, chart, legend);
                }
            }

            using (var book = new ExcelPackage(new FileInfo(path)))
            {
                Assert.Equal(new[] { "Config", "Chart", "Data" }, book.Workbook.Worksheets.Select(x => x.Name));
                var config = book.Workbook.Worksheets["Config"];
                Assert.Equal(("Machine", "MC-1 Vertical center", "P-10", "O1000"), (config.Cells[4, 1].Text, config.Cells[4, 2].Text, config.Cells[4, 4].Text, config.Cells[4, 6].Text));
                Assert.Equal(2, book.Workbook.Worksheets["Chart"].Drawings.Count);
                // cycles (a program run with the stops before it): mc-001 08:00-08:40, 08:40-09:20, 09:20-10:00, all
                // 40 min; mc-002 08:00-08:50 (50 min), 08:50-09:30, 09:30-10:10 (40 min). Both machines are in a cycle
                // at each of the 5 cycle starts (08:00, 08:40, 08:50, 09:20, 09:30): mc-002's cycles there take
                // 50, 50, 40, 40, 40 min, whose median is 40
                var data = book.Workbook.Worksheets["Data"];
                var rows = Enumerable.Range(1, data.Dimension.End.Row).Select(r => Enumerable.Range(1, data.Dimension.End.Column).Select(c => data.Cells[r, c].Text).ToList()).ToList();
                var cycles = rows.Where(x => x[1] == "Cycle time").ToList();
                Assert.Equal(new[] { "MC-1 Vertical center", "MC-2 Horizontal center" }, cycles.Select(x => x[0]));
                Assert.Equal(new[] { "00:40:00", "00:40:00" }, cycles.Select(x => x[2]));
                Assert.Equal(new[] { "00:50:00", "00:50:00", "00:40:00", "00:40:00", "00:40:00" }, cycles[1].Skip(3).Take(5));
            }
        }

        [Fact]
        public void The_video_of_the_clicked_time_is_written_and_handed_to_the_desktops_opener()
        {
            var bin = Directory.CreateDirectory(Path.Combine(DataDir, "bin")).FullName;
            var log = Path.Combine(DataDir, "opened.txt");
            File.WriteAllText(Path.Combine(bin, "xdg-open"), "#!/bin/sh\necho \"$1\" >> '" + log + "'\n");
            System.Diagnostics.Process.Start("chmod", "+x " + Path.Combine(bin, "xdg-open")).WaitForExit();
            var path = Environment.GetEnvironmentVariable("PATH");
            Environment.SetEnvironmentVariable("PATH", bin + ":" + path);
            try
            {
                // area A1's camera hd-01 at 09:10: its recording of 09:00-10:00
                MovieDownloader.Show(Mc("mc-001"), "hd-01", Day.AddHours(9).AddMinutes(10));
                WaitFor(() => File.Exists(log));
            }
            finally
            {
                Environment.SetEnvironmentVariable("PATH", path);
            }
            var opened = File.ReadAllText(log).Trim();
            Assert.Equal(Path.Combine(DataDir, "tmp", "HumanDetectionDownload", "hd-01_20261201_0900.mp4"), opened);
            Assert.Contains("09:00-10:00", File.ReadAllText(opened));
        }

        [Fact]
        public void A_period_without_worker_data_gives_its_message_and_opens_nothing()
        {
            var texts = AnsweringMessages(() => new WorkerLinkagePlugin.ViewerPlugin().ShowWorkerLinkData(
                new ShowWorkerLinkDataCondition { StartDate = new DateTime(2026, 11, 10), EndDate = new DateTime(2026, 11, 10), SearchMcs = { Mc("mc-001") } }));
            Assert.Contains("No worker-linkage data between", Assert.Single(texts));
            Assert.Empty(Opened);
        }
    }
}
