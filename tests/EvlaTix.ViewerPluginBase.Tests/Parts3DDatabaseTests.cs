using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using devDept.Eyeshot.Entities;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Plugin;
using EvlaTix.Parts3DDatabase;
using EvlaTix.Parts3DDatabase.Forms;
using GalleVio;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.Enums;
using GalleVio.SqlServerModel;
using Moq;
using OfficeOpenXml;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>The parts' 3D database plug-in, from its menu item, against the stand-in server</summary>
    [Collection("Viewer")]
    public class Parts3DDatabaseTests : IDisposable
    {
        readonly StandInServer Server = new StandInServer();
        readonly List<Form> Opened = new List<Form>();

        public Parts3DDatabaseTests()
        {
            foreach (var f in Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SampleData", "parts3d"), "*", SearchOption.AllDirectories))
            {
                var to = Path.Combine(Server.DataDir, "parts3d", Path.GetFileName(Path.GetDirectoryName(f)), Path.GetFileName(f));
                Directory.CreateDirectory(Path.GetDirectoryName(to));
                File.Copy(f, to);
            }
            var db = new Mock<IViewerDbManager>();
            db.Setup(x => x.GetWorkMaterialList(It.IsAny<bool>())).Returns(() => Server.Service.GetAllWorkMaterial());
            db.Setup(x => x.GetMcList(It.IsAny<bool>(), It.IsAny<bool>(), It.IsAny<bool>(), It.IsAny<bool>(), It.IsAny<bool>())).Returns(new List<EvlaTix.KMLib.MachineInfo>());
            Server.Viewer.Setup(x => x.DbManager).Returns(db.Object);
            Server.Viewer.Setup(x => x.TempPath).Returns(Server.DataDir);
            Server.Viewer.Setup(x => x.DocPath).Returns(Server.DataDir);
            Server.Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(Opened.Add);
        }

        public void Dispose()
        {
            Opened.ForEach(x => x.Dispose());
            Server.Dispose();
        }

        static T Ctl<T>(Control form, string name) where T : Control => (T)form.Controls.Find(name, true).Single();

        static void Pump(Func<bool> until)
        {
            for (var i = 0; i < 200 && !until(); i++)
            {
                Application.DoEvents();
                System.Threading.Thread.Sleep(20);
            }
        }

        /// <summary>The main form from the plug-in's menu item, shown with its part numbers read</summary>
        Form OpenFromMenu()
        {
            new ViewerPlugin().GetMenuItems().Single(x => x.MenuId == ViewerPlugin.MenuId).Action();
            var form = Opened.Single();
            form.Show();
            Pump(() => Ctl<DataGridView>(form, "dgvPartsNames").RowCount > 0);
            return form;
        }

        static List<string> Cells(DataGridView dgv, string column) => dgv.Rows.Cast<DataGridViewRow>().Select(x => Convert.ToString(x.Cells[column].Value).Trim()).ToList();

        /// <summary>Selects the part number's row, and then its 3D file's row when one is named</summary>
        static void Select(Form form, string partsNum, string file = null)
        {
            var names = Ctl<DataGridView>(form, "dgvPartsNames");
            names.CurrentCell = names.Rows.Cast<DataGridViewRow>().Single(x => Convert.ToString(x.Cells["clmPartsName"].Value).Trim() == partsNum).Cells["clmPartsName"];
            Pump(() => Cells(Ctl<DataGridView>(form, "dgvDataList"), "clmName").Count > 0);
            if (file == null) return;
            var data = Ctl<DataGridView>(form, "dgvDataList");
            data.CurrentCell = data.Rows.Cast<DataGridViewRow>().Single(x => Convert.ToString(x.Cells["clmName"].Value) == file).Cells["clmName"];
            Pump(() => false == Application.OpenForms.OfType<Ralvero.Common.UI.ProgressForm>().Any());
        }

        /// <summary>Runs act while playing the user: each dialog of the part gets its turn in onDialog; a file dialog gets path; a message box is read and closed</summary>
        static List<string> PlayDialogs(Action act, Action<Form> onDialog = null, string path = null)
        {
            var messages = new List<string>();
            var done = new HashSet<Form>();
            var timer = new Timer { Interval = 200 };
            timer.Tick += (s, e) =>
            {
                foreach (var form in Application.OpenForms.OfType<Form>().Where(x => x.Visible).ToList())
                {
                    if (form is Ralvero.Common.UI.IMsgBoxForm box)
                    {
                        messages.Add(string.Join("\n", All(form).OfType<Label>().Select(x => x.Text)));
                        box.ClickFirstButton();
                    }
                    else if (form.GetType().FullName.Contains("CommonDialog") && path == "" )
                    {
                        // the folder picker, opened on the folder wanted
                        All(form).OfType<Button>().First(x => x.Text == "OK").PerformClick();
                        path = null;
                    }
                    else if (form.GetType().FullName.Contains("CommonDialog") && path != null)
                    {
                        All(form).OfType<ComboBox>().First(x => x.DropDownStyle == ComboBoxStyle.DropDown).Text = path;
                        All(form).OfType<Button>().First(x => x.Text.Replace("&", "") == "Save" || x.Text.Replace("&", "") == "Open").PerformClick();
                        path = null;
                    }
                    else if (onDialog != null && form.Modal && done.Add(form) && form.GetType().Namespace.StartsWith("EvlaTix.Parts3DDatabase"))
                        onDialog(form);
                }
            };
            timer.Start();
            try { act(); }
            finally { timer.Stop(); }
            return messages;
        }

        static IEnumerable<Control> All(Control c) => c.Controls.Cast<Control>().SelectMany(x => new[] { x }.Concat(All(x)));

        static void Click(Control form, string button) => typeof(Form).Assembly.GetType("System.Windows.Forms.Control")
            .GetMethod("OnClick", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(Ctl<Control>(form, button), new object[] { EventArgs.Empty });

        /// <summary>Types the text into the box and leaves it</summary>
        static void Type(Control form, string box, string text)
        {
            var ctl = Ctl<TextBox>(form, box);
            ctl.Text = text;
            typeof(Control).GetMethod("OnValidated", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(ctl, new object[] { EventArgs.Empty });
        }

        List<Parts3DData> Stored(string partsNum) => Server.Service.Get3DPartsDataListByPartsNums(new List<string> { partsNum });

        [Fact]
        public void The_menu_item_lists_the_part_numbers_by_owner_with_their_3D_files_and_the_filter_narrows_them()
        {
            var form = OpenFromMenu();
            var names = Ctl<DataGridView>(form, "dgvPartsNames");
            Assert.Equal(new[] { "P-10", "P-30", "Partner A", "P-50" }, Cells(names, "clmPartsName"));
            Select(form, "P-10");
            Assert.Equal(new[] { "P-10.step" }, Cells(Ctl<DataGridView>(form, "dgvDataList"), "clmName"));
            Ctl<TextBox>(form, "txtFilter").Text = "p3";
            Pump(() => names.RowCount == 1);
            Assert.Equal(new[] { "P-30" }, Cells(names, "clmPartsName"));
        }

        [Fact]
        public void Upload_stores_the_file_under_the_part_number_and_a_zip_without_an_obj_is_refused()
        {
            var form = OpenFromMenu();
            Select(form, "P-10");
            var step = Path.Combine(Server.DataDir, "P-10-rev2.step");
            File.Copy(Path.Combine(Server.DataDir, "parts3d", "P-10", "P-10.step"), step);
            var badZip = Path.Combine(Server.DataDir, "no-obj.zip");
            using (var zip = new Ionic.Zip.ZipFile()) { zip.AddEntry("readme.txt", "no model"); zip.Save(badZip); }

            var messages = new List<string>();
            PlayDialogs(() => Click(form, "btnUp"), dialog =>
            {
                var upload = (UploadForm)dialog;
                upload.UploadFile = badZip;
                upload.FileChanged = true;
                messages.AddRange(PlayDialogs(() => Click(upload, "btnUpload")));
                upload.DialogResult = DialogResult.Cancel;
            });
            Assert.Contains(messages, x => x.Contains("The zip holds no OBJ file."));

            PlayDialogs(() => Click(form, "btnUp"), dialog =>
            {
                var upload = (UploadForm)dialog;
                upload.UploadFile = step;
                upload.FileChanged = true;
                upload.FileTag = Parts3DDataTagType.ProcessedFigure;
                Click(upload, "btnUpload");
            });
            Assert.Equal(Parts3DDataTagType.ProcessedFigure, Stored("P-10").Single(x => x.FilePath == "P-10-rev2.step").NumTag);
            Assert.Equal(File.ReadAllBytes(step), File.ReadAllBytes(Path.Combine(Server.DataDir, "parts3d", "P-10", "P-10-rev2.step")));
        }

        [Fact]
        public void Machine_select_of_part_numbers_that_share_no_machine_says_so_and_offers_none()
        {
            var form = OpenFromMenu();
            Select(form, "P-10");
            var messages = new List<string>();
            var pickerOpened = false;
            PlayDialogs(() => Click(form, "btnUp"), dialog =>
            {
                var upload = (UploadForm)dialog;
                // P-10 is made on no machine, P-50 on mc-001 and mc-002: both checked in the part number list, then OK
                var seen = 0;
                var numbers = new Timer { Interval = 200 };
                numbers.Tick += (s, e) =>
                {
                    var list = Application.OpenForms.OfType<KMLib.Forms.KmListSelectForm<PartsNums>>().FirstOrDefault(x => x.Visible);
                    if (list == null || seen++ == 0) return;
                    numbers.Stop();
                    list.SetSelectedValues(list.Values.Where(x => x.PartsNum == "P-10" || x.PartsNum == "P-50"));
                    All(list).OfType<Button>().First(x => x.Text == "OK").PerformClick();
                };
                numbers.Start();
                Click(upload, "btnNoSelect");
                numbers.Stop();
                var picker = new Timer { Interval = 200 };
                picker.Tick += (s, e) =>
                {
                    foreach (var f in Application.OpenForms.OfType<Form>().Where(x => x.Visible && x.Modal && x != upload && !(x is Ralvero.Common.UI.IMsgBoxForm)).ToList())
                    {
                        pickerOpened = true;
                        f.DialogResult = DialogResult.Cancel;
                    }
                };
                picker.Start();
                try { messages.AddRange(PlayDialogs(() => Click(upload, "btnMcSelect"))); }
                finally { picker.Stop(); }
                upload.DialogResult = DialogResult.Cancel;
            });
            Assert.False(pickerOpened);
            Assert.Contains(messages, x => x.Contains("The part numbers share no machine."));
        }

        [Fact]
        public void Download_writes_the_checked_files_into_the_chosen_folder()
        {
            var form = OpenFromMenu();
            Select(form, "P-30");
            var folder = Directory.CreateDirectory(Path.Combine(Server.DataDir, "dl")).FullName;
            Server.Viewer.Setup(x => x.DocPath).Returns(folder);
            PlayDialogs(() => Click(form, "btnDownload"), dialog =>
            {
                var dl = (DownloadForm)dialog;
                dl.SelectedDlDataList.AddRange(dl.DisplayDataList);
                PlayDialogs(() => Click(dl, "btnDl"), path: "");
                dl.Close();
            });
            Assert.Equal(File.ReadAllBytes(Path.Combine(Server.DataDir, "parts3d", "P-30", "P-30.zip")), File.ReadAllBytes(Path.Combine(folder, "P-30.zip")));
        }

        [Fact]
        public void Edit_changes_the_selected_files_tag_and_delete_removes_it()
        {
            var form = OpenFromMenu();
            Select(form, "P-10", "P-10.step");
            PlayDialogs(() => Click(form, "btnEdit"), dialog =>
            {
                var upload = (UploadForm)dialog;
                upload.FileTag = Parts3DDataTagType.Material;
                Click(upload, "btnUpload");
            });
            Assert.Equal(Parts3DDataTagType.Material, Stored("P-10").Single().NumTag);

            Select(form, "P-10", "P-10.step");
            PlayDialogs(() => Click(form, "btnDelete"));
            Assert.Empty(Stored("P-10"));
        }

        [Fact]
        public void The_excel_output_lists_the_part_numbers_with_their_files_and_their_part_info()
        {
            var form = OpenFromMenu();
            var target = Path.Combine(Server.DataDir, "parts.xlsx");
            PlayDialogs(() => Click(form, "btnExcel"), path: target);
            using (var book = new ExcelPackage(new FileInfo(target)))
            {
                var text = book.Workbook.Worksheets.SelectMany(s => s.Cells.Select(c => c.Text)).ToList();
                Assert.Contains("P-10.step", text);
                Assert.Contains("P-30.zip", text);
                var info = book.Workbook.Worksheets["PartsInfos"];
                var row = Enumerable.Range(2, info.Dimension.End.Row - 1).Single(r => info.Cells[r, 1].Text == "P-10");
                Assert.Equal("BRACKET", info.Cells[row, 2].Text);
            }
        }

        [Fact]
        public void Part_info_edit_saves_the_upper_cased_name_and_refuses_a_sign_it_does_not_take()
        {
            var form = OpenFromMenu();
            Select(form, "P-30");
            var messages = new List<string>();
            PlayDialogs(() => Click(form, "btnEditPartsInfo"), dialog =>
            {
                Type(dialog, "txtPartsName", "cover #2");
                messages.AddRange(PlayDialogs(() => Click(dialog, "btnOk")));
                Type(dialog, "txtPartsName", "cover 2");
                Click(dialog, "btnOk");
            });
            Assert.Single(messages);
            Assert.Equal("COVER 2", Server.Service.GetPartsNumList().Single(x => x.PartsNum == "P-30").PartsName);
        }

        [Fact]
        public void Part_info_import_reads_the_workbook_and_saves_the_names_of_the_known_part_numbers()
        {
            var form = OpenFromMenu();
            var book = Path.Combine(Server.DataDir, "infos.xlsx");
            using (var package = new ExcelPackage())
            {
                var sheet = package.Workbook.Worksheets.Add("PartsInfos");
                sheet.Cells["A1:C1"].LoadFromArrays(new[] { new object[] { "PartNumber", "PartName", "Material" } });
                sheet.Cells["A2:C3"].LoadFromArrays(new[] { new object[] { "p-10", "Plate", "*" }, new object[] { "P-99", "UNKNOWN", "SS400" } });
                package.SaveAs(new FileInfo(book));
            }
            var import = Ctl<Control>(form, "btnPartsInfoImport");
            var messages = PlayDialogs(() =>
            {
                Click(form, "btnPartsInfoImport");
                Pump(() => import.Enabled);
            }, path: book);
            Assert.Equal("The part info is imported.", messages.Single());
            var stored = Server.Service.GetPartsNumList();
            Assert.Equal("Plate", stored.Single(x => x.PartsNum == "P-10").PartsName);
            Assert.Equal("S45C", stored.Single(x => x.PartsNum == "P-10").PartsMaterial);
            Assert.DoesNotContain(stored, x => x.PartsNum == "P-99");
        }

        [Fact]
        public void The_history_buttons_open_the_viewers_histories_of_the_part_number_on_its_machines_from_a_month_before_the_first()
        {
            var form = OpenFromMenu();
            Select(form, "P-50");
            ProcessEndSearchCondition end = null;
            ProcessStartSearchCondition start = null;
            Server.Viewer.Setup(x => x.ShowProcessEndHistoryForm(It.IsAny<ProcessEndSearchCondition>())).Callback<ProcessEndSearchCondition>(x => end = x);
            Server.Viewer.Setup(x => x.ShowProcessStartHistoryForm(It.IsAny<ProcessStartSearchCondition>())).Callback<ProcessStartSearchCondition>(x => start = x);
            Click(form, "btnProcessEnd");
            Click(form, "btnProcessStart");
            Assert.Equal(new DateTime(2026, 9, 5), end.FromDate);
            Assert.Equal(new DateTime(2026, 9, 5), start.FromDate);
            Assert.Equal(new[] { "mc-001", "mc-002" }, end.SelectedMcIdList);
            Assert.Equal(end.SelectedMcIdList, start.SelectedMcIdList);
            Assert.True(end.McIdFilterEnabled && start.McIdFilterEnabled);
            Assert.Equal(new[] { "P-50" }, end.SelectedWorkPartsNoList);
            Assert.Equal(new[] { "P-50" }, start.SelectedWorkPartsNoList);
        }

        [Fact]
        public void Bulk_registration_registers_each_file_under_its_name_and_reports_the_refused_ones()
        {
            var dir = Directory.CreateDirectory(Path.Combine(Server.DataDir, "bulk")).FullName;
            File.Copy(Path.Combine(Server.DataDir, "parts3d", "P-10", "P-10.step"), Path.Combine(dir, "P-70.step"));
            File.Copy(Path.Combine(Server.DataDir, "parts3d", "P-10", "P-10.step"), Path.Combine(dir, "P-10.step"));
            File.WriteAllText(Path.Combine(dir, "notes.txt"), "not a model");
            var service = new BulkRegisterService(dir);
            Assert.Equal(2, service.FilesCount);
            var results = service.Register(new DataAttributeInfo { ID = 0 });
            Assert.True(results.Single(x => x.FileName == "P-70.step").HasSuccess);
            Assert.Contains("already registered", results.Single(x => x.FileName == "P-10.step").Single().FailReason);
            Assert.Equal("P-70.step", Stored("P-70").Single().FilePath);
            Assert.Contains(Server.Service.GetPartsNumList(), x => x.PartsNum == "P-70");
        }

        [Fact]
        public void Selecting_a_file_previews_its_model_and_clipping_cuts_it()
        {
            var form = OpenFromMenu();
            Select(form, "P-10", "P-10.step");
            var view = Ctl<Km3DViewpointLayout>(form, "vpl3");
            Assert.Equal(12, view.Entities.OfType<Mesh>().Single().Triangles.Length);
            Ctl<CheckBox>(form, "chkClipEnabled").Checked = true;
            Assert.Equal(6, view.Entities.OfType<Mesh>().Single().Triangles.Length);
        }
    }
}
