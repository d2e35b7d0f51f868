using System;
using System.IO;
using System.Linq;
using System.Threading;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.McDocumentPlugin;
using GalleVio.McDocuments;
using Moq;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>The machine manuals (part 042): opened by its menu item, with the documents of the picked machine per kind</summary>
    [Collection("Viewer")]
    public class McDocumentTests : PluginJobTest
    {
        readonly string DocDir = Path.Combine(Path.GetTempPath(), "vpb-doc-" + Guid.NewGuid().ToString("N"));

        public McDocumentTests()
        {
            var (mcs, mcIds) = Service.GetAllMcInfosAndFullAccessMcIds();
            Viewer.Setup(x => x.DbManager.GetAllMcInfosAndFullAccessMcIds(true, false)).Returns((mcs.ToMachineInfos(), mcIds));
            Viewer.Setup(x => x.Config.App.PersonalName).Returns("Admin Test");
            Viewer.Setup(x => x.DocPath).Returns(DocDir);
            // The manuals' window is an MDI child in the viewer; here it is shown modal until the test closes it, then disposed as a closed MDI child is
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { f.ShowDialog(); f.Dispose(); });
        }

        public override void Dispose()
        {
            base.Dispose();
            if (Directory.Exists(DocDir)) Directory.Delete(DocDir, true);
        }

        static System.Action OpenByMenu()
        {
            var item = new McDocumentPlugin.ViewerPlugin().GetMenuItems().Single();
            Assert.Equal("McDocumentPlugin", item.MenuId);
            return () => item.Action();
        }

        /// <summary>Picks the machine in the form's machine tree as the user clicks it</summary>
        static void PickMachine(Form form, string mcId)
        {
            var tree = Find<TreeView>(Named<Control>(form, "ctvMc")).Single();
            tree.SelectedNode = Nodes(tree.Nodes).First(x => (x.Tag as MachineInfo)?.McId == mcId);
        }

        static System.Collections.Generic.IEnumerable<TreeNode> Nodes(TreeNodeCollection nodes) =>
            nodes.Cast<TreeNode>().SelectMany(x => new[] { x }.Concat(Nodes(x.Nodes)));

        /// <summary>The view of one kind of document</summary>
        static Control View(Form form, McDocumentType type) =>
            Named<Control>(form, "pnlDocs").Controls.Cast<Control>().Single(x => Named<Label>(x, "lblType").Text == type.Name());

        static string[] Titles(Form form, McDocumentType type) =>
            Named<DataGridView>(View(form, type), "dgv").Rows.Cast<DataGridViewRow>().Select(x => x.Cells[0].Value.ToString()).ToArray();

        static void SelectDocument(Form form, McDocumentType type, string title)
        {
            var dgv = Named<DataGridView>(View(form, type), "dgv");
            dgv.Rows.Cast<DataGridViewRow>().Single(x => x.Cells[0].Value.ToString() == title).Selected = true;
        }

        /// <summary>Lets the window's work on other threads come back until done (at most 60 s)</summary>
        static void WaitFor(Func<bool> done)
        {
            var until = DateTime.Now.AddSeconds(60);
            while (!done() && DateTime.Now < until)
            {
                Application.DoEvents();
                Thread.Sleep(50);
            }
            Assert.True(done(), "not done in 60 s");
        }

        [Fact]
        public void The_menu_item_opens_the_manuals_and_a_picked_machine_shows_its_documents_per_kind()
        {
            string[] manuals = null, catalogs = null, drawings = null;
            string serialNo = null;
            Play(OpenByMenu(),
                (Is<Form>(), f =>
                {
                    PickMachine(f, "mc-001");
                    manuals = Titles(f, McDocumentType.Manual);
                    catalogs = Titles(f, McDocumentType.Catalog);
                    drawings = Titles(f, McDocumentType.ElectricalDrawing);
                    serialNo = Named<Control>(f, "lblMcName").Text;
                    f.Close();
                }));

            Assert.Equal(new[] { "MC-1 operation manual" }, manuals);
            Assert.Equal(new[] { "MC-1 catalog" }, catalogs);
            Assert.Empty(drawings);
            Assert.Contains("MC-1 Vertical center", serialNo);
        }

        [Fact]
        public void An_added_pdf_is_stored_for_the_machine_and_listed_under_its_kind()
        {
            // The dialog opens in the desktop folder (Mono asks about a missing one first)
            Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.Desktop));
            var pdf = Path.Combine(DataDir, "Wiring diagram.pdf");
            File.WriteAllText(pdf, "%PDF-1.4 wiring");
            string[] listed = null;
            Play(OpenByMenu(),
                (Is<Form>(), f => { PickMachine(f, "mc-002"); Click(View(f, McDocumentType.ElectricalDrawing), "btnAdd"); }),
                // the open dialog: the file's path typed over the offered name, then Open
                (f => Find<Button>(f).Any(b => b.Text.Replace("&", "") == "Open"), f =>
                {
                    Find<ComboBox>(f).Single(x => x.Text == "document.pdf").Text = pdf;
                    Find<Button>(f).First(b => b.Text.Replace("&", "") == "Open").PerformClick();
                }),
                (x => x.Name == "McDocumentForm", f =>
                {
                    WaitFor(() => Titles(f, McDocumentType.ElectricalDrawing).Length == 1);
                    listed = Titles(f, McDocumentType.ElectricalDrawing);
                    f.Close();
                }));

            Assert.Equal(new[] { "Wiring diagram" }, listed);
            var stored = Service.GetMcDocumentInfos("mc-002").Single(x => x.Type == McDocumentType.ElectricalDrawing);
            Assert.Equal(("Wiring diagram", "admin", "Admin Test"), (stored.Title, stored.CreaterId, stored.CreaterName));
            Assert.Equal("%PDF-1.4 wiring", System.Text.Encoding.ASCII.GetString(Service.GetMcDocument(stored.Id).ToArray()));
        }

        [Fact]
        public void Open_writes_the_document_to_the_download_folder_and_hands_it_to_the_desktops_opener()
        {
            var bin = Path.Combine(DocDir, "bin");
            var log = Path.Combine(DocDir, "opened.txt");
            Directory.CreateDirectory(bin);
            File.WriteAllText(Path.Combine(bin, "xdg-open"), "#!/bin/sh\necho \"$1\" >> '" + log + "'\n");
            System.Diagnostics.Process.Start("chmod", "+x " + Path.Combine(bin, "xdg-open")).WaitForExit();
            var path = Environment.GetEnvironmentVariable("PATH");
            Environment.SetEnvironmentVariable("PATH", bin + ":" + path);
            try
            {
                Play(OpenByMenu(),
                    (Is<Form>(), f =>
                    {
                        PickMachine(f, "mc-001");
                        SelectDocument(f, McDocumentType.Manual, "MC-1 operation manual");
                        Click(View(f, McDocumentType.Manual), "btnOpen");
                        WaitFor(() => File.Exists(log));
                        f.Close();
                    }));
            }
            finally
            {
                Environment.SetEnvironmentVariable("PATH", path);
            }

            var opened = File.ReadAllText(log).Trim();
            Assert.Equal(Path.Combine(DocDir, "MachineDocuments", "MC-1 operation manual.pdf"), opened);
            Assert.Contains("sample document doc-001", File.ReadAllText(opened));
        }

        [Fact]
        public void Delete_of_ones_own_document_asks_and_removes_it_on_the_server()
        {
            string asked = null;
            Play(OpenByMenu(),
                (Is<Form>(), f =>
                {
                    PickMachine(f, "mc-001");
                    SelectDocument(f, McDocumentType.Manual, "MC-1 operation manual");
                    Click(View(f, McDocumentType.Manual), "btnDelete");
                }),
                (IsMessage, f => { asked = MessageOf(f); ((Ralvero.Common.UI.IMsgBoxForm)f).ClickFirstButton(); }),
                (x => x.Name == "McDocumentForm", f => { WaitFor(() => Titles(f, McDocumentType.Manual).Length == 0); f.Close(); }));

            Assert.Contains("MC-1 operation manual", asked);
            Assert.Equal(new[] { "doc-002" }, Service.GetMcDocumentInfos("mc-001").Select(x => x.Id));
        }

        [Fact]
        public void Delete_of_a_document_another_user_added_is_refused_with_its_message()
        {
            string message = null;
            Play(OpenByMenu(),
                (Is<Form>(), f =>
                {
                    PickMachine(f, "mc-001");
                    SelectDocument(f, McDocumentType.Catalog, "MC-1 catalog");
                    Click(View(f, McDocumentType.Catalog), "btnDelete");
                }),
                (IsMessage, f => { message = MessageOf(f); ((Ralvero.Common.UI.IMsgBoxForm)f).ClickFirstButton(); }),
                (x => x.Name == "McDocumentForm", f => f.Close()));

            Assert.Contains("Only the user who added the document can delete it.", message);
            Assert.Equal(2, Service.GetMcDocumentInfos("mc-001").Count);
        }
    }
}
