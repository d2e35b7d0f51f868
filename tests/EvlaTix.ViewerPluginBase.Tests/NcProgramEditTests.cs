using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Work;
using EvlaTix.NcProgramEditPlugin;
using EvlaTix.NcProgramEditPlugin.Forms;
using GalleVio;
using Moq;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>The NC program editor (part 057): its menu item and the process result menu's entry</summary>
    [Collection("Viewer")]
    public class NcProgramEditTests : PluginJobTest
    {
        public NcProgramEditTests()
        {
            Viewer.Setup(x => x.ServerInfo).Returns(Service.ServerInfo);
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { f.ShowDialog(); f.Dispose(); });
        }

        [Fact]
        public void The_menu_item_opens_the_editor_with_no_cut_and_its_search()
        {
            var item = new ViewerPlugin().GetMenuItems().Single();
            Assert.Equal("NC program editor", item.Text);
            bool? mainEnabled = null;
            Play(() => item.Action(), (Is<EditForm>(), f =>
            {
                // the cut is read 0.5 s after the form is shown: no cut disables the editor's panel
                var until = System.DateTime.Now.AddSeconds(5);
                while (Named<Panel>(f, "pnlMain").Enabled && System.DateTime.Now < until) { Application.DoEvents(); System.Threading.Thread.Sleep(20); }
                mainEnabled = Named<Panel>(f, "pnlMain").Enabled;
                f.Close();
            }));
            // no cut yet: the editor waits for a search
            Assert.False(mainEnabled);
        }

        [Fact]
        public void The_process_result_menu_offers_the_editor_for_a_process_machine_only()
        {
            var plugin = new ViewerPlugin();
            Assert.Equal(new[] { "NC program editor" }, plugin.GetProcessResultMenuItem(MachineMajorType.Process, new CutResult()).Select(x => x.Text));
            Assert.Empty(plugin.GetProcessResultMenuItem(MachineMajorType.MachiningCenter, new CutResult()));
        }
    }
}
