using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMV.Forms;
using Xunit;

namespace EvlaTix.KMV.Tests
{
    public class ConfigDialogTests : IClassFixture<ServerFixture>
    {
        readonly ServerFixture Fx;

        public ConfigDialogTests(ServerFixture fx)
        {
            Fx = fx;
        }

        [Fact]
        public void The_config_menu_item_opens_the_dialog_that_shows_the_settings_and_writes_a_changed_value_back()
        {
            Fx.Start();
            Program.EditedConfig.App.UserMailAddress = "taro@example.com";
            string shownMail = null;
            // Plays the user: in the dialog a changed name and OK, then the saved notice closed
            var timer = new Timer { Interval = 200 };
            timer.Tick += (s, e) =>
            {
                var form = Application.OpenForms.OfType<ConfigForm>().FirstOrDefault(x => x.Visible);
                if (form != null && shownMail == null)
                {
                    shownMail = form.Controls.Find("ctl13", true).Single().Text;
                    form.Controls.Find("ctl7", true).Single().Text = "Taro Test";
                    form.ValidateChildren();
                    ((Button)form.Controls.Find("btnOk", true).Single()).PerformClick();
                    return;
                }
                foreach (var box in Application.OpenForms.OfType<Form>().Where(x => x.Modal && x is not ConfigForm).ToList())
                    box.Close();
            };
            timer.Start();
            new MenuForm().GetMenuItems().Single(x => x.MenuId == "Config").Action();
            timer.Stop();

            Assert.Equal("taro@example.com", shownMail);
            Program.Term();
            var next = new Config();
            Assert.True(next.Read());
            Assert.Equal("Taro Test", next.App.PersonalName);
        }

        [Fact]
        public void Cancel_with_changes_asks_and_yes_closes_the_dialog()
        {
            Fx.Start();
            Program.EditedConfig.App.PersonalName = "Before";
            bool asked = false, answered = false;
            int ticks = 0;
            // Plays the user: a changed name, Cancel, then Yes to the question whether to drop the changes
            var timer = new Timer { Interval = 200 };
            timer.Tick += (s, e) =>
            {
                // Still open 10 s on: closed, so the test fails instead of hanging
                if (++ticks > 50) foreach (var f in Application.OpenForms.OfType<ConfigForm>().ToList()) f.Dispose();
                var box = Application.OpenForms.OfType<Form>().FirstOrDefault(x => x is Ralvero.Common.UI.IMsgBoxForm && x.Visible);
                if (box != null)
                {
                    answered = true;
                    AllControls(box).OfType<Button>().First(b => b.Tag is Ralvero.Common.UI.MsgBoxButtons t && t == Ralvero.Common.UI.MsgBoxButtons.Yes).PerformClick();
                    return;
                }
                var form = Application.OpenForms.OfType<ConfigForm>().FirstOrDefault(x => x.Visible);
                if (form != null && !asked)
                {
                    form.Controls.Find("ctl7", true).Single().Text = "After";
                    form.ValidateChildren();
                    // Clicked after this tick returns: the question's modal loop must not run inside the tick
                    var cancel = (Button)form.Controls.Find("btnCancel", true).Single();
                    form.BeginInvoke(new System.Action(cancel.PerformClick));
                    asked = true;
                }
            };
            timer.Start();
            new MenuForm().GetMenuItems().Single(x => x.MenuId == "Config").Action();
            timer.Stop();

            Assert.True(answered);
            // The dialog closed on Yes, not on the guard
            Assert.True(ticks <= 50, "the dialog stayed open after Yes");
        }

        [Fact]
        public void Ok_with_a_bad_mail_address_shows_the_error_and_the_dialog_stays_open()
        {
            Fx.Start();
            string shown = null;
            bool openBehind = false, clicked = false;
            int ticks = 0;
            // Plays the user: a bad mail address and OK, then the error box read and closed, then the dialog cancelled
            var timer = new Timer { Interval = 200 };
            timer.Tick += (s, e) =>
            {
                var form = Application.OpenForms.OfType<ConfigForm>().FirstOrDefault(x => x.Visible);
                if (++ticks > 50 || (shown != null && form != null)) { if (form != null) form.DialogResult = DialogResult.Cancel; return; }
                var box = Application.OpenForms.OfType<Form>().FirstOrDefault(x => x is Ralvero.Common.UI.IMsgBoxForm && x.Visible);
                if (box != null)
                {
                    shown = string.Join(" ", AllControls(box).Select(x => x.Text));
                    openBehind = form != null;
                    box.Close();
                    return;
                }
                if (form != null && !clicked)
                {
                    form.Controls.Find("ctl13", true).Single().Text = "not an address";
                    form.ValidateChildren();
                    clicked = true;
                    // Clicked after this tick returns; its error goes where the window's message handling hands it
                    var ok = (Button)form.Controls.Find("btnOk", true).Single();
                    form.BeginInvoke(new System.Action(() =>
                    {
                        try { ok.PerformClick(); }
                        catch (System.Exception ex) { Application.OnThreadException(ex); }
                    }));
                }
            };
            timer.Start();
            new MenuForm().GetMenuItems().Single(x => x.MenuId == "Config").Action();
            timer.Stop();

            Assert.NotNull(shown);
            Assert.True(openBehind, "the settings dialog closed with the error");
        }

        [Fact]
        public void The_language_setting_is_applied_at_the_next_start()
        {
            foreach (var (language, res, text) in new[] { ("ja-JP", "JP", "設定"), ("en-US", "EN", "Settings") })
            {
                Fx.Start();
                Program.EditedConfig.App.Language = language;
                Program.Term();
                Fx.Start();
                Assert.Equal(res, Ralvero.Common.ResString.Language);
                Assert.Equal(text, new MenuForm().GetMenuItems().Single(x => x.MenuId == "Config").Text);
            }
        }

        static System.Collections.Generic.IEnumerable<Control> AllControls(Control c) =>
            c.Controls.Cast<Control>().SelectMany(x => new[] { x }.Concat(AllControls(x)));
    }
}
