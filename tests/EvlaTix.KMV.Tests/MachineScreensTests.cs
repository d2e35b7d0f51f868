using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMV.DataAttributes;
using EvlaTix.KMV.Forms;
using EvlaTix.KMV.ProcessSupplements;
using Xunit;

namespace EvlaTix.KMV.Tests
{
    /// <summary>The viewer's machine screens against the stand-in server</summary>
    public class MachineScreensTests : IClassFixture<ServerFixture>
    {
        readonly ServerFixture Fx;

        public MachineScreensTests(ServerFixture fx)
        {
            Fx = fx;
        }

        static T Find<T>(Control form, string name) where T : Control => (T)form.Controls.Find(name, true).Single();

        [Fact]
        public void The_machine_information_lists_the_machines_and_a_welder_edited_in_its_row_menu_is_stored()
        {
            Fx.Start();
            HistoryDataSearchTests.ShowMainForm();
            Ralvero.Common.Data.Skin.ProgressDisable(() => new MenuForm().GetMenuItems().Single(x => x.MenuId == "McInfoView").Action());
            var form = Application.OpenForms.OfType<McInfoViewForm>().Last();
            Application.DoEvents();
            var grid = form.Controls.Find("dgv", true).OfType<DataGridView>().Single();
            var rows = grid.Rows.Cast<DataGridViewRow>().ToList();
            // The enabled machines of the company, with their details
            Assert.Equal(new[] { "mc-001", "mc-002", "mc-003", "mc-005" }, rows.Select(x => (string)x.Cells["McId"].Value));
            Assert.Equal("Welder 1", rows[2].Cells["Name"].Value);
            Assert.Equal("Line W", rows[2].Cells["LineName"].Value);

            // Plays the user in the welder dialog: an empty wire name gives its message, then a new one is taken
            string refused = null;
            var okShown = false;
            var timer = new Timer { Interval = 100 };
            timer.Tick += (s, e) =>
            {
                var dialog = Application.OpenForms.OfType<WelderInfoEditForm>().FirstOrDefault(x => x.Visible);
                if (dialog == null) return;
                timer.Stop();
                // The dialog opens at its size: its OK lies within it
                var ok = Find<Button>(dialog, "btnOk");
                okShown = ok.Width > 0 && dialog.ClientRectangle.Contains(dialog.RectangleToClient(ok.RectangleToScreen(ok.ClientRectangle)));
                Assert.Equal("YM-26", Find<TextBox>(dialog, "txtWireName").Text);
                Find<TextBox>(dialog, "txtWireName").Text = "";
                try { Find<Button>(dialog, "btnOk").PerformClick(); }
                catch (Exception ex) { refused = ex.Message; }
                Find<TextBox>(dialog, "txtWireName").Text = "YM-28";
                Find<Button>(dialog, "btnOk").PerformClick();
            };
            timer.Start();
            grid.CurrentCell = rows[2].Cells[0];
            Ralvero.Common.Data.Skin.ProgressDisable(() => grid.ContextMenuStrip.Items["mnuWelder"].PerformClick());
            timer.Dispose();
            form.Close();

            Assert.True(okShown);
            Assert.Contains(GalleVio.PipeApp.ResStr.Get("MachineInfoKey", 2), refused);
            var stored = Program.Service.GetAllMcInfosAndFullAccessMcIds().myCompany.Single(x => x.McId == "mc-003");
            Assert.Equal(("YM-28", "DP-400", "TR-350"), (stored.WireName, stored.WeldingPowerSupply, stored.TorchName));
        }

        [Fact]
        public void A_process_supplement_file_attached_on_the_server_is_listed_and_written_under_the_machine_and_start()
        {
            Fx.Start();
            var begin = new DateTime(2026, 11, 2, 8, 0, 0);
            var mc = KMLib.MachineInfo.FromInfoKey(Program.Service.GetAllMcInfosAndFullAccessMcIds().myCompany.Single(x => x.McId == "mc-001"));
            // The file the logger attached to mc-001's process (the data folder's files/mc-001/20261102/Cut_20261102_080000/Supplement/)
            Assert.Equal(new[] { "measurement.csv" }, ProcessSupplement.GetFiles("mc-001", begin).Select(x => x.Name));
            Assert.False(ProcessSupplement.GetExist("mc-001", begin.AddHours(1)));

            var dir = System.IO.Directory.CreateDirectory(System.IO.Path.Combine(Fx.Root, "supplements"));
            // The summary message of the output closed as the user would
            var timer = new Timer { Interval = 100 };
            timer.Tick += (s, e) => Application.OpenForms.OfType<Form>().Where(x => x.Visible && x.Modal).ToList().ForEach(x => x.Close());
            timer.Start();
            Ralvero.Common.Data.Skin.ProgressDisable(() => new ProcessSupplementFiles().Output(dir, new List<(KMLib.MachineInfo, DateTime)> { (mc, begin) }));
            timer.Dispose();

            var written = dir.GetFiles().Single();
            Assert.Equal("MC-1 Vertical center_20261102_080000000_measurement.csv", written.Name);
            Assert.Contains("Bore diameter,25.012", System.IO.File.ReadAllText(written.FullName));
        }

        static IEnumerable<Control> All(Control c) => c.Controls.Cast<Control>().SelectMany(x => new[] { x }.Concat(All(x)));

        [Fact]
        public void Data_attribution_adds_an_attribute_that_the_stand_in_stores_and_refuses_an_empty_name()
        {
            Fx.Start();
            string refused = null;
            var step = 0;
            // Plays the user: the administrator password (unless still kept), «Add», OK with no name (its message), then a name and a comment
            var timer = new Timer { Interval = 150 };
            timer.Tick += (s, e) =>
            {
                var open = Application.OpenForms.OfType<Form>().Where(x => x.Visible).ToList();
                var box = open.FirstOrDefault(x => x.GetType().Name == "InputBoxForm");
                var message = open.FirstOrDefault(x => x.GetType().Name == "MsgBoxForm");
                var edit = open.OfType<DataAttributeEditForm>().FirstOrDefault();
                var list = open.OfType<DataAttributeForm>().FirstOrDefault();
                if (box != null && step == 0)
                {
                    step = 1;
                    All(box).OfType<TextBox>().First().Text = "admin123";
                    All(box).OfType<Button>().First(x => x.Text == "OK").PerformClick();
                }
                else if (message != null)
                {
                    refused = string.Join(" ", All(message).OfType<Label>().Select(x => x.Text));
                    message.Close();
                }
                else if (edit != null && step == 2)
                {
                    step = 3;
                    edit.BeginInvoke(new Action(() => Find<Button>(edit, "btnOk").PerformClick()));
                }
                else if (edit != null && step == 3 && refused != null)
                {
                    step = 4;
                    Find<Button>(edit, "btnAdd").PerformClick();
                    Find<DataGridView>(edit, "dgv")[0, 0].Value = "SHOPC";
                    var name = Find<TextBox>(edit, "txtAttributeName");
                    name.Text = "ShopC";
                    typeof(Control).GetMethod("OnValidated", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).Invoke(name, new object[] { EventArgs.Empty });
                    edit.BeginInvoke(new Action(() => Find<Button>(edit, "btnOk").PerformClick()));
                }
                else if (list != null && step <= 1)
                {
                    step = 2;
                    list.BeginInvoke(new Action(() => Find<Button>(list, "btnAdd").PerformClick()));
                }
                else if (list != null && step == 4)
                {
                    step = 5;
                    list.Close();
                }
            };
            timer.Start();
            Ralvero.Common.Data.Skin.ProgressDisable(() => new MenuForm().GetMenuItems().Single(x => x.MenuId.EndsWith("DataAttribution")).Action());
            timer.Dispose();

            Assert.Equal(Program.ResStr.Get("DataAttributeEditForm", 3), refused);
            var stored = Program.Service.GetDataAttributeInfos().Single(x => x.Name == "ShopC");
            Assert.Equal(("SHOPC", "Sample Works", true), (stored.CommentInfos.Single().Comment, stored.CreateCompany, stored.IsMyAttribute));
        }
    }
}