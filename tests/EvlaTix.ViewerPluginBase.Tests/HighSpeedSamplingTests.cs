using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.HighSpeedSamplingPlugin;
using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase.FuncArgses;
using Moq;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The high-speed sampling settings (022): the list its menu item opens, and the viewer's hook that opens it
    /// for a machine, from the rows of high_speed_sampling_settings.csv (mc-001: "Feed axis 2 kHz" of 12/05,
    /// "Spindle load 1 kHz" of 12/02)
    /// </summary>
    [Collection("Viewer")]
    public class HighSpeedSamplingTests : PluginJobTest
    {
        public HighSpeedSamplingTests()
        {
            var mcs = new MachineInfos { Service = Service };
            mcs.Refresh(false);
            Viewer.Setup(x => x.GetMachineInfos(false)).Returns(mcs);
            Viewer.Setup(x => x.ServerInfo).Returns(Service.ServerInfo);
            Viewer.Setup(x => x.IMainForm.ActivateMdiChild<MainForm>()).Returns(false);
        }

        public override void Dispose()
        {
            ViewerPlugin.Config.McIds = new List<string>();
            base.Dispose();
        }

        static List<string[]> Rows(Form f) => Named<DataGridView>(f, "dgv").Rows.Cast<DataGridViewRow>()
            .Select(r => r.Cells.Cast<DataGridViewCell>().Select(x => x.Value?.ToString() ?? "").ToArray()).ToList();

        static void WaitFor(Func<bool> done)
        {
            var until = DateTime.Now.AddSeconds(5);
            while (!done() && DateTime.Now < until) { Application.DoEvents(); System.Threading.Thread.Sleep(20); }
        }

        [Fact]
        public void The_menu_item_lists_the_settings_of_the_chosen_machines_newest_first()
        {
            ViewerPlugin.Config.McIds = new List<string> { "mc-001" };
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { f.ShowDialog(); f.Dispose(); });
            var item = new ViewerPlugin().GetMenuItems().Single();
            Assert.Equal("High-Speed Sampling Settings", item.Text);
            List<string[]> rows = null;
            Play(() => item.Action(), (Is<MainForm>(), f =>
            {
                WaitFor(() => Rows(f).Count > 1);
                rows = Rows(f);
                f.Close();
            }));

            Assert.Equal(new[] { "Feed axis 2 kHz", "Spindle load 1 kHz" }, rows.Select(x => x[1]));
            Assert.Equal(new[] { "MC-1 Vertical center", "Feed axis 2 kHz", "26/12/05 14:00", "P-20", "Finish", "2000", "", "○" }, rows[0]);
        }

        [Fact]
        public void The_viewers_hook_opens_the_list_with_the_machine_of_its_process()
        {
            MainForm form = null;
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { form = (MainForm)f; f.Show(); });
            try
            {
                new ViewerPlugin().ShowHighSamplingConfigForm(new OpenHighSamplingMeasConfig { McId = "mc-001", ProcessBeginDate = new DateTime(2026, 12, 5, 14, 0, 0) });
                WaitFor(() => Rows(form).Count > 1);
                Assert.Equal(new[] { "mc-001" }, ViewerPlugin.Config.McIds);
                Assert.Equal(new[] { "Feed axis 2 kHz", "Spindle load 1 kHz" }, Rows(form).Select(x => x[1]));
            }
            finally
            {
                form?.Close();
                form?.Dispose();
            }
        }
    }
}
