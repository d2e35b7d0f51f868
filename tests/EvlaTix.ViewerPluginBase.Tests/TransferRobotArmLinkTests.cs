using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.TransferRobotArmLinkPlugin;
using GalleVio.ServiceArgses;
using GalleVio.TransferRobots;
using Moq;
using Ralvero.Common.UI;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The transfer robot link settings (part 019): the transfer robot tr-01 (added to the stand-in's machines here) and
    /// its link "Cell A link" to mc-001 and mc-002 of transfer_links.tsv, its state of transfer_states.tsv
    /// </summary>
    [Collection("Viewer")]
    public class TransferRobotArmLinkTests : PluginJobTest
    {
        public TransferRobotArmLinkTests() : base(dir => File.AppendAllLines(Path.Combine(dir, "machines.csv"), new[]
        {
            "tr-01,Transfer robot 1,Japan,Sample Works,Nagoya,B1,Line A,搬送ロボット,TransferRobot,false",
        }))
        {
            Viewer.Setup(x => x.ServerInfo).Returns(() => Service.ServerInfo);
            Viewer.Setup(x => x.DbManager.GetMcList(true, true, false, false, false)).Returns(() => Service.GetMcInfos().ToMachineInfos());
            Viewer.Setup(x => x.IMainForm.ActivateMdiChild<MainForm>()).Returns(false);
            // The settings window is an MDI child in the viewer; here it is shown modal until the test closes it
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { f.ShowDialog(); f.Dispose(); });
        }

        static System.Action OpenByMenu()
        {
            var item = new TransferRobotArmLinkPlugin.ViewerPlugin().GetMenuItems().Single();
            Assert.Equal("Transfer robot link", item.Text);
            return () => item.Action();
        }

        static DataGridView Grid(Form f) => Named<DataGridView>(Named<Control>(f, "ctrlConfigList"), "dgv");

        static bool Listed(Form f) => f is MainForm && Grid(f).Rows.Count > 0;

        static List<string> Row(Form f, params string[] columns) =>
            columns.Select(c => Grid(f).Rows[0].Cells[c].FormattedValue?.ToString()).ToList();

        static void SelectFirst(Form f)
        {
            Grid(f).ClearSelection();
            Grid(f).Rows[0].Selected = true;
        }

        [Fact]
        public void The_menu_item_opens_the_list_of_the_servers_links_with_their_robot_and_machines()
        {
            List<string> row = null;
            Play(OpenByMenu(), (Listed, f => { row = Row(f, "clmConfigName", "clmRobotName", "clmConnectMcCount", "clmFactory"); f.Close(); }));

            Assert.Equal(new[] { "Cell A link", "Transfer robot 1", "2", "Nagoya" }, row);
        }

        [Fact]
        public void Disabling_a_link_saves_it_and_the_list_reads_it_back()
        {
            string before = null, after = null, asked = null;
            Play(OpenByMenu(),
                (Listed, f => { before = Row(f, "clmConfigEnabled")[0]; SelectFirst(f); Click(f, "btnConfigEnable"); }),
                (IsMessage, f => { asked = MessageOf(f); ((IMsgBoxForm)f).ClickFirstButton(); }),
                (f => Listed(f) && Row(f, "clmConfigEnabled")[0] != before, f => { after = Row(f, "clmConfigEnabled")[0]; f.Close(); }));

            var stored = Service.SearchTransferLinkInfo(new SearchTransferLinkInfoArgs { McIds = new List<string> { "tr-01" } }).Single();
            Assert.False(stored.IsEnabled);
            Assert.False(stored.GetConfig().IsEnabled);
            Assert.Equal("Cell A link", stored.GetConfig().InfoName);
            Assert.NotEqual(before, after);
            Assert.Equal("Do you want to disable the link \"Cell A link\"?", asked.Trim());
        }

        [Fact]
        public void A_robot_action_from_the_robot_control_is_sent_to_the_robots_logger()
        {
            string robot = null, title = null;
            Play(OpenByMenu(),
                (Listed, f => { SelectFirst(f); Click(f, "btnRobotControl"); }),
                (Is<RobotControlForm>(), f => { (robot, title) = (Named<Label>(f, "lblName").Text, f.Text); Click(f, "btnLinkDisable"); }),
                (IsMessage, f => ((IMsgBoxForm)f).ClickFirstButton()),
                (Is<RobotControlForm>(), f => f.Close()),
                (Is<MainForm>(), f => f.Close()));

            Assert.Equal(("Transfer robot 1", "Transfer robot control"), (robot, title));
            var sent = File.ReadAllLines(Path.Combine(DataDir, "transfer_robot_actions.csv")).Single().Split(',');
            Assert.Equal(("tr-01", "admin"), (sent[1], sent[3]));
            Assert.Equal(TransferRobotControlType.LinkDisable, (TransferRobotControlType)System.Enum.Parse(typeof(TransferRobotControlType), sent[2]));
        }

        [Fact]
        public void The_robot_control_opens_for_a_robot_of_which_the_server_has_no_state_yet()
        {
            var states = Path.Combine(DataDir, "transfer_states.tsv");
            File.WriteAllLines(states, File.ReadAllLines(states).Take(1));
            string robot = null;
            Play(OpenByMenu(),
                (Listed, f => { SelectFirst(f); Click(f, "btnRobotControl"); }),
                (Is<RobotControlForm>(), f => { robot = Named<Label>(f, "lblName").Text; f.Close(); }),
                (Is<MainForm>(), f => f.Close()));

            Assert.Equal("Transfer robot 1", robot);
        }
    }
}
