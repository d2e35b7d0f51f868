using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.RemoteCameraPlugin;
using EvlaTix.RemoteCameraPlugin.AiAlarms;
using GalleVio.SqlServerModel;
using Moq;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The in-machine camera (085): its menu's tool wear and chip detection lists of mc-001 (the machine with cameras
    /// in remote_cameras.csv), from tool_wear_configs.xml ("End mill T3 wear": photo PH-3, the area around the tool
    /// of PH-1/PH-3's dark square, threshold 128) and chip_detection_configs.xml ("Table chips": base PH-1, test PH-3);
    /// PH-3 is PH-1 with a 6×4 bright wear mark on the tool and two bright chips beside it. The analyses run
    /// Ralvero.Common.IA on Resources/ToolWear.db and ChipDetection.db.
    /// </summary>
    [Collection("Viewer")]
    public class RemoteCameraTests : PluginJobTest
    {
        public RemoteCameraTests()
        {
            var mcs = new MachineInfos { Service = Service };
            mcs.Refresh(false);
            Viewer.Setup(x => x.GetMachineInfos(false)).Returns(mcs);
            Viewer.Setup(x => x.ServerInfo).Returns(Service.ServerInfo);
            Viewer.Setup(x => x.ExePath).Returns(AppDomain.CurrentDomain.BaseDirectory);
            Viewer.Setup(x => x.Config.DeveloperDebug).Returns(false);
            ViewerPlugin.Config.McIds = new List<string> { "mc-001" };
        }

        public override void Dispose()
        {
            ViewerPlugin.Config.McIds = new List<string>();
            base.Dispose();
        }

        static List<string[]> Rows(Form f) => Named<DataGridView>(f, "dgv").Rows.Cast<DataGridViewRow>()
            .Select(r => r.Cells.Cast<DataGridViewCell>().Select(x => x.Value?.ToString() ?? "").ToArray()).ToList();

        static void WaitFor(Func<bool> done, int seconds = 5)
        {
            var until = DateTime.Now.AddSeconds(seconds);
            while (!done() && DateTime.Now < until) { Application.DoEvents(); System.Threading.Thread.Sleep(20); }
        }

        /// <summary>The menu item, then the menu's button: the list it opens (closed by the user) and its rows</summary>
        List<string[]> ListOpenedBy(string button)
        {
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { f.ShowDialog(); f.Dispose(); });
            var item = new ViewerPlugin().GetMenuItems().Single();
            Assert.Equal("In-machine camera", item.Text);
            List<string[]> rows = null;
            Play(() => item.Action(),
                (Is<MenuForm>(), f => Click(f, button)),
                (Is<ConfigForm>(), f => { WaitFor(() => Rows(f).Count > 0); rows = Rows(f); f.Close(); }));
            return rows;
        }

        [Fact]
        public void The_menus_tool_wear_lists_the_configs_of_the_chosen_machine()
        {
            var rows = ListOpenedBy("btnToolWear");
            Assert.Equal(new[] { "End mill T3 wear", "MC-1 Vertical center", "3", "Camera 1", "ProcessEnd", "ON" }, rows.Single().Take(6));
        }

        [Fact]
        public void The_menus_chip_detection_lists_the_configs_of_the_chosen_machine()
        {
            var rows = ListOpenedBy("btnChipDetection");
            Assert.Equal(new[] { "Table chips" }, rows.Select(r => r[0]));
            Assert.Equal("OFF", rows[0][5]);
        }

        /// <summary>Copy with no row selected gives its message; the selected row's copy is stored with judging off and listed</summary>
        [Fact]
        public void A_copied_config_is_stored_with_judging_off_and_listed()
        {
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { f.ShowDialog(); f.Dispose(); });
            var item = new ViewerPlugin().GetMenuItems().Single();
            string message = null;
            List<string[]> rows = null;
            Play(() => item.Action(),
                (Is<MenuForm>(), f => Click(f, "btnToolWear")),
                (Is<ConfigForm>(), f => { WaitFor(() => Rows(f).Count > 0); Click(f, "btnCopy"); }),
                (IsMessage, box => { message = MessageOf(box); box.Close(); }),
                (Is<ConfigForm>(), f =>
                {
                    Named<DataGridView>(f, "dgv").Rows[0].Selected = true;
                    Click(f, "btnCopy");
                    rows = Rows(f);
                    f.Close();
                }));

            Assert.Equal("Select a setting in the list.", message.Trim());
            Assert.Equal(new[] { "End mill T3 wear", "Copy of End mill T3 wear" }, rows.Select(r => r[0]));
            Assert.Equal("OFF", rows[1][5]);
            var stored = Service.GetToolWearConfigs(new GalleVio.ServiceArgses.GetToolWearConfigArgs { McIds = new List<string> { "mc-001" } });
            var copy = stored.Single(x => x.Name == "Copy of End mill T3 wear");
            Assert.NotEqual("TW-1", copy.Id);
            Assert.Equal(stored.Single(x => x.Id == "TW-1").AreaPts, copy.AreaPts);
        }

        /// <summary>The binarization page of the config's edit: the worn pixels inside the area at the config's threshold and at Otsu's</summary>
        [Fact]
        public void The_tool_wear_analysis_counts_the_worn_pixels_inside_the_area()
        {
            var seq = new ToolWearSeq();
            var config = Service.GetToolWearConfigs(new GalleVio.ServiceArgses.GetToolWearConfigArgs { McIds = new List<string> { "mc-001" } }).Single();
            // (Edit would open the wizard, whose step labels are WPF in an ElementHost: Mono cannot load it)
            var edit = (ToolWearEditSeq)seq.EditSeq;
            edit.Config = config;
            edit.RefreshImage();
            using (var form = new Form())
            {
                var page = new BinarizationPage { Tag = edit };
                form.Controls.Add(page);
                form.Show();
                Assert.Equal(128, edit.Config.BinarizationThreshold);
                Assert.Equal(24, edit.PixelCount);
                Click(page, "btnBinarizationThresholdCalc");
                // Otsu's threshold of the area's dark tool and bright mark replaces the config's
                Assert.InRange(edit.Config.BinarizationThreshold, 0, 127);
                Assert.Equal(24, edit.PixelCount);
                Assert.Equal(64, edit.BinDestImage.Width);
            }
        }

        /// <summary>The base and test photos' edges: the share of the area's meshes with new edges (the wear mark and the chips) in the test photo</summary>
        [Fact]
        public void The_chip_detection_analysis_finds_the_new_edges_of_the_test_photo()
        {
            var seq = new ChipDetectionSeq();
            var config = Service.GetChipDetectionConfigs(new GalleVio.ServiceArgses.GetChipDetectionConfigArgs { McIds = new List<string> { "mc-001" } }).Single();
            var edit = (ChipDetectionEditSeq)seq.EditSeq;
            edit.Config = config;
            edit.Analyze();
            Assert.Equal(5, edit.AnalyzeImages.Count);
            // of the 4 × 4 meshes, those with a chip (top left, bottom right) or the wear mark have new edges over 3 %
            Assert.InRange(edit.NgCountPer, 12, 25);
            Assert.True(edit.Config.BaseEdgeCounts.Single() > 0);
        }

        /// <summary>The image anomaly AI's configs on mc-001 (image_ai_alarm_configs.xml: "Bracket anomaly", learned from PH-1 and
        /// tested on PH-3, and an ungrouped one), and the photo history of their camera the AI's pages list</summary>
        [Fact]
        public void The_menus_ai_alarm_lists_the_configs_and_their_photo_history()
        {
            var rows = ListOpenedBy("btnAiAlarm");
            Assert.Equal(new[] { "Bracket anomaly", "Bracket anomaly (not grouped)" }, rows.Select(r => r[0]));
            var edit = (AiAlarmEditSeq)new AiAlarmSeq().EditSeq;
            edit.Config = AiConfigs().First();
            edit.RefreshPhotos(true);
            Assert.Equal(new[] { "PH-1", "PH-3" }, edit.Photos.Select(x => x.Id).OrderBy(x => x));
        }

        static List<ImageAiAlarmConfig> AiConfigs() => KMVL.Program.Viewer.Service.GetImageAiAlarmConfigs(
            new GalleVio.ServiceArgses.GetImageAiAlarmConfigArgs { McIds = new List<string> { "mc-001" } });

        /// <summary>Saving a grouped config starts its learning on the server (state read back Learning, then Cancel);
        /// the learned config's result shows the anomaly of PH-3's wear mark against PH-1</summary>
        [Fact]
        public void A_saved_config_learns_on_the_server_and_its_result_is_shown()
        {
            var seq = new AiAlarmSeq();
            var edit = (AiAlarmEditSeq)seq.EditSeq;
            edit.Config = AiConfigs().Single(x => x.Id == "AI-2");
            edit.Config.OkPhotoIds = new List<string> { "PH-1" };
            edit.EndEdit();
            var config = AiConfigs().Single(x => x.Id == "AI-2");
            Assert.Equal(ImageAiAlarmLeanState.Learning, config.State);
            seq.CancelLean(config);
            Assert.Equal(ImageAiAlarmLeanState.Cancel, AiConfigs().Single(x => x.Id == "AI-2").State);

            string[] anomaly = null;
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f =>
            {
                anomaly = Named<Control>(f, "pnlMain").Controls.OfType<ListView>().Single().Items.Cast<ListViewItem>().Last().SubItems.Cast<ListViewItem.ListViewSubItem>().Select(x => x.Text).ToArray();
                f.Dispose();
            });
            seq.ShowLeanResult(AiConfigs().Single(x => x.Id == "AI-1"));
            Assert.Equal("Largest anomaly", anomaly[0]);
            Assert.InRange(double.Parse(anomaly[1], System.Globalization.CultureInfo.InvariantCulture), 0.01, 1);
        }

        /// <summary>The grouping page: an ungrouped config's photos all start normal; marking PH-3 abnormal groups it so</summary>
        [Fact]
        public void The_grouping_page_groups_the_photos_as_normal_and_abnormal()
        {
            var edit = (AiAlarmEditSeq)new AiAlarmSeq().EditSeq;
            edit.Config = AiConfigs().Single(x => x.Id == "AI-2");
            edit.RefreshPhotos(true);
            using (var form = new Form())
            {
                var page = new GroupingPage { Tag = edit };
                form.Controls.Add(page);
                form.Show();
                Assert.Equal(new[] { "PH-1", "PH-3" }, edit.Config.OkPhotoIds);
                var tile = Named<FlowLayoutPanel>(page, "flowLayoutPanel").Controls.OfType<GroupingItemView>().Single(x => x.PhotoId == "PH-3");
                Click(tile, "btnNg");
                Assert.Equal(new[] { "PH-1" }, edit.Config.OkPhotoIds);
                Assert.Equal(new[] { "PH-3" }, edit.Config.NgPhotoIds);
                Assert.Equal("Normal: 1  Abnormal: 1  Excluded: 0", Named<Label>(page, "lblCount").Text);
            }
        }

        /// <summary>The list's «Cancel learning» on a learning that has finished (the first row) gives its message, and the server's learning stays as it is</summary>
        [Fact]
        public void Cancelling_a_finished_learning_gives_its_message()
        {
            string message = null;
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { f.ShowDialog(); f.Dispose(); });
            var item = new ViewerPlugin().GetMenuItems().Single();
            Play(() => item.Action(),
                (Is<MenuForm>(), f => Click(f, "btnAiAlarm")),
                (Is<ConfigForm>(), f => { WaitFor(() => Rows(f).Count > 0); Named<DataGridView>(f, "dgv").Rows[0].Selected = true; Click(f, "btnCancelLean"); }),
                (IsMessage, box => { message = MessageOf(box); box.Close(); }),
                (Is<ConfigForm>(), f => f.Close()));
            Assert.Equal("Only a learning in progress can be cancelled.", message.Trim());
            Assert.Equal(ImageAiAlarmLeanState.Learned, AiConfigs().Single(x => x.Id == "AI-1").State);
        }
    
        /// <summary>The AI list reads the server again by itself: "Bracket anomaly (not grouped)"'s learning begun, then finished
        /// there, shows in its row's state with no «Refresh», the row staying selected; its «Learning result» opens the result
        /// of the run (PH-1 learned, PH-3 tested)</summary>
        [Fact]
        public void The_ai_list_follows_a_learning_on_the_server_and_opens_its_result()
        {
            var runs = Path.Combine(DataDir, "image_ai_alarm_runs.csv");
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { f.ShowDialog(); f.Dispose(); });
            var item = new ViewerPlugin().GetMenuItems().Single();
            var states = new List<string>();
            string State(Form f) => Rows(f).Single(r => r[0] == "Bracket anomaly (not grouped)")[7];
            List<string> result = null;
            Play(() => item.Action(),
                (Is<MenuForm>(), f => Click(f, "btnAiAlarm")),
                (Is<ConfigForm>(), f =>
                {
                    WaitFor(() => Rows(f).Count > 0);
                    states.Add(State(f));
                    File.AppendAllLines(runs, new[] { "AI-2,Learning,2026-12-10T09:00:00,PH-1,PH-3," });
                    WaitFor(() => State(f) == "Learning", 12);
                    states.Add(State(f));
                    Named<DataGridView>(f, "dgv").Rows.Cast<DataGridViewRow>().Single(r => r.Cells[0].Value.Equals("Bracket anomaly (not grouped)")).Selected = true;
                    File.WriteAllLines(runs, File.ReadAllLines(runs).Select(l => l.Replace("AI-2,Learning", "AI-2,Learned")));
                    WaitFor(() => State(f) == "Learned", 12);
                    states.Add(State(f));
                    Click(f, "btnLeanResult");
                }),
                (Is<ResultForm>(), f =>
                {
                    result = Named<Panel>(f, "pnlMain").Controls.OfType<ListView>().Single().Items.Cast<ListViewItem>().Select(x => x.SubItems[1].Text).ToList();
                    f.Close();
                }),
                (Is<ConfigForm>(), f => f.Close()));
            Assert.Equal(new[] { "", "Learning", "Learned" }, states);
            Assert.Equal(new[] { "Bracket anomaly (not grouped)", "MC-1 Vertical center", "Camera 1", "2026/12/10 09:00:00", "1", "1" }, result.Take(6));
        }

        /// <summary>The tool wear's photo history page: the photos of the config's machine, camera and tool in its search range
        /// (PH-1 and PH-3 of mc-001; PH-2 is another machine's); the row picked becomes the config's photo, shown on a double click; with none «Next» gives its message</summary>
        [Fact]
        public void The_tool_wear_photo_history_lists_the_cameras_photos_and_picks_one()
        {
            var edit = (ToolWearEditSeq)new ToolWearSeq().EditSeq;
            edit.Config = Service.GetToolWearConfigs(new GalleVio.ServiceArgses.GetToolWearConfigArgs { McIds = new List<string> { "mc-001" } }).Single();
            using (var form = new Form())
            {
                var page = new RemoteCameraPlugin.ToolWears.HistoryPage { Tag = edit };
                form.Controls.Add(page);
                form.Show();
                var grid = Find<DataGridView>(page).Single();
                WaitFor(() => grid.Rows.Count > 0);
                Assert.Equal(new[] { "PH-1", "PH-3" }, grid.Rows.Cast<DataGridViewRow>().Select(r => ((GalleVio.AzureDb.Photo)r.Tag).Id).OrderBy(x => x));
                foreach (var id in new[] { "PH-1", "PH-3" })
                {
                    grid.Rows.Cast<DataGridViewRow>().Single(r => ((GalleVio.AzureDb.Photo)r.Tag).Id == id).Selected = true;
                    Assert.Equal(id, edit.Config.PhotoId);
                }
                // a row double-clicked shows the config's photo (PH-3 as the server holds it) in ImageForm
                var row = grid.SelectedRows.Cast<DataGridViewRow>().Single().Index;
                System.Drawing.Bitmap shown = null;
                Play(() => typeof(DataGridView).GetMethod("OnCellMouseDoubleClick", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance)
                        .Invoke(grid, new object[] { new DataGridViewCellMouseEventArgs(0, row, 1, 1, new MouseEventArgs(MouseButtons.Left, 2, 1, 1, 0)) }),
                    (Is<ImageForm>(), f => { shown = new System.Drawing.Bitmap(((ImageForm)f).Image); f.Close(); }));
                var file = Service.GetPhotoFile(new GalleVio.ServiceArgses.GetPhotoFileArgs { McId = "mc-001", PhotoId = "PH-3" });
                using (var photo = new System.Drawing.Bitmap(new MemoryStream(file.Bytes)))
                {
                    Assert.Equal(photo.Size, shown.Size);
                    Assert.True(Enumerable.Range(0, photo.Width * photo.Height).All(i => photo.GetPixel(i % photo.Width, i / photo.Width) == shown.GetPixel(i % photo.Width, i / photo.Width)));
                }
                // no row picked: «Next» gives its message
                grid.ClearSelection();
                Assert.Equal("Select the photo of the tool.", Assert.ThrowsAny<Exception>(() => page.GoForward()).Message);
            }
        }
    
        /// <summary>The AI list's «Copy» of the learned "Bracket anomaly": the copy starts with no learning (its state reset, stored
        /// so), the original stays learned</summary>
        [Fact]
        public void A_copied_ai_config_starts_unlearned()
        {
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { f.ShowDialog(); f.Dispose(); });
            var item = new ViewerPlugin().GetMenuItems().Single();
            List<string[]> rows = null;
            Play(() => item.Action(),
                (Is<MenuForm>(), f => Click(f, "btnAiAlarm")),
                (Is<ConfigForm>(), f =>
                {
                    WaitFor(() => Rows(f).Count > 0);
                    Named<DataGridView>(f, "dgv").Rows[0].Selected = true;
                    Click(f, "btnCopy");
                    rows = Rows(f);
                    f.Close();
                }));
            Assert.Equal(new[] { ("Bracket anomaly", "Learned"), ("Copy of Bracket anomaly", "") },
                rows.Where(r => r[0].EndsWith("Bracket anomaly")).Select(r => (r[0], r[7])));
            Assert.Equal(ImageAiAlarmLeanState.None, AiConfigs().Single(x => x.Name == "Copy of Bracket anomaly").State);
        }
    
        /// <summary>The chip detection list's «Delete» asks with the config's name; OK removes it on the server and from the list</summary>
        [Fact]
        public void Delete_asks_with_the_configs_name_and_removes_it_on_the_server()
        {
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { f.ShowDialog(); f.Dispose(); });
            var item = new ViewerPlugin().GetMenuItems().Single();
            string asked = null;
            List<string[]> rows = null;
            Play(() => item.Action(),
                (Is<MenuForm>(), f => Click(f, "btnChipDetection")),
                (Is<ConfigForm>(), f => { WaitFor(() => Rows(f).Count > 0); Named<DataGridView>(f, "dgv").Rows[0].Selected = true; Click(f, "btnDelete"); }),
                (IsMessage, box => { asked = MessageOf(box); ((Ralvero.Common.UI.IMsgBoxForm)box).ClickFirstButton(); }),
                (Is<ConfigForm>(), f => { rows = Rows(f); f.Close(); }));
            Assert.Equal("Delete the setting \"Table chips\"?", asked.Trim());
            Assert.Empty(rows);
            Assert.Empty(Service.GetChipDetectionConfigs(new GalleVio.ServiceArgses.GetChipDetectionConfigArgs { McIds = new List<string> { "mc-001" } }));
        }

        /// <summary>«Judge on/off» of the tool wear config (on) turned off in its dialog: stored and listed off. The image anomaly
        /// AI's refuses a config not learned yet ("Bracket anomaly (not grouped)") with its message</summary>
        [Fact]
        public void Judge_off_is_stored_and_an_unlearned_ai_config_is_refused()
        {
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { f.ShowDialog(); f.Dispose(); });
            var item = new ViewerPlugin().GetMenuItems().Single();
            string judge = null, refused = null;
            Play(() => item.Action(),
                (Is<MenuForm>(), f => Click(f, "btnToolWear")),
                (Is<ConfigForm>(), f => { WaitFor(() => Rows(f).Count > 0); Named<DataGridView>(f, "dgv").Rows[0].Selected = true; Click(f, "btnEnabled"); }),
                (Is<RemoteCameraPlugin.Commons.EnabledForm>(), f => { Named<RadioButton>(f, "rdoOff").Checked = true; Click(f, "btnOk"); }),
                (Is<ConfigForm>(), f => { judge = Rows(f)[0][5]; f.Close(); }));
            Play(() => new ViewerPlugin().GetMenuItems().Single().Action(),
                (Is<MenuForm>(), f => Click(f, "btnAiAlarm")),
                (Is<ConfigForm>(), f =>
                {
                    WaitFor(() => Rows(f).Count > 0);
                    Named<DataGridView>(f, "dgv").Rows.Cast<DataGridViewRow>().Single(r => r.Cells[0].Value.Equals("Bracket anomaly (not grouped)")).Selected = true;
                    Click(f, "btnEnabled");
                }),
                (IsMessage, box => { refused = MessageOf(box); box.Close(); }),
                (Is<ConfigForm>(), f => f.Close()));
            Assert.Equal("OFF", judge);
            Assert.False(Service.GetToolWearConfigs(new GalleVio.ServiceArgses.GetToolWearConfigArgs { McIds = new List<string> { "mc-001" } }).Single().JudgeEnabled);
            Assert.Equal("Judging can be turned on only after learning.", refused.Trim());
        }

        /// <summary>The wizard's last page saves the tool wear config: with no name it gives its message; with one it is stored
        /// under its id and the list reads it again</summary>
        [Fact]
        public void The_param_page_saves_the_named_config()
        {
            var seq = new ToolWearSeq();
            seq.Config.McIds = new List<string> { "mc-001" };
            var edit = (ToolWearEditSeq)seq.EditSeq;
            edit.Config = Service.GetToolWearConfigs(new GalleVio.ServiceArgses.GetToolWearConfigArgs { McIds = new List<string> { "mc-001" } }).Single();
            using (var form = new Form())
            {
                var page = new RemoteCameraPlugin.ParamPage { Tag = edit };
                form.Controls.Add(page);
                form.Show();
                Named<TextBox>(page, "txtName").Text = "";
                Assert.Equal("Enter a name.", Assert.ThrowsAny<Exception>(() => Click(page, "btnSave")).Message);
                Named<TextBox>(page, "txtName").Text = "End mill T3 wear (new photo)";
                Click(page, "btnSave");
            }
            Assert.False(edit.IsEditing);
            Assert.Equal(new[] { ("TW-1", "End mill T3 wear (new photo)") }, seq.Configs.Select(x => (x.Id, x.Name)));
            Assert.Equal("End mill T3 wear (new photo)", Service.GetToolWearConfigs(new GalleVio.ServiceArgses.GetToolWearConfigArgs { McIds = new List<string> { "mc-001" } }).Single().Name);
        }

        /// <summary>The wizard's first page: with no camera «Next» gives its message; «Camera» lists mc-001's cameras (remote_cameras.csv)
        /// and the one picked is the config's</summary>
        [Fact]
        public void The_target_page_picks_a_camera_of_the_machine()
        {
            var edit = (ToolWearEditSeq)new ToolWearSeq().EditSeq;
            edit.Config = Service.GetToolWearConfigs(new GalleVio.ServiceArgses.GetToolWearConfigArgs { McIds = new List<string> { "mc-001" } }).Single();
            List<string> listed = null;
            using (var form = new Form())
            {
                var page = new RemoteCameraPlugin.TargetPage { Tag = edit };
                form.Controls.Add(page);
                form.Show();
                edit.Config.CameraName = "";
                Assert.Equal("Select a camera.", Assert.ThrowsAny<Exception>(() => page.GoForward()).Message);
                Play(() => Click(page, "btnCamera"),
                    (Is<KMLib.Forms.KmSelectForm<int>>(), f =>
                    {
                        var list = Find<ListBox>(f).Single();
                        listed = list.Items.Cast<object>().Select(x => x.ToString()).ToList();
                        list.SelectedIndex = 1;
                        Find<Ralvero.Common.UI.MsgBoxButtonMenu>(f).Single().Buttons.First().PerformClick();
                    }));
                Assert.Equal("Camera 2", Named<Label>(page, "lblCamera").Text);
            }
            Assert.Equal(new[] { "Camera 1", "Camera 2" }, listed);
            Assert.Equal(("Camera 2", 1), (edit.Config.CameraName, edit.Config.CameraIndex));
        }
    
        /// <summary>With no machine chosen yet the list is empty; mc-001 chosen in its machine picker brings its configs, and the
        /// choice is kept in the plug-in's config when the list closes</summary>
        [Fact]
        public void The_machines_chosen_in_the_list_bring_their_configs_and_are_kept()
        {
            ViewerPlugin.Config.McIds = new List<string>();
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { f.ShowDialog(); f.Dispose(); });
            List<string[]> before = null, after = null;
            Play(() => new ViewerPlugin().GetMenuItems().Single().Action(),
                (Is<MenuForm>(), f => Click(f, "btnToolWear")),
                (Is<ConfigForm>(), f => { before = Rows(f); Find<Button>(f).Single(b => b.Text == "...").PerformClick(); }),
                (Is<KMLib.Forms.KmListSelectForm<MachineInfo>>(), f =>
                {
                    var picker = (KMLib.Forms.KmListSelectForm<MachineInfo>)f;
                    picker.SetSelectedValues(picker.Values);
                    Find<Button>(f).First(x => x.Text == "OK").PerformClick();
                }),
                (Is<ConfigForm>(), f => { after = Rows(f); f.Close(); }));
            Assert.Empty(before);
            Assert.Equal(new[] { "End mill T3 wear" }, after.Select(r => r[0]));
            Assert.Equal(new[] { "mc-001" }, ViewerPlugin.Config.McIds);
        }

        /// <summary>The menu's «Photos» opens the viewer's remote view (the machine is picked there) and closes the menu</summary>
        [Fact]
        public void The_menus_photos_opens_the_viewers_remote_view()
        {
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { f.ShowDialog(); f.Dispose(); });
            Play(() => new ViewerPlugin().GetMenuItems().Single().Action(), (Is<MenuForm>(), f => Click(f, "btnPhoto")));
            Viewer.Verify(x => x.ShowRemoteView(null), Times.Once());
        }
    
        /// <summary>The image anomaly AI's photo history page, on a config with no photos yet: the camera's photos found are all taken
        /// (PH-1, PH-3); «All off» leaves none, and going on then gives its message; «All on» and «Next» set the size attenuation
        /// from the first photo and go on to the area page</summary>
        [Fact]
        public void The_ai_photo_history_takes_the_photos_found_and_wants_one()
        {
            var edit = (AiAlarmEditSeq)new AiAlarmSeq().EditSeq;
            edit.Config = AiConfigs().Single(x => x.Id == "AI-2");
            edit.Config.PhotoIds = new List<string>();
            edit.Config.SizeAttenuation = 8;
            using (var form = new Form { ClientSize = new System.Drawing.Size(800, 600) })
            {
                var frame = new Ralvero.Common.UI.NavigationFrame { Dock = DockStyle.Fill };
                form.Controls.Add(frame);
                form.Show();
                var page = new RemoteCameraPlugin.AiAlarms.HistoryPage { Tag = edit };
                frame.Navigate(page);
                WaitFor(() => edit.Config.PhotoIds.Count > 0);
                Assert.Equal(new[] { "PH-1", "PH-3" }, edit.Config.PhotoIds.OrderBy(x => x));
                Click(page, "btnAllOff");
                Assert.Empty(edit.Config.PhotoIds);
                Assert.Equal("Search and select the photos to learn.", Assert.ThrowsAny<Exception>(() => page.GoForward()).Message);
                // all taken again, «Next» sets the size attenuation from the first photo's size (64 px: 1/1) and goes on to the area
                Click(page, "btnAllOn");
                page.GoForward();
                Assert.Equal(1, edit.Config.SizeAttenuation);
                Assert.IsType<RemoteCameraPlugin.AiAlarms.AreaRectPage>(frame.CurrentPage);
            }
        }
    
        /// <summary>The chip detection's analysis page: its share of meshes with chips on load; the division's slider dragged to
        /// its left end (one mesh) analyses again in the background and shows the share of that one mesh (0 or 100 %)</summary>
        [Fact]
        public void The_chip_page_analyses_again_when_the_division_is_dragged()
        {
            var edit = (ChipDetectionEditSeq)new ChipDetectionSeq().EditSeq;
            edit.Config = Service.GetChipDetectionConfigs(new GalleVio.ServiceArgses.GetChipDetectionConfigArgs { McIds = new List<string> { "mc-001" } }).Single();
            using (var form = new Form())
            {
                var page = new RemoteCameraPlugin.ChipDetections.ChipDetectionPage { Tag = edit };
                form.Controls.Add(page);
                form.Show();
                var label = Named<Label>(page, "lblNgCount");
                var before = label.Text;
                Assert.Equal("Meshes with chips: " + edit.NgCountPer + "%", before);
                var bar = Named<Ralvero.Common.UI.MultiTrackBar>(page, "DivisionTrackBar");
                foreach (var name in new[] { "OnMouseDown", "OnMouseUp" })
                    typeof(Ralvero.Common.UI.MultiTrackBar).GetMethod(name, System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance)
                        .Invoke(bar, new object[] { new MouseEventArgs(MouseButtons.Left, 1, 0, 5, 0) });
                WaitFor(() => label.Text != before, 15);
                Assert.Equal(1, edit.Config.Division);
                Assert.Contains(label.Text, new[] { "Meshes with chips: 0%", "Meshes with chips: 100%" });
            }
        }
    
        /// <summary>The tool wear's area page in the wizard's frame: «Clear» then «Next» gives its message; three points clicked on
        /// the photo become the config's area and «Next» goes on to the binarization page</summary>
        [Fact]
        public void The_area_page_takes_the_points_clicked_and_wants_three()
        {
            var edit = (ToolWearEditSeq)new ToolWearSeq().EditSeq;
            edit.Config = Service.GetToolWearConfigs(new GalleVio.ServiceArgses.GetToolWearConfigArgs { McIds = new List<string> { "mc-001" } }).Single();
            using (var form = new Form { ClientSize = new System.Drawing.Size(800, 600) })
            {
                var frame = new Ralvero.Common.UI.NavigationFrame { Dock = DockStyle.Fill };
                form.Controls.Add(frame);
                form.Show();
                var page = new AreaPtsPage { Tag = edit };
                frame.Navigate(page);
                WaitFor(() => false, 1);
                Click(page, "btnClear");
                Assert.Equal("Set at least 3 points of the area.", Assert.ThrowsAny<Exception>(() => page.GoForward()).Message);

                var view = Named<Ralvero.Common.UI.ImageView>(page, "imageView");
                var clicks = new[] { (0.4, 0.4), (0.6, 0.4), (0.5, 0.6) }.Select(x => new System.Drawing.Point((int)(view.Width * x.Item1), (int)(view.Height * x.Item2))).ToList();
                foreach (var pt in clicks)
                    foreach (var name in new[] { "OnMouseDown", "OnMouseUp" })
                        typeof(Ralvero.Common.UI.ImageView).GetMethod(name, System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance)
                            .Invoke(view, new object[] { new MouseEventArgs(MouseButtons.Left, 1, pt.X, pt.Y, 0) });
                page.GoForward();
                Assert.Equal(clicks.Select(view.MousePointToImagePoint), edit.Config.AreaPts);
                Assert.All(edit.Config.AreaPts, x => Assert.True(new System.Drawing.Rectangle(System.Drawing.Point.Empty, edit.PhotoImage.Size).Contains(x)));
                Assert.IsType<BinarizationPage>(frame.CurrentPage);
            }
        }
    
        /// <summary>The chip detection's area page in the wizard's frame: with no area «Next» gives its message; a drag over the middle
        /// of the base photo becomes the config's area (inside the photo) and «Next» goes on to the analysis page</summary>
        [Fact]
        public void The_chip_area_page_takes_the_rectangle_dragged()
        {
            var edit = (ChipDetectionEditSeq)new ChipDetectionSeq().EditSeq;
            edit.Config = Service.GetChipDetectionConfigs(new GalleVio.ServiceArgses.GetChipDetectionConfigArgs { McIds = new List<string> { "mc-001" } }).Single();
            edit.Config.AreaRect = System.Drawing.Rectangle.Empty;
            using (var form = new Form { ClientSize = new System.Drawing.Size(800, 600) })
            {
                var frame = new Ralvero.Common.UI.NavigationFrame { Dock = DockStyle.Fill };
                form.Controls.Add(frame);
                form.Show();
                var page = new RemoteCameraPlugin.ChipDetections.AreaRectPage { Tag = edit };
                frame.Navigate(page);
                WaitFor(() => false, 1);
                Assert.Equal("Drag over the base photo to set the area to check for chips.", Assert.ThrowsAny<Exception>(() => page.GoForward()).Message);

                var picture = Named<PictureBox>(page, "picture");
                foreach (var (name, x, y) in new[] { ("OnMouseDown", 0.3, 0.3), ("OnMouseMove", 0.7, 0.7), ("OnMouseUp", 0.7, 0.7) })
                    typeof(PictureBox).GetMethod(name, System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance)
                        .Invoke(picture, new object[] { new MouseEventArgs(MouseButtons.Left, 1, (int)(picture.Width * x), (int)(picture.Height * y), 0) });
                var area = edit.Config.AreaRect;
                Assert.True(area.Width > 0 && area.Height > 0);
                Assert.True(new System.Drawing.Rectangle(System.Drawing.Point.Empty, picture.Image.Size).Contains(area));
                page.GoForward();
                Assert.IsType<RemoteCameraPlugin.ChipDetections.ChipDetectionPage>(frame.CurrentPage);
            }
        }
    
        /// <summary>The wizard's first page: «Tool» lists the machine's edited tool data (as the viewer's tool management leaves it in
        /// its temporary folder: mc-001's tools 1, 2 and 5) and the one picked becomes the config's tool, number and name</summary>
        [Fact]
        public void The_target_page_picks_a_tool_of_the_machine()
        {
            var tempDir = typeof(KMV.Program).GetProperty("TempDir");
            Viewer.Setup(x => x.DbManager).Returns((KMLib.Plugin.IViewerDbManager)Activator.CreateInstance(typeof(KMV.Program).Assembly.GetType("EvlaTix.KMV.DbManager"), Service));
            tempDir.SetValue(null, Path.Combine(DataDir, "viewer-tmp"));
            var edited = Path.Combine(DataDir, "viewer-tmp", "Tools", "mc-001", "Tools.ini");
            Directory.CreateDirectory(Path.GetDirectoryName(edited));
            File.Copy(Path.Combine(DataDir, "files", "mc-001", "Config", "Tools.ini"), edited);
            var edit = (ToolWearEditSeq)new ToolWearSeq().EditSeq;
            edit.Config = Service.GetToolWearConfigs(new GalleVio.ServiceArgses.GetToolWearConfigArgs { McIds = new List<string> { "mc-001" } }).Single();
            List<string> listed = null;
            try
            {
                using (var form = new Form())
                {
                    var page = new RemoteCameraPlugin.TargetPage { Tag = edit };
                    form.Controls.Add(page);
                    form.Show();
                    Play(() => Click(page, "btnTool"),
                        (Is<KMLib.Forms.KmSelectForm<int>>(), f =>
                        {
                            var list = Find<ListBox>(f).Single();
                            listed = list.Items.Cast<object>().Select(x => x.ToString()).ToList();
                            list.SelectedIndex = 2;
                            Find<Ralvero.Common.UI.MsgBoxButtonMenu>(f).Single().Buttons.First().PerformClick();
                        }));
                }
            }
            finally { tempDir.SetValue(null, null); }
            Assert.Equal(3, listed.Count);
            Assert.Equal((5, "Face mill D50"), (edit.Config.ToolNo, edit.Config.ToolName));
        }
    
        /// <summary>The wizard's first page for a new config of the tool wear list: «Machine» offers the list's machines with cameras;
        /// mc-001 picked becomes the config's machine, shown on the page</summary>
        [Fact]
        public void The_target_page_picks_a_machine_of_the_list()
        {
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { f.ShowDialog(); f.Dispose(); });
            ConfigSeqBase seq = null;
            string shown = null, mcId = null;
            Play(() => new ViewerPlugin().GetMenuItems().Single().Action(),
                (Is<MenuForm>(), f => Click(f, "btnToolWear")),
                (Is<ConfigForm>(), f =>
                {
                    seq = ((ConfigForm)f).Seq;
                    var edit = (ToolWearEditSeq)seq.EditSeq;
                    edit.Config = new ToolWearConfig();
                    using (var host = new Form())
                    {
                        var page = new RemoteCameraPlugin.TargetPage { Tag = edit };
                        host.Controls.Add(page);
                        host.Show();
                        Click(page, "btnMc");
                        shown = Named<Label>(page, "lblMc").Text;
                    }
                    mcId = edit.Config.McId;
                    edit.Config = null;
                    f.Close();
                }),
                (Is<KMLib.Forms.McSelectForm>(), f =>
                {
                    ((KMLib.Forms.McSelectForm)f).View.SetSelectedValues(seq.Mcs.Where(x => x.McId == "mc-001"));
                    Find<Button>(f).First(x => x.Text == "OK").PerformClick();
                }));
            Assert.Equal("mc-001", mcId);
            Assert.Contains("MC-1 Vertical center", shown);
        }
    
        /// <summary>The AI wizard's last page: the learning ratio's split dragged to the middle of its bar (50 %) is saved with the
        /// config, and the learning started on the server learns one of its two normal photos and tests the other</summary>
        [Fact]
        public void The_ai_param_page_saves_the_learning_ratio_dragged()
        {
            var edit = (AiAlarmEditSeq)new AiAlarmSeq().EditSeq;
            edit.Config = AiConfigs().Single(x => x.Id == "AI-2");
            edit.Config.OkPhotoIds = new List<string> { "PH-1", "PH-3" };
            using (var form = new Form())
            {
                var page = new RemoteCameraPlugin.AiAlarms.ParamPage { Tag = edit };
                form.Controls.Add(page);
                form.Show();
                var view = Named<AbnormalDetectionAiPlugin.Learnings.LearningRatioView>(page, "ratioView");
                foreach (var name in new[] { "OnMouseDown", "OnMouseUp" })
                    typeof(AbnormalDetectionAiPlugin.Learnings.LearningRatioView).GetMethod(name, System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance)
                        .Invoke(view, new object[] { new MouseEventArgs(MouseButtons.Left, 1, view.Width / 2, 50, 0) });
                Click(page, "btnSave");
            }
            var stored = AiConfigs().Single(x => x.Id == "AI-2");
            Assert.Equal((50.0, ImageAiAlarmLeanState.Learning), (stored.LearningRatio, stored.State));
            var run = Service.GetImageAiAlarmResult("AI-2");
            Assert.Equal(("PH-1", "PH-3"), (run.LearnPhotoIdsStr, run.TestPhotoIdsStr));
        }
    
        /// <summary>Closing the list while a config is being edited asks first; declined, the list stays open</summary>
        [Fact]
        public void Closing_the_list_during_an_edit_asks_first()
        {
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { f.ShowDialog(); f.Dispose(); });
            string asked = null;
            var stayed = false;
            Play(() => new ViewerPlugin().GetMenuItems().Single().Action(),
                (Is<MenuForm>(), f => Click(f, "btnToolWear")),
                (Is<ConfigForm>(), f => { ((ToolWearEditSeq)((ConfigForm)f).Seq.EditSeq).Config = new ToolWearConfig(); f.Close(); }),
                (IsMessage, box => { asked = MessageOf(box); box.Close(); }),
                (Is<ConfigForm>(), f => { stayed = f.Visible; ((ToolWearEditSeq)((ConfigForm)f).Seq.EditSeq).Config = null; f.Close(); }));
            Assert.Equal("The setting being edited is not saved. Close anyway?", asked.Trim());
            Assert.True(stayed);
        }
    
        /// <summary>The chip detection wizard's last page saves the config with what its analysis counted: the base photo's edges
        /// in the area are stored with it, beside the division set on the analysis page</summary>
        [Fact]
        public void The_chip_config_is_saved_with_its_base_edge_counts()
        {
            var seq = new ChipDetectionSeq();
            var edit = (ChipDetectionEditSeq)seq.EditSeq;
            edit.Config = Service.GetChipDetectionConfigs(new GalleVio.ServiceArgses.GetChipDetectionConfigArgs { McIds = new List<string> { "mc-001" } }).Single();
            edit.Config.Division = 8;
            edit.Analyze();
            var counted = edit.Config.BaseEdgeCounts.ToList();
            using (var form = new Form())
            {
                var page = new RemoteCameraPlugin.ParamPage { Tag = edit };
                form.Controls.Add(page);
                form.Show();
                Click(page, "btnSave");
            }
            var stored = Service.GetChipDetectionConfigs(new GalleVio.ServiceArgses.GetChipDetectionConfigArgs { McIds = new List<string> { "mc-001" } }).Single();
            Assert.Equal(8, stored.Division);
            Assert.Equal(counted, stored.BaseEdgeCounts);
            Assert.True(counted.Single() > 0);
        }
    }
}
