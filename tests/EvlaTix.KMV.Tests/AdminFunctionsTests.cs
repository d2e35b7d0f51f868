using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMV.AdminFuncs;
using EvlaTix.KMV.Forms;
using Xunit;

namespace EvlaTix.KMV.Tests
{
    public class AdminFunctionsTests : IClassFixture<ServerFixture>
    {
        readonly ServerFixture Fx;

        public AdminFunctionsTests(ServerFixture fx)
        {
            Fx = fx;
        }

        static IEnumerable<Control> All(Control c) => c.Controls.Cast<Control>().SelectMany(x => new[] { x }.Concat(All(x)));

        [Fact]
        public void The_machinery_information_item_asks_the_administrator_password_and_shows_the_servers_machines()
        {
            Fx.Start();
            List<string> shown = null;
            var answered = false;
            // Plays the user: the administrator password, then the machinery dialog read and closed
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
                var form = Application.OpenForms.OfType<McInfoViewDialogForm>().FirstOrDefault(x => x.Visible);
                if (form != null)
                {
                    shown = ((DataGridView)form.Controls.Find("grdMcInfo", true).Single()).Rows.Cast<DataGridViewRow>().Select(x => (string)x.Cells[0].Value).ToList();
                    form.Close();
                }
            };
            timer.Start();
            // (no progress windows: they open on threads of their own)
            Ralvero.Common.Data.Skin.ProgressDisable(() => new MenuForm().GetMenuItems().Single(x => x.MenuId == "AdminFunctionMachineryInfo").Action());
            timer.Stop();

            // The company's machines of machines.csv, the disabled one too
            Assert.Equal(new[] { "mc-001", "mc-002", "mc-003", "mc-004", "mc-005" }, shown);
        }
    }
}
