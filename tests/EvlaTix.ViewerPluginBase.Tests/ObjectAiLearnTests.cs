using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.Serialization;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.ObjectAiLearnPlugin;
using EvlaTix.ObjectAiLearnPlugin.Pages;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;
using Moq;
using Ralvero.Common.UI;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The object-detection AI (part 052) against the stand-in server. Its wizard (LearningForm) holds the WPF step labels
    /// in an ElementHost, which Mono cannot load, and each sequence makes that form in its constructor: the sequences are
    /// made here without it, and their pages are shown in a navigation frame that hands them the sequence as
    /// LearningForm's does.
    /// </summary>
    [Collection("Viewer")]
    public class ObjectAiLearnTests : PluginJobTest
    {
        readonly List<Form> Forms = new List<Form>();
        readonly string Folder;

        public ObjectAiLearnTests()
        {
            Viewer.Setup(x => x.ServerInfo).Returns(new GalleVio.ServerInfo { AccessableMcExists = true });
            Viewer.Setup(x => x.DocPath).Returns(DataDir);
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { Forms.Add(f); f.Show(); });
            Folder = Directory.CreateDirectory(Path.Combine(DataDir, "upload")).FullName;
        }

        public override void Dispose()
        {
            foreach (var f in Forms.Concat(Application.OpenForms.OfType<Toast>()).ToList()) { f.Close(); f.Dispose(); }
            base.Dispose();
        }

        /// <summary>The sequence as its constructor makes it, less its LearningForm</summary>
        static T Seq<T>() where T : CommonSeq
        {
            var seq = (T)FormatterServices.GetUninitializedObject(typeof(T));
            seq.Project = new ObjectAiLearnProjectConfig();
            typeof(CommonSeq).GetProperty(nameof(CommonSeq.Images)).SetValue(seq, new List<ObjectAiLearnImageConfig>());
            typeof(CommonSeq).GetField("_thumbCache", BindingFlags.NonPublic | BindingFlags.Instance).SetValue(seq, new Dictionary<string, ReadObjectAiLearnImageFileResult>());
            return seq;
        }

        /// <summary>The pages in a navigation frame that hands each the sequence (LearningForm.navigationFrame_Navigating)</summary>
        NavigationFrame Show(CommonSeq seq, PageBase first)
        {
            var frame = new NavigationFrame { Dock = DockStyle.Fill };
            frame.Navigating += (s, e) => (e.Page as PageBase)?.OnNavigating(seq);
            var form = new Form { Size = new Size(1200, 900) };
            form.Controls.Add(frame);
            Forms.Add(form);
            form.Show();
            frame.Navigate(first);
            Application.DoEvents();
            return frame;
        }

        static (Func<Form, bool>, Action<Form>) Ok(Action<string> message = null) =>
            (IsMessage, box => { message?.Invoke(MessageOf(box)); Find<Button>(box).First(x => x.Text == "OK" || x.Text == "Yes").PerformClick(); });

        static string Error(Action job) => Assert.ThrowsAny<Exception>(job).Message;

        /// <summary>Two JPEG images in the upload folder</summary>
        void Images()
        {
            foreach (var (name, x) in new[] { ("a.jpg", 10), ("b.jpg", 80) })
                using (var bmp = new Bitmap(160, 120))
                {
                    using (var g = Graphics.FromImage(bmp)) { g.Clear(Color.White); g.FillRectangle(Brushes.Red, x, 30, 40, 40); }
                    bmp.Save(Path.Combine(Folder, name), ImageFormat.Jpeg);
                }
        }

        /// <summary>A new project named, stored and given the folder's two images (NewProjectPage, then UploadPage's upload)</summary>
        (NewProjectSeq seq, NavigationFrame frame) NewProjectWithImages()
        {
            var seq = Seq<NewProjectSeq>();
            var frame = Show(seq, new NewProjectPage());
            var page = (NewProjectPage)frame.CurrentPage;
            Assert.Equal("Enter a project name.", Error(page.GoForward));
            Named<TextBox>(page, "txtProjectName").Text = "Bolts";
            page.GoForward();
            Assert.IsType<UploadPage>(frame.CurrentPage);
            Images();
            Play(() => seq.UploadFiles(new UploadConfig { FolderPath = Folder }), Ok());
            seq.RefreshAll();
            return (seq, frame);
        }

        [Fact]
        public void The_AI_menu_item_opens_the_menu_screen_of_new_and_managed_projects()
        {
            var dir = Directory.CreateDirectory(Path.Combine(DataDir, "plugins")).FullName;
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "EvlaTix.ObjectAiLearnPlugin.dll"), Path.Combine(dir, "EvlaTix.ObjectAiLearnPlugin.dll"));
            var mng = new Ralvero.Common.Data.PluginMng();
            mng.Init(dir, "Viewer");
            var item = Assert.Single(Assert.IsAssignableFrom<ViewerPluginBase>(Assert.Single(mng.Plugins)).GetMenuItems());
            mng.Term();
            Assert.Equal((ViewerPlugin.MenuId, "Object detection AI", MenuCategory.AI), (item.MenuId, item.Text, item.Category));

            item.Action();
            var menu = Assert.IsType<MenuForm>(Assert.Single(Forms));
            Assert.Equal(("Object detection AI creation", "New project", "Manage projects"), (menu.Text, Named<Control>(menu, "btnNewProject").Text, Named<Control>(menu, "btnEditProject").Text));
        }

        [Fact]
        public void A_new_project_is_stored_with_its_images_and_the_frames_cut_from_a_video()
        {
            var (seq, _) = NewProjectWithImages();
            var project = Assert.Single(Service.GetObjectAiLearnProjcets(new GetObjectAiLearnProjectsArgs()));
            Assert.Equal(("Bolts", 2, 0, true), (project.ProjectName, project.ImageCount, project.AnnotatedCount, project.IsSaved));
            Assert.Equal(new[] { "a.jpg", "b.jpg" }, seq.Images.Select(x => x.LocalFileName));
            using (var thumb = seq.GetThumb(seq.Images[0]))
                Assert.Equal(new Size(64, 48), thumb.Size);

            // an .mp4: 4 frames picked evenly from its 20 (ImageUtils.Mp4ToJpegs through the OpenCvSharp 2 stand-in)
            var videos = Directory.CreateDirectory(Path.Combine(DataDir, "videos")).FullName;
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ObjectAiLearn", "objects.mp4"), Path.Combine(videos, "objects.mp4"));
            string asked = null;
            Play(() => seq.UploadFiles(new UploadConfig { FolderPath = videos, IsMovie = true, PickupNum = 4 }), Ok(x => asked = x));
            Assert.Contains("Upload 4 images?", asked);
            seq.RefreshAll();
            Assert.Equal(6, seq.Project.ImageCount);
            var frame = seq.GetImage(seq.Images.Last(x => x.LocalFileName == "objects.mp4"));
            Assert.Equal(new Size(160, 120), frame.Size);

            Assert.Equal("No images or videos were found in the folder.", Error(() => seq.UploadFiles(new UploadConfig { FolderPath = Path.Combine(DataDir, "plugins") })));

            // a second new project may not take its name
            var second = (NewProjectPage)Show(Seq<NewProjectSeq>(), new NewProjectPage()).CurrentPage;
            Named<TextBox>(second, "txtProjectName").Text = "Bolts";
            Assert.Equal("A project named Bolts already exists.", Error(second.GoForward));
            Assert.Single(Service.GetObjectAiLearnProjcets(new GetObjectAiLearnProjectsArgs()));
        }

        /// <summary>The new project's labels set (AnnotationConfigPage) and a box added on each image (AnnotationPage), on to the learning page</summary>
        (NewProjectSeq seq, NavigationFrame frame) Annotated()
        {
            var (seq, frame) = NewProjectWithImages();
            ((UploadPage)frame.CurrentPage).GoForward();
            var config = Assert.IsType<AnnotationConfigPage>(frame.CurrentPage);
            Assert.Equal("Add at least one label.", Error(config.GoForward));
            Click(config, "btnAdd");
            Named<DataGridView>(config, "dgv").Rows[0].Cells["colName"].Value = "bolt";
            config.GoForward();

            var page = Assert.IsType<AnnotationPage>(frame.CurrentPage);
            // its Load reads the images and opens the first not annotated
            for (var i = 0; i < 100 && !Named<Button>(page, "btnDeleteFile").Enabled; i++) { Application.DoEvents(); System.Threading.Thread.Sleep(20); }
            Click(page, "btnAdd");
            Click(page, "btnNextFile");
            Click(page, "btnAdd");
            page.GoForward();
            Assert.IsType<LearnPage>(frame.CurrentPage);
            return (seq, frame);
        }

        [Fact]
        public void The_labels_are_set_and_a_box_added_on_each_image_is_stored_as_its_annotation()
        {
            var (seq, _) = Annotated();
            var tag = Assert.Single(seq.Project.LearnCond.Tags);
            Assert.Equal("bolt", tag.Name);
            var images = Service.GetObjectAiLearnImageConfigs(new GetObjectAiLearnImageConfigsArgs { ProjectId = seq.Project.ProjectId });
            Assert.All(images, x => Assert.Equal(tag.TagId, Assert.Single(x.AnnotInfo.Labels).TagId));
            Assert.Equal(2, Service.GetObjectAiLearnProjcets(new GetObjectAiLearnProjectsArgs()).Single().AnnotatedCount);
        }

        [Fact]
        public void Brightness_detection_switched_on_puts_its_label_first_and_switched_off_while_in_use_asks_and_drops_its_boxes()
        {
            var (made, frame) = NewProjectWithImages();
            ((UploadPage)frame.CurrentPage).GoForward();
            var config = Assert.IsType<AnnotationConfigPage>(frame.CurrentPage);
            var labels = Named<DataGridView>(config, "dgv");
            Named<BoolBox>(config, "bolUseBright").Value = true;
            Click(config, "btnAdd");
            labels.Rows[1].Cells["colName"].Value = "bolt";
            Assert.Equal(("Brightness", 0, true, 1), ((string)labels.Rows[0].Cells["colName"].Value, (int)labels.Rows[0].Cells["colNo"].Value, labels.Rows[0].ReadOnly, (int)labels.Rows[1].Cells["colNo"].Value));
            // the brightness label can't be removed
            labels.Rows[0].Selected = true;
            Assert.False(Named<Button>(config, "btnRemove").Enabled);
            config.GoForward();
            var tags = Service.GetObjectAiLearnProjcets(new GetObjectAiLearnProjectsArgs()).Single().LearnCond.Tags;
            Assert.Equal(new[] { (ObjectAiLearnTagType.Bright, "Brightness"), (ObjectAiLearnTagType.Normal, "bolt") }, tags.Select(x => (x.TagType, x.Name)));

            // a box on each image takes the first label, the brightness label
            var annotation = Assert.IsType<AnnotationPage>(frame.CurrentPage);
            for (var i = 0; i < 100 && !Named<Button>(annotation, "btnDeleteFile").Enabled; i++) { Application.DoEvents(); System.Threading.Thread.Sleep(20); }
            Click(annotation, "btnAdd");
            Click(annotation, "btnNextFile");
            Click(annotation, "btnAdd");
            annotation.GoForward();
            Assert.All(Service.GetObjectAiLearnImageConfigs(new GetObjectAiLearnImageConfigsArgs { ProjectId = made.Project.ProjectId }), x => Assert.Equal(tags[0].TagId, Assert.Single(x.AnnotInfo.Labels).TagId));

            // switched off on the managed project's label page (its steps in one job, as in the label removal test)
            var (_, managed, page, dgv) = Managed();
            dgv.Rows[0].Selected = true;
            Click(page, "btnEdit");
            ((UploadPage)managed.CurrentPage).GoForward();
            var again = Assert.IsType<AnnotationConfigPage>(managed.CurrentPage);
            // «OFF» clicked as the user clicks it: the first question cancelled keeps it on, the second answered OK
            var useBright = Named<BoolBox>(again, "bolUseBright");
            var off = Find<RadioButton>(useBright).Single(x => x.Text == "OFF");
            string asked = null;
            var keptOnCancel = false;
            Play(() =>
            {
                off.PerformClick();
                keptOnCancel = useBright.Value;
                off.PerformClick();
                again.GoForward();
            }, (IsMessage, box => Find<Button>(box).First(x => x.Text == "Cancel").PerformClick()), Ok(x => asked = x));
            Assert.True(keptOnCancel);
            Assert.Contains("The brightness label is used by annotated images", asked);
            Assert.Equal("bolt", Assert.Single(Service.GetObjectAiLearnProjcets(new GetObjectAiLearnProjectsArgs()).Single().LearnCond.Tags).Name);
            Assert.All(Service.GetObjectAiLearnImageConfigs(new GetObjectAiLearnImageConfigsArgs { ProjectId = made.Project.ProjectId }), x => Assert.Empty(x.AnnotInfo.Labels));
        }

        /// <summary>
        /// LearnPage's «Start learning» ends in CommonSeq.StartLearning: its start request, then the close of the
        /// sequence's LearningForm, which Mono cannot make (its ElementHost), and which the first commit's code never
        /// does without. The request is made here as StartLearning makes it.
        /// </summary>
        static void StartLearning(CommonSeq seq) => seq.Service.StartObjectAiLearning(seq.Project.ProjectId);

        /// <summary>The server's learning moves on (it is not rebuilt): the project's row says so</summary>
        void Learned(string projectId)
        {
            var rows = Path.Combine(DataDir, "object_ai_learnings.csv");
            File.WriteAllLines(rows, File.ReadAllLines(rows).Select(x => x.StartsWith(projectId) ? string.Join(",", x.Split(',').Take(2)) + ",Learned,100,2026-12-15T09:00:00+00:00,2026-12-15T10:00:00+00:00,,yolox_sample" : x));
        }

        ObjectAiLearnResult Result(string projectId) => Assert.Single(Service.GetObjectAiLearnResults(new GetObjectAiLearnResultsArgs { ProjectIds = { projectId } }));

        /// <summary>A value typed into a box of the page, as the user leaves it</summary>
        static void Enter(Control page, string name, string text) => Type(page.FindForm(), name, text);

        [Fact]
        public void Learning_with_too_few_images_to_validate_is_refused_and_started_on_the_server_the_learned_model_is_downloaded()
        {
            var (seq, frame) = Annotated();
            var page = (LearnPage)frame.CurrentPage;
            // 0.4 of the two images trains none
            Enter(page, "numRatio", "0.4");
            Assert.Equal("Both the training and the validation data need at least one annotated image.", Error(() => Click(page, "btnLearn")));
            Assert.Empty(Service.GetObjectAiLearnResults(new GetObjectAiLearnResultsArgs { ProjectIds = { seq.Project.ProjectId } }));

            Enter(page, "numRatio", "0.5");
            page.GoForward();
            Assert.Equal(0.5, Service.GetObjectAiLearnProjcets(new GetObjectAiLearnProjectsArgs()).Single().LearnCond.TrainDataRatio);
            StartLearning(seq);
            Assert.Equal((ObjectAiLearnState.Learning, 0), (Result(seq.Project.ProjectId).State, Result(seq.Project.ProjectId).EpochProgress));

            ResultForm.Show(seq.Project.ProjectId);
            Assert.Equal("Learning...", Named<Label>(Forms.Last(), "lblPageTitle").Text);

            Learned(seq.Project.ProjectId);
            ResultForm.Show(seq.Project.ProjectId);
            var form = (ResultForm)Forms.Last();
            Assert.Equal(("Learning completed", "Epoch 100 / 100"), (Named<Label>(form, "lblPageTitle").Text, Named<Label>(form, "lblEpochProgress").Text));

            // «Download» (ONNX): the file dialog answered with a path of the document folder. Under Mono the form,
            // left on screen while messages are handled, lays itself out again for 38 s to minutes (as the label page does):
            // it is closed in the same job, as the user closes it after the download.
            var file = Path.Combine(DataDir, "model.onnx");
            Play(() => { Click(form, "btnDlOnnx"); form.Close(); }, FileDialog(file));
            Assert.Equal(File.ReadAllBytes(Path.Combine(DataDir, "object_ai", "models", "yolox_sample.onnx")), File.ReadAllBytes(file));
        }

        /// <summary>The file dialog: the file's path typed as its name, then «Save»</summary>
        static (Func<Form, bool>, Action<Form>) FileDialog(string file) => (x => x.GetType().Name == "DialogForm", f =>
        {
            Find<ComboBox>(f).First(x => x.DropDownStyle == ComboBoxStyle.DropDown).Text = file;
            Find<Button>(f).First(x => x.Text.Replace("&", "") == "Save").PerformClick();
        });

        /// <summary>The managed projects' page of a ManageProjectSeq, its list read from the server</summary>
        (ManageProjectSeq seq, NavigationFrame frame, ManageProjectPage page, DataGridView dgv) Managed()
        {
            var seq = Seq<ManageProjectSeq>();
            var frame = Show(seq, new ManageProjectPage());
            var page = (ManageProjectPage)frame.CurrentPage;
            return (seq, frame, page, Named<DataGridView>(page, "dgv"));
        }

        [Fact]
        public void A_managed_project_is_found_by_name_given_an_image_re_annotated_and_learned_again()
        {
            var (learned, _) = Annotated();
            StartLearning(learned);
            Learned(learned.Project.ProjectId);
            var firstLearning = Result(learned.Project.ProjectId).LearnId;

            var (seq, frame, page, dgv) = Managed();
            Enter(page, "txtSearchName", "nut");
            Click(page, "btnSearch");
            Assert.Equal(0, dgv.RowCount);
            Enter(page, "txtSearchName", "bol");
            Click(page, "btnSearch");
            var row = Assert.Single(dgv.Rows.Cast<DataGridViewRow>());
            Assert.Equal(("Bolts", 2, "100%", "Learned"), ((string)row.Cells["colProjectName"].Value, (int)row.Cells["colImageCount"].Value, (string)row.Cells["colAnnotated"].Value, (string)row.Cells["colState"].Value));

            // «Edit project»: a third image uploaded on its upload page
            row.Selected = true;
            Click(page, "btnEdit");
            var upload = Assert.IsType<UploadPage>(frame.CurrentPage);
            var more = Directory.CreateDirectory(Path.Combine(DataDir, "more")).FullName;
            File.Copy(Path.Combine(Folder, "a.jpg"), Path.Combine(more, "c.jpg"));
            Enter(upload, "txtFolder", more);
            Play(() => Click(upload, "btnUpload"), Ok());
            Assert.Equal(3, seq.Project.ImageCount);
            upload.GoForward();
            ((AnnotationConfigPage)frame.CurrentPage).GoForward();

            // on the annotation page a.jpg is marked as showing no object, the new image gets a box
            var annotation = Assert.IsType<AnnotationPage>(frame.CurrentPage);
            for (var i = 0; i < 100 && !Named<Button>(annotation, "btnDeleteFile").Enabled; i++) { Application.DoEvents(); System.Threading.Thread.Sleep(20); }
            string asked = null;
            Play(() => Named<CheckBox>(annotation, "chkIsNoObject").Checked = true, Ok(x => asked = x));
            Assert.Contains("Remove the boxes of this image", asked);
            Click(annotation, "btnNextFile");
            Click(annotation, "btnNextFile");
            Assert.Equal("3 / 3 : c.jpg", Named<Label>(annotation, "lblInfo").Text);
            Click(annotation, "btnAdd");
            annotation.GoForward();
            Assert.IsType<LearnPage>(frame.CurrentPage);
            var images = Service.GetObjectAiLearnImageConfigs(new GetObjectAiLearnImageConfigsArgs { ProjectId = seq.Project.ProjectId }).ToDictionary(x => x.LocalFileName);
            Assert.Equal((true, 0, 1, 1), (images["a.jpg"].AnnotInfo.IsNoObject, images["a.jpg"].AnnotInfo.Labels.Count, images["b.jpg"].AnnotInfo.Labels.Count, images["c.jpg"].AnnotInfo.Labels.Count));

            // learned again: the server starts a new learning from epoch 0
            StartLearning(seq);
            var again = Result(seq.Project.ProjectId);
            Assert.Equal((ObjectAiLearnState.Learning, 0, 3), (again.State, again.EpochProgress, again.AnnotatedCount));
            Assert.NotEqual(firstLearning, again.LearnId);
        }

        [Fact]
        public void A_managed_projects_images_not_annotated_are_picked_and_deleted_and_with_none_left_it_goes_no_further()
        {
            var (made, _) = NewProjectWithImages();
            var (_, frame, page, dgv) = Managed();
            dgv.Rows[0].Selected = true;
            Click(page, "btnEdit");
            var upload = Assert.IsType<UploadPage>(frame.CurrentPage);
            var images = Named<DataGridView>(upload, "dgv");
            Assert.Equal(2, images.RowCount);

            images.ContextMenuStrip.Items.Find("menuSelectNotAnnotated", true).Single().PerformClick();
            string asked = null;
            Play(() => Click(upload, "btnDelete"), Ok(x => asked = x));
            Assert.Contains("Delete 2 images?", asked);
            Assert.Equal(0, images.RowCount);
            Assert.Empty(Service.GetObjectAiLearnImageConfigs(new GetObjectAiLearnImageConfigsArgs { ProjectId = made.Project.ProjectId }));
            Assert.Equal("Upload at least one image.", Error(upload.GoForward));
        }

        [Fact]
        public void A_managed_projects_label_named_twice_is_refused_and_a_label_in_use_removed_after_asking_its_boxes_dropped()
        {
            var (made, _) = Annotated();
            var (_, frame, page, dgv) = Managed();
            dgv.Rows[0].Selected = true;
            Click(page, "btnEdit");
            ((UploadPage)frame.CurrentPage).GoForward();
            var config = Assert.IsType<AnnotationConfigPage>(frame.CurrentPage);
            var labels = Named<DataGridView>(config, "dgv");

            // Under Mono a label page left on screen while messages are handled lays itself out again and again
            // (its AutoSize panels: LinerPanel fills them to 480 wide, Mono's AutoSize shrinks them to their docked
            // children's width of 0, and each X configure event brings the other size back): the page's steps run in
            // one job, and messages are handled (after the job) once the page is left.
            string twice = null, asked = null;
            Play(() =>
            {
                Click(config, "btnAdd");
                labels.Rows[1].Cells["colName"].Value = "bolt";
                twice = Error(config.GoForward);
                // renamed, the cell left as the user leaves it
                labels.CurrentCell = labels.Rows[1].Cells["colName"];
                labels.CurrentCell.Value = "nut";
                labels.CurrentCell = labels.Rows[0].Cells["colName"];
                labels.Rows[0].Selected = true;
                Click(config, "btnRemove");
                config.GoForward();
            }, Ok(x => asked = x));
            Assert.Equal("Each label needs a name, and no two labels may have the same name.", twice);
            Assert.Contains("The label bolt is used by annotated images", asked);
            Assert.IsType<AnnotationPage>(frame.CurrentPage);
            var project = Service.GetObjectAiLearnProjcets(new GetObjectAiLearnProjectsArgs()).Single();
            Assert.Equal(("nut", 0), (Assert.Single(project.LearnCond.Tags).Name, project.AnnotatedCount));
            Assert.All(Service.GetObjectAiLearnImageConfigs(new GetObjectAiLearnImageConfigsArgs { ProjectId = made.Project.ProjectId }), x => Assert.Empty(x.AnnotInfo.Labels));
        }

        [Fact]
        public void A_managed_project_learning_opens_its_result_which_cancels_it_and_is_not_deleted_meanwhile()
        {
            var (learning, _) = Annotated();
            StartLearning(learning);
            var (_, _, page, dgv) = Managed();
            dgv.Rows[0].Selected = true;
            Assert.Equal("Learning", dgv.Rows[0].Cells["colState"].Value);
            Assert.False(Named<Button>(page, "btnDelete").Enabled);

            Click(page, "btnResult");
            var form = Assert.IsType<ResultForm>(Forms.Last());
            Assert.Equal("Learning...", Named<Label>(form, "lblPageTitle").Text);
            string asked = null;
            Play(() => Click(form, "btnCancel"), Ok(x => asked = x));
            Assert.Contains("Cancel the learning?", asked);
            Assert.Equal(ObjectAiLearnState.Cancelling, Result(learning.Project.ProjectId).State);
            Assert.Equal("Cancelling the learning...", Named<Label>(form, "lblPageTitle").Text);

            Click(page, "btnSearch");
            dgv.Rows[0].Selected = true;
            Assert.True(Named<Button>(page, "btnDelete").Enabled);
        }

        [Fact]
        public void Deleting_a_managed_project_asks_with_its_name_and_removes_it_with_its_images()
        {
            var (made, _) = NewProjectWithImages();
            var (_, _, page, dgv) = Managed();
            dgv.Rows[0].Selected = true;
            string asked = null;
            Play(() => Click(page, "btnDelete"), Ok(x => asked = x));
            Assert.Contains("Delete the project Bolts?", asked);
            Assert.Equal(0, dgv.RowCount);
            Assert.Empty(Service.GetObjectAiLearnProjcets(new GetObjectAiLearnProjectsArgs()));
            Assert.False(Directory.Exists(Path.Combine(DataDir, "object_ai", "images", made.Project.ProjectId)));
        }
    }
}
