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
    }
}
