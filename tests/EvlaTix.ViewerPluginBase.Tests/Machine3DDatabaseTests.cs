using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Plugin;
using EvlaTix.Machine3DDatabase;
using EvlaTix.Machine3DDatabase.Forms;
using GalleVio;
using KmcServer;
using Moq;
using OfficeOpenXml;
using Ralvero.Valvario.KMC;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>The machines' 3D model plug-in, against the stand-in server started here on 127.0.0.1</summary>
    [Collection("Viewer")]
    public class Machine3DDatabaseTests : IDisposable
    {
        readonly string DataDir = Path.Combine(Path.GetTempPath(), "m3d-" + Guid.NewGuid().ToString("N"));
        readonly System.ServiceModel.ServiceHost Host;
        readonly WebService Service = new WebService();
        readonly List<Form> Opened = new List<Form>();

        public Machine3DDatabaseTests()
        {
            CopyDir(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SampleData"), DataDir);
            var listener = new TcpListener(IPAddress.Loopback, 0);
            listener.Start();
            var address = "http://127.0.0.1:" + ((IPEndPoint)listener.LocalEndpoint).Port;
            listener.Stop();
            Host = KmcServer.Program.Open(address, new DataStore(DataDir));
            Service.Init("admin", "admin123", address);
            var mcs = new MachineInfos { Service = Service };
            mcs.Refresh(false);
            var viewer = new Mock<IViewer>();
            viewer.Setup(x => x.Service).Returns(Service);
            viewer.Setup(x => x.ServerInfo).Returns(Service.ServerInfo);
            viewer.Setup(x => x.MachineInfos).Returns(mcs);
            viewer.Setup(x => x.DocPath).Returns(DataDir);
            viewer.Setup(x => x.TempPath).Returns(DataDir);
            viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(Opened.Add);
            KMVL.Program.Viewer = viewer.Object;
        }

        public void Dispose()
        {
            Opened.ForEach(x => x.Dispose());
            KMVL.Program.Viewer = null;
            Service.Dispose();
            Host.Close();
            Directory.Delete(DataDir, true);
        }

        static void CopyDir(string from, string to)
        {
            Directory.CreateDirectory(to);
            foreach (var f in Directory.GetFiles(from)) File.Copy(f, Path.Combine(to, Path.GetFileName(f)));
            foreach (var d in Directory.GetDirectories(from)) CopyDir(d, Path.Combine(to, Path.GetFileName(d)));
        }

        Machine3DForm OpenFromMenu()
        {
            new ViewerPlugin().GetMenuItems().Single(x => x.MenuId == ViewerPlugin.MenuId).Action();
            return Opened.OfType<Machine3DForm>().Single();
        }

        /// <summary>Runs act while playing the user: a save dialog gets the path savePath; a message box is read and closed</summary>
        static List<string> PlayDialogs(Action act, string savePath = null)
        {
            var messages = new List<string>();
            var timer = new Timer { Interval = 200 };
            timer.Tick += (s, e) =>
            {
                foreach (var form in Application.OpenForms.OfType<Form>().Where(x => x.Visible).ToList())
                {
                    if (form is Ralvero.Common.UI.IMsgBoxForm box)
                    {
                        messages.Add(string.Join("\n", form.Controls.OfType<Label>().Select(x => x.Text)));
                        box.ClickFirstButton();
                    }
                    else if (form.GetType().FullName.Contains("CommonDialog") && savePath != null)
                    {
                        AllControls(form).OfType<ComboBox>().First(x => x.DropDownStyle == ComboBoxStyle.DropDown).Text = savePath;
                        AllControls(form).OfType<Button>().First(x => x.Text.Replace("&", "") == "Save").PerformClick();
                        savePath = null;
                    }
                }
            };
            timer.Start();
            try { act(); }
            finally { timer.Stop(); }
            return messages;
        }

        static IEnumerable<Control> AllControls(Control c) => c.Controls.Cast<Control>().SelectMany(x => new[] { x }.Concat(AllControls(x)));

        [Fact]
        public void The_menu_item_opens_the_list_of_machines_with_their_model_files_and_the_filter_narrows_it()
        {
            using (var form = OpenFromMenu())
            {
                Assert.Equal("Welder1.ROBO", form.Models.Single(x => x.McId == "mc-003").FileName);
                Assert.Equal("MC-2.step", form.Models.Single(x => x.McId == "mc-002").FileName);
                form.FilterText = "welder";
                Assert.Equal("mc-003", form.FilteredMachines.Single().McId);
            }
        }

        [Fact]
        public void Download_saves_the_selected_machines_model_as_the_server_holds_it()
        {
            var target = Path.Combine(DataDir, "saved.ROBO");
            using (var form = OpenFromMenu())
            {
                form.Select("mc-003");
                PlayDialogs(form.Download, target);
            }
            Assert.Equal(File.ReadAllBytes(Path.Combine(DataDir, "machine3d", "Welder1.ROBO")), File.ReadAllBytes(target));
        }

        [Fact]
        public void Selecting_a_machine_previews_its_robot_model_as_binary_stl_with_its_parts_moved_by_their_matrices()
        {
            using (var form = OpenFromMenu())
            {
                form.Select("mc-003");
                var stl = form.PreviewData;
                // a box (12), a triangle and four indexed triangles; the hidden part has none
                Assert.Equal(17u, BitConverter.ToUInt32(stl, 80));
                Assert.Equal(84 + 17 * 50, stl.Length);
                // the column's first triangle, moved by (150, 100, 200)
                var corner = 84 + 12 * 50 + 12;
                Assert.Equal(new[] { 150f, 100f, 200f }, Enumerable.Range(0, 3).Select(i => BitConverter.ToSingle(stl, corner + i * 4)));
            }
        }

        [Fact]
        public void The_excel_output_lists_each_machine_with_its_model()
        {
            var target = Path.Combine(DataDir, "list.xlsx");
            using (var form = OpenFromMenu())
                PlayDialogs(() => new Machine3DExcel(form.Machines, form.Models).Write(form), target);
            using (var book = new ExcelPackage(new FileInfo(target)))
            {
                var sheet = book.Workbook.Worksheets["ModelFile"];
                var row = Enumerable.Range(2, sheet.Dimension.End.Row - 1).Single(r => sheet.Cells[r, 6].Text == "Welder 1");
                Assert.Equal("P", sheet.Cells[row, 11].Text);
                Assert.Equal("Welder1.ROBO", sheet.Cells[row, 12].Text);
            }
        }

        [Fact]
        public void Downloading_a_machine_without_a_model_says_so()
        {
            var messages = PlayDialogs(() => new ViewerPlugin().DownloadMc3DData("mc-004"));
            Assert.Contains(messages, x => x.Contains("The machine has no 3D data."));
        }
    }
}
