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
        public void Learning_starts_on_the_server_moves_on_as_its_row_says_and_the_learned_model_is_read()
        {
            var (seq, frame) = Annotated();
            // LearnPage's «Start learning»: the sequence starts it, then closes its LearningForm (not made under Mono)
            Assert.IsType<NullReferenceException>(Record.Exception(() => Click(frame.CurrentPage, "btnLearn")));
            Assert.True(seq.Project.LearnCond.IsLearnStarted);
            var result = Assert.Single(Service.GetObjectAiLearnResults(new GetObjectAiLearnResultsArgs { ProjectIds = { seq.Project.ProjectId } }));
            Assert.Equal((ObjectAiLearnState.Learning, 0), (result.State, result.EpochProgress));

            ResultForm.Show(seq.Project.ProjectId);
            Assert.Equal("Learning...", Named<Label>(Forms.Last(), "lblPageTitle").Text);

            // the server's learning ends: its row says so, with the learned model's files
            var rows = Path.Combine(DataDir, "object_ai_learnings.csv");
            File.WriteAllLines(rows, File.ReadAllLines(rows).Select(x => x.StartsWith(seq.Project.ProjectId) ? string.Join(",", x.Split(',').Take(2)) + ",Learned,100,2026-12-15T09:00:00+00:00,2026-12-15T10:00:00+00:00,,yolox_sample" : x));
            ResultForm.Show(seq.Project.ProjectId);
            var form = (ResultForm)Forms.Last();
            Assert.Equal(("Learning completed", "Epoch 100 / 100"), (Named<Label>(form, "lblPageTitle").Text, Named<Label>(form, "lblEpochProgress").Text));

            // «Download» (ONNX) asks where to save through Mono's file dialog, which takes minutes here: its read is checked
            var model = Service.ReadObjectAiLearnModelFile(new ReadObjectAiLearnModelFileArgs { ProjectId = seq.Project.ProjectId, FileType = ObjectAiLearnModelFileType.Onnx });
            Assert.Equal("Bolts.onnx", model.FileName);
            Assert.Equal(File.ReadAllBytes(Path.Combine(DataDir, "object_ai", "models", "yolox_sample.onnx")), model.Bytes);
        }
    }
}
