using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.ObjectDetections;
using EvlaTix.KMLib.Plugin;
using EvlaTix.ObjectDetectionResultPlugin;
using EvlaTix.ObjectDetectionResultPlugin.ImageViews;
using Moq;
using OfficeOpenXml;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The object detection results (part 012) against the stand-in server started here: the camera mc-005's day
    /// 2026-11-10 of object_detections.csv (four spans; 10:00-11:00 too dark to count, a person hides the hopper
    /// from 11:00) under the settings of object_detection_configs.csv, and its pictures of 08:00 under files/.
    /// </summary>
    [Collection("Viewer")]
    public class ObjectDetectionResultTests : IDisposable
    {
        readonly StandInServer Server = new StandInServer();
        readonly List<Form> Children = new List<Form>();
        static readonly DateTime Day = new DateTime(2026, 11, 10);

        public ObjectDetectionResultTests()
        {
            var pictures = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SampleData", "files", "mc-005");
            foreach (var f in Directory.GetFiles(pictures, "*", SearchOption.AllDirectories))
            {
                var to = Path.Combine(Server.DataDir, "files", "mc-005", f.Substring(pictures.Length + 1));
                Directory.CreateDirectory(Path.GetDirectoryName(to));
                File.Copy(f, to);
            }
            var viewer = Server.Viewer;
            viewer.Setup(x => x.ServerInfo).Returns(() => Server.Service.ServerInfo);
            viewer.Setup(x => x.DocPath).Returns(Server.DataDir);
            viewer.Setup(x => x.GetMachineInfos(false)).Returns(() =>
            {
                var mcs = new MachineInfos { Service = Server.Service };
                mcs.Refresh(false);
                return mcs;
            });
            viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(Children.Add);
            PluginHost.Cache = new FileCache(Path.Combine(Server.DataDir, "cache"), Server.Service);
        }

        public void Dispose()
        {
            Children.ForEach(x => x.Dispose());
            PluginHost.Cache = null;
            Server.Dispose();
        }

        static IEnumerable<Control> All(Control c) => c.Controls.Cast<Control>().SelectMany(x => new[] { x }.Concat(All(x)));

        static T Member<T>(object o, string name) => (T)(o.GetType().GetProperty(name, BindingFlags.NonPublic | BindingFlags.Instance)?.GetValue(o)
            ?? o.GetType().GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(o));

        /// <summary>Runs act while a timer answers its dialogs (OK, Save)</summary>
        static void AnsweringDialogs(Action act)
        {
            using (var timer = new Timer { Interval = 200 })
            {
                timer.Tick += (s, e) =>
                {
                    foreach (var dialog in Application.OpenForms.Cast<Form>().Where(x => x.Visible && x.Modal).ToList())
                    {
                        var button = All(dialog).OfType<Button>().FirstOrDefault(x => new[] { "Save", "OK" }.Contains(x.Text.Replace("&", "")));
                        if (button != null) button.PerformClick(); else dialog.DialogResult = DialogResult.OK;
                    }
                };
                timer.Start();
                act();
            }
        }

        /// <summary>The menu's screen, shown, with the camera's day searched</summary>
        Form Searched()
        {
            new ObjectDetectionResultPlugin.ViewerPlugin().GetMenuItems().Single().Action();
            var form = Children.Single();
            form.Show();
            var seq = Member<MainSeq>(form, "Seq");
            (seq.Config.McId, seq.Config.DateOnly) = ("mc-005", Day);
            seq.Update();
            return form;
        }

        /// <summary>
        /// What the entry of the span's menu runs (a right click on a graph brings the menu up as a drop-down, which
        /// the test cannot reach)
        /// </summary>
        static void ShowImageView(MainSeq seq, DateTime time) =>
            typeof(MainSeq).GetMethod("ShowImageView", BindingFlags.NonPublic | BindingFlags.Instance)
                .Invoke(seq, new object[] { Ralvero.Common.Data.IDateTimeRangeMixIn.FindByBinarySearch(seq.ObjectStatusList, time) });

        [Fact]
        public void The_menu_item_opens_the_screen_on_the_ore_input_machines()
        {
            var item = new ObjectDetectionResultPlugin.ViewerPlugin().GetMenuItems().Single();
            item.Action();
            var form = Assert.IsType<MainForm>(Children.Single());
            Assert.Equal(new[] { "mc-005" }, Member<MainSeq>(form, "Seq").Mcs.Select(x => x.McId));
        }

        [Fact]
        public void A_search_draws_each_areas_objects_as_spans_of_their_counts_leaving_out_the_dark_one()
        {
            var form = Searched();
            var areas = All(form).OfType<AreaView>().ToList();
            Assert.Equal(new[] { "Conveyor", "Hopper" }, areas.Select(x => Member<Ralvero.Common.UI.Caption>(x, "caption").Text).OrderBy(x => x));
            var conveyorTruck = All(areas.Single(x => x.AreaNo == 2)).OfType<GraphView>().Single(x => x.ObjectNo == 1);
            var spans = Member<Ralvero.Common.UI.TChartEx>(conveyorTruck, "graph").Series.Cast<Steema.TeeChart.Styles.Series>()
                .Select(x => (ObjectDetectionStatus)x.Tag).Select(x => (x.BeginDate.Hour, x.EndDate.TimeOfDay.TotalHours, x.Items.Single().Count));
            // 10:00-11:00 was too dark (brightness 10 under 20)
            Assert.Equal(new[] { (8, 9.0, 2), (9, 10.0, 3), (11, 12.5, 1) }, spans);
        }

        [Fact]
        public void A_spans_menu_opens_its_pictures_with_the_counts_of_that_time()
        {
            var seq = Member<MainSeq>(Searched(), "Seq");
            ShowImageView(seq, Day.AddHours(8.5));

            var view = Assert.IsType<ImageViewForm>(Children.Last());
            view.Show();
            var images = Member<ImageViewSeq>(view, "Seq").Images;
            Assert.Equal((320, 240), (images[ImageType.Raw].Width, images[ImageType.Raw].Height));
            Assert.Contains("Hopper\r\nTruck\r\nCount: 1\r\nTime: 08:00:00", Member<Label>(view, "lblInfo").Text);
        }

        [Fact]
        public void A_span_without_pictures_on_the_server_says_so()
        {
            var seq = Member<MainSeq>(Searched(), "Seq");
            var error = Assert.ThrowsAny<TargetInvocationException>(() => ShowImageView(seq, Day.AddHours(9.5))).InnerException;
            Assert.Equal("The server has no picture of 2026/11/10 09:00:00.", error.Message);
        }

        [Fact]
        public void The_excel_output_leaves_out_repeated_dark_and_hidden_counts_and_reads_back()
        {
            var seq = Member<MainSeq>(Searched(), "Seq");
            AnsweringDialogs(() => new ExcelFile().Write(seq));

            var file = new DirectoryInfo(Server.DataDir).GetFiles("ObjectDetectionResult_*.xlsx").Single();
            using (var package = new ExcelPackage(file))
            {
                var sheet = package.Workbook.Worksheets[1];
                var rows = Enumerable.Range(2, sheet.Dimension.End.Row - 1)
                    .Select(r => string.Join(",", Enumerable.Range(1, 9).Select(c => sheet.Cells[r, c].Text)));
                // 09:00's hopper truck repeats the count of 08:00; the hopper is hidden by a person from 11:00;
                // persons (an obstruction) are left out
                Assert.Equal(new[]
                {
                    "2026/11/10,08:00:00,1,Hopper,1,Truck,1,0,0",
                    "2026/11/10,08:00:00,2,Conveyor,1,Truck,2,0,0",
                    "2026/11/10,09:00:00,2,Conveyor,1,Truck,3,0,0",
                    "2026/11/10,11:00:00,2,Conveyor,1,Truck,1,0,0",
                }, rows);
            }
        }

        [Fact]
        public void A_share_file_reads_back_and_opens_the_screen_on_its_machine_and_day()
        {
            var seq = Member<MainSeq>(Searched(), "Seq");
            seq.Config.GraphType = GraphType.Line;
            AnsweringDialogs(seq.WriteShortcut);
            var file = Directory.GetFiles(Server.DataDir, "ObjectDetectionResult_*").Single(x => !x.EndsWith(".xlsx"));

            var plugin = new ObjectDetectionResultPlugin.ViewerPlugin();
            Assert.Null(plugin.ReadShareConfig("another-plugin", file));
            var read = (Config)plugin.ReadShareConfig(Config.GUID, file);
            Assert.Equal(("mc-005", Day, GraphType.Line), (read.McId, read.DateOnly, read.GraphType));
            plugin.OpenFronShareConfig(read);
            var opened = Member<MainSeq>(Children.Last(), "Seq");
            var until = DateTime.Now.AddSeconds(60);
            while (!opened.HasData && DateTime.Now < until) { Application.DoEvents(); System.Threading.Thread.Sleep(50); }
            Assert.Equal(4, opened.ObjectStatusList.Count);
        }
    }
}
