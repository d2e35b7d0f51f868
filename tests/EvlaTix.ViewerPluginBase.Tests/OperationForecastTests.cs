using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.AppDashBoards;
using EvlaTix.OperationForecastPlugin;
using EvlaTix.OperationForecastPlugin.McProcessModelEdit;
using EvlaTix.OperationForecastPlugin.OperationForecast;
using GalleVio.ServiceArgses;
using Moq;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The operation forecast (part 047): its two menu items open the forecast of the chosen machines (where each stands
    /// in its process's machining model: time to the next stop, the stop's length and work, time to the next machining;
    /// the work schedule of today's process ends) and the machining model editor (a pause step's time fixed and reset),
    /// against the stand-in's mc_states.csv, mc_process_models.csv and machinery_schedules.csv
    /// </summary>
    [Collection("Viewer")]
    public class OperationForecastTests : PluginJobTest
    {
        readonly Form MainForm = new Form();

        public OperationForecastTests()
        {
            var mcs = new MachineInfos { Service = Service };
            mcs.Refresh(false);
            Viewer.Setup(x => x.MachineInfos).Returns(mcs);
            Viewer.Setup(x => x.MainForm).Returns(MainForm);
            Viewer.Setup(x => x.DocPath).Returns(DataDir);
            Viewer.Setup(x => x.Config.DeveloperDebug).Returns(true);
            // The screens are MDI children in the viewer; here each is shown modal until the test closes it
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { f.ShowDialog(); f.Dispose(); });
            // mc-001 cuts P-100 OP10: 6 minutes into the process when its current cut began 2 minutes ago
            File.WriteAllLines(Path.Combine(DataDir, "mc_states.csv"), new[] { "mc-001,Cut,P-100,OP10,O1000,6,2" });
            ViewerPlugin.Config.OperationForecast.McIds = new List<string> { "mc-001" };
        }

        public override void Dispose()
        {
            // A closed screen leaves its settings in the plug-in's shared config: back to the defaults for the next test
            ViewerPlugin.Config.OperationForecast.CopyFrom(new OperationForecastConfig());
            ViewerPlugin.Config.ModelEdit.CopyFrom(new ModelEditConfig());
            MainForm.Dispose();
            base.Dispose();
        }

        static System.Action OpenByMenu(int index, string text)
        {
            var item = new ViewerPlugin().GetMenuItems()[index];
            Assert.Equal(text, item.Text);
            return () => item.Action();
        }

        static void WaitFor(Func<bool> done)
        {
            var until = DateTime.Now.AddSeconds(10);
            while (!done() && DateTime.Now < until) { Application.DoEvents(); System.Threading.Thread.Sleep(10); }
        }

        /// <summary>The forecast row of the machine, once the server's states are drawn</summary>
        static McStateCtl Row(Form f)
        {
            WaitFor(() => Find<McStateCtl>(f).Any(x => x.DataContext != null));
            return Find<McStateCtl>(f).First(x => x.DataContext != null);
        }

        static string Text(Control c, string name) => Named<Label>(c, name).Text;

        [Fact]
        public void The_forecast_shows_the_next_stop_its_work_and_the_next_machining_from_the_model()
        {
            (string, string, string, string, string) shown = default;
            Play(OpenByMenu(0, "Interference and work order forecast"),
                (Is<OperationForecastForm>(), f =>
                {
                    Click(f, "btnRefresh");
                    var row = Row(f);
                    shown = (Text(row, "lblMcName"), Text(row, "lblTimeToNextStop"), Text(row, "lbWorkingTime"), Text(row, "lblNextProcessingTime"), Text(row, "lblPauseReason"));
                    f.Close();
                }));

            // steps of 5, 1 (measure), 10, 2 (chip removal), 15 minutes: 8 minutes in, the chip removal comes in 8 minutes,
            // takes 2, and the machining goes on in 10
            Assert.Equal(("MC-1 Vertical center", "8", "2", "10", "Chip removal"), shown);
        }
    }
}
