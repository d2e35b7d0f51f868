using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.Serialization;
using System.Windows.Forms;
using EvlaTix.KMV.AdminFuncs;
using EvlaTix.KMV.Forms;
using GalleVio;
using Xunit;

namespace EvlaTix.KMV.Tests
{
    public class AdminEditTests : IClassFixture<ServerFixture>
    {
        readonly ServerFixture Fx;

        public AdminEditTests(ServerFixture fx)
        {
            Fx = fx;
        }

        static IEnumerable<Control> All(Control c) => c.Controls.Cast<Control>().SelectMany(x => new[] { x }.Concat(All(x)));

        static T Find<T>(Form form, string name) where T : Control => (T)form.Controls.Find(name, true).Single();

        /// <summary>Runs the administrator menu item, answering the administrator password, and plays the user on its dialog</summary>
        void Run<TForm>(string menuId, Action<TForm> play) where TForm : Form
        {
            var answered = false;
            Exception error = null;
            var timer = new Timer { Interval = 200 };
            timer.Tick += (s, e) =>
            {
                var box = Application.OpenForms.OfType<Form>().FirstOrDefault(x => x.Visible && x.GetType().Name == "InputBoxForm");
                if (box != null && !answered)
                {
                    answered = true;
                    All(box).OfType<TextBox>().First().Text = "admin123";
                    All(box).OfType<Button>().First(x => x.Text == "OK").PerformClick();
                    return;
                }
                var form = Application.OpenForms.OfType<TForm>().FirstOrDefault(x => x.Visible);
                if (form == null) return;
                timer.Stop();
                try { play(form); }
                catch (Exception ex) { error = ex; form.Close(); }
            };
            timer.Start();
            // (no progress windows: they open on threads of their own)
            Ralvero.Common.Data.Skin.ProgressDisable(() => new MenuForm().GetMenuItems().Single(x => x.MenuId == menuId).Action());
            timer.Stop();
            if (error != null) throw error;
        }

        [Fact]
        public void The_administrator_account_item_edits_the_servers_record_and_saves_a_changed_mail_address()
        {
            Fx.Start();
            string shownMail = null, shownUnit = null;
            Run<AdminEditForm>("AdminFunctionAdministrator", form =>
            {
                var mail = Find<TextBox>(form, "txtMailAddresses");
                shownMail = mail.Text;
                shownUnit = Find<ComboBox>(form, "cboLengthUnit").Text;
                // The user types a second address and leaves the box for OK
                mail.Focus();
                mail.Text = shownMail + ", boss@sample-works.example";
                var ok = Find<Button>(form, "btnOk");
                ok.Focus();
                ok.PerformClick();
            });

            Assert.Equal("admin@sample-works.example", shownMail);
            Assert.Equal("mm", shownUnit);
            List<AdminInfo> saved;
            using (var stream = File.OpenRead(Path.Combine(Fx.Root, "server", "admins.xml")))
                saved = (List<AdminInfo>)new DataContractSerializer(typeof(List<AdminInfo>)).ReadObject(stream);
            var admin = saved.Single(x => x.CompanyName == "Sample Works");
            Assert.Equal(new[] { "admin@sample-works.example", "boss@sample-works.example" }, admin.MailAddresses);
            // What the dialog did not edit stays
            Assert.Equal("mes-events", admin.MesEventHubName);
        }

        [Fact]
        public void The_pc_authentication_list_shows_the_servers_approved_pcs()
        {
            Fx.Start();
            List<string> rows = null;
            Run<PcAuthenticationsEditForm>("AdminFunctionPcAuthentication", form =>
            {
                rows = All(form).OfType<DataGridView>().Single().Rows.Cast<DataGridViewRow>()
                    .Select(x => x.Cells[0].Value + "/" + x.Cells[1].Value + "/" + x.Cells[3].Value).ToList();
                form.Close();
            });

            Assert.Equal(new[] { "LINE-A-PANEL/operator/Sample Works" }, rows);
        }
    }
}
