using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMV.Columns;
using EvlaTix.KMV.DataSources;
using EvlaTix.KMV.Forms;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.CraneInspections;
using Ralvero.Common.UI;
using Xunit;

namespace EvlaTix.KMV.Tests
{
    /// <summary>The photo and crane inspection histories: the photo's image view and the inspection's result form</summary>
    public class HistoryDataPhotoTests : IClassFixture<ServerFixture>
    {
        readonly ServerFixture Fx;

        public HistoryDataPhotoTests(ServerFixture fx)
        {
            Fx = fx;
        }

        /// <summary>Starts the viewer, sets the settings' condition of the kind (the machine, November) and opens the menu's item, then searches</summary>
        HistoryDataSearchForm SearchFromMenu(MessageType type, string mcId)
        {
            Fx.Start();
            HistoryDataSearchTests.ShowMainForm();
            var c = HistoryDataSearchForm.ConditionOf(type);
            var range = (IDateRangeCondition)c;
            range.FromDate = new DateTime(2026, 11, 1);
            range.ToDate = new DateTime(2026, 11, 30, 23, 59, 0);
            var mcs = (IMcIdSelectableCondition)c;
            mcs.McIdFilterEnabled = true;
            mcs.SelectedMcIdList = new List<string> { mcId };
            new MenuForm().GetMenuItems().Single(x => x.MenuId == HistoryDataSearchForm.MenuIdOf(type)).Action();
            var form = Application.OpenForms.OfType<HistoryDataSearchForm>().Last();
            Application.DoEvents();
            form.BeginSearch();
            return form;
        }

        [Fact]
        public void The_photo_history_image_view_shows_the_photo_of_the_selected_row()
        {
            var form = SearchFromMenu(MessageType.Photo, "mc-001");
            Assert.Equal(new[] { "PH-1" }, form.Rows.Cast<IPhotoColumns>().Select(x => x.PhotoId).ToArray());
            Assert.Equal(new DateTime(2026, 11, 2, 8, 5, 0), form.Rows.Cast<PhotoColumns>().Single().Date);
            Assert.True(form.imageView.Visible);

            form.dgv.CurrentCell = form.dgv.Rows[0].Cells[0];
            var view = (ImageView)typeof(HistoryDataSearchImageView).GetField("captireImageView", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(form.imageView);
            var until = DateTime.Now.AddSeconds(60);
            while (view.Image == null && DateTime.Now < until)
            {
                Application.DoEvents();
                System.Threading.Thread.Sleep(50);
            }

            using var expected = new Bitmap(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SampleData", "photos", "PH-1.png"));
            Assert.NotNull(view.Image);
            Assert.Equal(expected.Size, view.Image.Size);
            Assert.Equal(expected.GetPixel(expected.Width / 2, expected.Height / 2), ((Bitmap)view.Image).GetPixel(expected.Width / 2, expected.Height / 2));
            form.Close();
        }

        [Fact]
        public void A_crane_inspection_result_form_opens_with_its_stored_result()
        {
            Fx.Start();
            HistoryDataSearchTests.ShowMainForm();
            // The inspection's result as an earlier edit stored it on the server
            var stored = new CraneInspection { McId = "mc-003", Id = "CI-1", InspectionDate = new DateTime(2026, 11, 4, 8, 30, 0), Inspector = "Tanaka", OkCount = 18, GrayCount = 1 };
            stored.Detail = new CraneInspectionDetail { Items = new List<CraneInspectionItem> { new CraneInspectionItem { Id = "A1", Defect = "Worn wire rope", Action = "Replace the rope", Person = "Ito" } } };
            Program.Service.UpdateCraneInspection(stored);

            var form = SearchFromMenu(MessageType.CraneInspection, "mc-003");
            var row = form.Rows.Cast<CraneInspectionColumns>().Single(x => x.Soruce.Id == "CI-1");

            CraneInspectionResultForm opened = null;
            string defectCell = null;
            var timer = new Timer { Interval = 200 };
            timer.Tick += (s, e) =>
            {
                opened = Application.OpenForms.OfType<CraneInspectionResultForm>().FirstOrDefault(x => x.Visible);
                if (opened == null) return;
                timer.Stop();
                var dgv = (DataGridView)typeof(CraneInspectionResultForm).GetField("dgv", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(opened);
                var clmDefect = (DataGridViewColumn)typeof(CraneInspectionResultForm).GetField("clmDefect", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(opened);
                defectCell = dgv[clmDefect.Index, 1].Value as string;
                opened.Close();
            };
            timer.Start();
            var menu = form.CreateMenu(row);
            var items = (List<KmSelectFormItem<System.Action>>)typeof(HistoryDataMenu).GetMethod("MessageActions", BindingFlags.Instance | BindingFlags.NonPublic)
                .Invoke(menu, new object[] { MessageType.CraneInspection });
            var item = items.Single(x => x.Name == Program.ResStr.Get("HistoryDataMenu", 51));
            Assert.ThrowsAny<Exception>(() => item.Value()); // closed without OK: the edit is canceled
            timer.Stop();

            Assert.NotNull(opened);
            Assert.Equal("Worn wire rope", opened.Insp.Detail.Items.Single().Defect);
            Assert.Equal("Worn wire rope", defectCell);
            form.Close();
        }

        [Fact]
        public void The_image_judgement_history_lists_the_judgements_of_the_machines_inside_the_range()
        {
            Fx.Start();
            HistoryDataSearchTests.ShowMainForm();
            // As a plug-in opens it: the viewer's history form with the condition
            var cond = new ImageJudgeSearchCondition { FromDate = new DateTime(2026, 11, 1), ToDate = new DateTime(2026, 11, 30, 23, 59, 0), McIdFilterEnabled = true };
            cond.SelectedMcIdList = new List<string> { "mc-001", "mc-002" };
            var form = HistoryDataSearchForm.Show(cond);
            form.BeginSearch();
            Assert.Equal(new[] { ("IJ-1", "PH-1"), ("IJ-2", "PH-2") }, form.Rows.Cast<ImageJudgeColumns>().Select(x => (x.Id, ((IPhotoColumns)x).PhotoId)).OrderBy(x => x).ToArray());
            form.Close();
        }

        [Fact]
        public void The_crane_inspection_context_menu_writes_the_inspection_as_a_PDF_page()
        {
            var form = SearchFromMenu(MessageType.CraneInspection, "mc-003");
            var row = form.Rows.Cast<CraneInspectionColumns>().First();
            var path = Path.Combine(Fx.Root, "crane.pdf");
            // Plays the user in the save dialog: the file's name, then Save
            var timer = new Timer { Interval = 300 };
            timer.Tick += (s, e) =>
            {
                var dlg = Application.OpenForms.OfType<Form>().FirstOrDefault(x => x.Modal && x.Visible && AllControls(x).OfType<ComboBox>().Any());
                if (dlg == null) return;
                timer.Stop();
                AllControls(dlg).OfType<ComboBox>().First(x => x.DropDownStyle == ComboBoxStyle.DropDown).Text = path;
                AllControls(dlg).OfType<Button>().First(x => x.DialogResult == DialogResult.OK || x.Text.Replace("&", "") == "Save").PerformClick();
            };
            timer.Start();
            var menu = form.CreateMenu(row);
            var items = (List<KmSelectFormItem<System.Action>>)typeof(HistoryDataMenu).GetMethod("MessageActions", BindingFlags.Instance | BindingFlags.NonPublic)
                .Invoke(menu, new object[] { MessageType.CraneInspection });
            items.Single(x => x.Name == Program.ResStr.Get("HistoryDataMenu", 52)).Value();
            timer.Stop();
            form.Close();

            // One A4 page holding the drawn page as an image
            var pdf = System.Text.Encoding.ASCII.GetString(File.ReadAllBytes(path));
            Assert.StartsWith("%PDF", pdf);
            Assert.Contains("/Type/Pages/Count 1", pdf);
            Assert.Contains("/MediaBox[0 0 595 842]", pdf);
            Assert.Contains("/Subtype/Image", pdf);
        }

        static IEnumerable<Control> AllControls(Control c) => c.Controls.Cast<Control>().SelectMany(x => new[] { x }.Concat(AllControls(x)));
    }
}
