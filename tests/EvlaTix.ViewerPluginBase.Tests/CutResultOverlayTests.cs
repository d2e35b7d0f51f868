using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.CutResultOverlayPlugin;
using EvlaTix.CutResultOverlayPlugin.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Plugin;
using EvlaTix.KMV;
using EvlaTix.KMV.DataShareFuncs.ShareConfigs;
using GalleVio;
using GalleVio.ServiceArgses;
using Moq;
using OfficeOpenXml;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The cut result overlay (part 002): the runs of mc-001's process P-10 / Rough / O1000 in November (process_ends.csv,
    /// here with one more run on 20 November), each drawn from its recording under files/CutResults
    /// </summary>
    [Collection("Viewer")]
    public class CutResultOverlayTests : PluginJobTest
    {
        public CutResultOverlayTests() : base(dir =>
        {
            File.AppendAllLines(Path.Combine(dir, "process_ends.csv"), new[] { "mc-001,2026-11-20T09:00:00,2026-11-20T09:04:00,W-1009,P-10,Bracket,Rough,O1000,S45C,240,200,0,0" });
            // the 2 November run cuts all along (only the samples of a running program are drawn)
            File.WriteAllLines(Path.Combine(dir, "files", "Operations", "mc-001", "20261102.csv"), new[] { "0,2026/11/02 08:00:00,2026/11/02 08:05:00,Cut,O1000,P-10,Rough" });
        })
        {
            PluginHost.Service = Service;
            PluginHost.Cache = new FileCache(Path.Combine(DataDir, "cache"));
            Viewer.Setup(x => x.ServerInfo).Returns(Service.ServerInfo);
            Viewer.Setup(x => x.DisableAppMenuIds).Returns(new ReadOnlyCollection<string>(new List<string>()));
            Viewer.Setup(x => x.DocPath).Returns(DataDir);
            var config = new Mock<IViewerConfig>();
            config.Setup(x => x.LoadResultConfig).Returns(new LoadResultConfig());
            Viewer.Setup(x => x.Config).Returns(config.Object);
            Viewer.Setup(x => x.DbManager.GetMcList(false, true, false, false)).Returns(() => Service.GetMcInfos(false, true, false, false).ToMachineInfos());
            // The screen is an MDI child in the viewer; here it is shown modal until the test closes it
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { f.ShowDialog(); f.Dispose(); });
        }

        public override void Dispose()
        {
            PluginHost.Service = null;
            PluginHost.Cache = null;
            base.Dispose();
        }

        static CutResultOverlayConfig November() => new CutResultOverlayConfig
        {
            TargetMc = new MachineInfo { McId = "mc-001" },
            TargetProcess = new PipeProcessInfo { PartsNum = "P-10", ProcessName = "Rough", PrgName = "O1000" },
            BeginDate = new DateTime(2026, 11, 1), EndDate = new DateTime(2026, 11, 30),
            SelectedBeginDate = new DateTime(2026, 11, 30), MaxCount = 10,
        };

        static List<string> Overlaid(Form f) => Named<DataGridView>(f, "dgvProcessEnd").Rows.Cast<DataGridViewRow>().Where(r => true.Equals(r.Cells[0].Value)).Select(r => ((DateTime)r.Cells[1].Value).ToString("MM-dd HH:mm")).ToList();

        static List<Steema.TeeChart.Styles.Series> Lines(Form f) => Named<Steema.TeeChart.TChart>(f, "graph").Series.Cast<Steema.TeeChart.Styles.Series>().Where(x => x.Count > 0).ToList();

        static bool Drawn(Form f) => f is CutResultOverlayForm && Named<DataGridView>(f, "dgvProcessEnd").Rows.Count > 0 && Named<Steema.TeeChart.TChart>(f, "graph").Series.Cast<Steema.TeeChart.Styles.Series>().Any(x => x.Count > 0);

        [Fact]
        public void The_hook_overlays_the_runs_of_the_process_in_the_period()
        {
            List<string> runs = null;
            int series = 0;
            Play(() => new ViewerPlugin().ShowCutResultOverlay(November()),
                (Drawn, f =>
                {
                    series = Named<Steema.TeeChart.TChart>(f, "graph").Series.Cast<Steema.TeeChart.Styles.Series>().Count(x => x.Count > 0);
                    runs = Named<DataGridView>(f, "dgvProcessEnd").Rows.Cast<DataGridViewRow>().Select(r => ((DateTime)r.Cells[1].Value).ToString("MM-dd HH:mm")).ToList();
                    f.Close();
                }));

            // newest first; the Finish run of 10 November is another process
            Assert.Equal(new[] { "11-20 09:00", "11-02 08:00" }, runs);
            Assert.Equal(2, series);
        }

        [Fact]
        public void A_range_of_one_day_lists_its_run_with_its_running_time()
        {
            var config = November();
            config.BeginDate = config.EndDate = new DateTime(2026, 11, 2);
            config.SelectedBeginDate = new DateTime(2026, 11, 2, 8, 0, 0);
            List<(string, string)> rows = null;
            Play(() => new ViewerPlugin().ShowCutResultOverlay(config),
                (Drawn, f =>
                {
                    rows = Named<DataGridView>(f, "dgvProcessEnd").Rows.Cast<DataGridViewRow>().Select(r => (((DateTime)r.Cells[1].Value).ToString("MM-dd HH:mm"), r.Cells[3].FormattedValue.ToString())).ToList();
                    f.Close();
                }));

            // the run of 2 November: 5 minutes, 30 seconds of them paused
            Assert.Equal(new[] { ("11-02 08:00", "4.500") }, rows);
        }

        [Fact]
        public void The_menu_item_opens_the_screen_for_the_last_month()
        {
            var item = new ViewerPlugin().GetMenuItems().Single();
            string from = null, to = null;
            Play(() => item.Action(),
                (Is<CutResultOverlayForm>(), f =>
                {
                    (from, to) = (Named<DateTimePicker>(f, "dtpStart").Value.ToString("yyyy-MM-dd"), Named<DateTimePicker>(f, "dtpEnd").Value.ToString("yyyy-MM-dd"));
                    f.Close();
                }));

            Assert.Equal("SuperimposeData", item.MenuId);
            Assert.Equal(DateTime.Today.AddMonths(-1).ToString("yyyy-MM-dd"), from);
            Assert.Equal(DateTime.Today.ToString("yyyy-MM-dd"), to);
        }

        [Fact]
        public void Excel_output_writes_the_overlaid_runs()
        {
            var file = Path.Combine(DataDir, "overlay.xlsx");
            Play(() => new ViewerPlugin().ShowCutResultOverlay(November()),
                (Drawn, f => Click(f, "btnExcelOut")),
                (f => f.GetType().FullName.Contains("CommonDialog"), f =>
                {
                    Find<ComboBox>(f).First(x => x.DropDownStyle == ComboBoxStyle.DropDown).Text = file;
                    Find<Button>(f).First(x => x.Text.Replace("&", "") == "Save").PerformClick();
                }),
                (Is<CutResultOverlayForm>(), f => f.Close()));

            using (var book = new ExcelPackage(new FileInfo(file)))
            {
                var sheet = book.Workbook.Worksheets.Single();
                // a column a run and trend, the newest run first; a row a sample, with its program block
                Assert.Contains("2026/11/20", sheet.Cells[2, 4].Text);
                Assert.Contains("CutForce", sheet.Cells[2, 4].Text);
                Assert.Contains("2026/11/02", sheet.Cells[2, 5].Text);
                Assert.Equal(new[] { "O2000", "1", "20" }, new[] { 1, 2, 4 }.Select(c => sheet.Cells[3, c].Text));
            }
        }

        [Fact]
        public void The_3D_button_opens_the_cut_paths_of_the_runs_and_saves_them_as_PNG()
        {
            var file = Path.Combine(DataDir, "paths.png");
            List<string> processes = null;
            // the machine as the viewer's screens hand it on (a machine tool: the 3-D view is for machine tools)
            var config = November();
            config.TargetMc = Service.GetMcInfos(false, true, false, false).ToMachineInfos().Single(x => x.McId == "mc-001");
            Play(() => new ViewerPlugin().ShowCutResultOverlay(config),
                (f => Drawn(f) && Named<Button>(f, "btnShowCutPathGraph").Enabled, f => Click(f, "btnShowCutPathGraph")),
                (f => f is CutPathGraphOverlayForm && Named<Button>(f, "btnSave").Enabled, f =>
                {
                    processes = Named<ComboBox>(f, "cboSelectProcess").Items.Cast<object>().Select(x => x.ToString()).ToList();
                    Click(f, "btnSave");
                }),
                (f => f.GetType().FullName.Contains("CommonDialog"), f =>
                {
                    Find<ComboBox>(f).First(x => x.DropDownStyle == ComboBoxStyle.DropDown).Text = file;
                    Find<Button>(f).First(x => x.Text.Replace("&", "") == "Save").PerformClick();
                }),
                (Is<CutPathGraphOverlayForm>(), f => f.Close()),
                (Is<CutResultOverlayForm>(), f => f.Close()));

            // the visible runs, newest first; one image a view, named after the file chosen
            Assert.Equal(2, processes.Count);
            var images = Directory.GetFiles(DataDir, "paths_*.png");
            Assert.NotEmpty(images);
            using (var image = System.Drawing.Image.FromFile(images[0])) Assert.True(image.Width > 0);
        }

        [Fact]
        public void The_high_resolution_sampling_type_overlays_each_runs_recording_of_the_chosen_setting()
        {
            var config = November();
            config.DataType = CutResultOverlayDataType.HighResolutionSampling;
            config.SelectedHighSpeedSampling = Service.SearchHighSpeedSamplingSettings(new SearchHighSpeedSamplingSettingArgs("mc-001")).Single(x => x.Id == "hs-001");
            List<double[]> lines = null;
            string trend = null;
            Play(() => new ViewerPlugin().ShowCutResultOverlay(config),
                (Drawn, f =>
                {
                    lines = Lines(f).Select(x => Enumerable.Range(0, x.Count).Select(i => x.YValues[i]).ToArray()).ToList();
                    trend = Named<ComboBox>(f, "cboValue").Text;
                    f.Close();
                }));

            // the recordings of hs-001 (files/CutResults/.../HighSampling/hs-001.csv), newest run first
            Assert.Equal("Spindle load 1 kHz[%]", trend);
            Assert.Equal(new[] { new double[] { 50, 55, 60, 65, 70 }, new double[] { 20, 25, 30, 35, 40 } }, lines);
        }

        [Fact]
        public void A_saved_share_file_opens_the_same_overlay_again()
        {
            var file = Path.Combine(DataDir, "overlay.komv");
            List<string> runs = null, reopened = null;
            Play(() => new ViewerPlugin().ShowCutResultOverlay(November()),
                (Drawn, f =>
                {
                    runs = Overlaid(f);
                    Find<Button>(Named<Control>(f, "outputShortcutFileCtrl1")).Single().PerformClick();
                }),
                (f => f.GetType().FullName.Contains("CommonDialog"), f =>
                {
                    Find<ComboBox>(f).First(x => x.DropDownStyle == ComboBoxStyle.DropDown).Text = file;
                    Find<Button>(f).First(x => x.Text.Replace("&", "") == "Save").PerformClick();
                }),
                (Is<CutResultOverlayForm>(), f => f.Close()));

            // as the viewer opens a share file of the overlay (ShareFileMng → PluginMng.OpenFromShareConfig)
            var share = new CutResultOverlayShareConfig();
            Assert.True(share.Read(file));
            Assert.Equal(("mc-001", "O1000"), (share.Config.TargetMc.McId, share.Config.TargetProcess.PrgName));
            Play(() => new ViewerPlugin().OpenFronShareConfig(share), (Drawn, f => { reopened = Overlaid(f); f.Close(); }));
            Assert.Equal(new[] { "11-20 09:00", "11-02 08:00" }, runs);
            Assert.Equal(runs, reopened);
        }
    }
}
