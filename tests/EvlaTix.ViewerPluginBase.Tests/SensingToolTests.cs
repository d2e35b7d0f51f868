using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Plugin;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMLib.Work;
using EvlaTix.SensingToolPlugin;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;
using Moq;
using Ralvero.Common.UI;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The sensing-tool settings (023): the list its menu item opens and its delete, from the rows of
    /// sensing_tool_settings.csv; the edit wizard's steps (its form holds a WPF step bar, which Mono cannot
    /// load) followed through EditSeq on the recorded cut of mc-001 at 2026/11/20 09:00 (block 1 tool 1, block 2 tool 2)
    /// </summary>
    [Collection("Viewer")]
    public class SensingToolTests : PluginJobTest
    {
        static readonly DateTime Cut = new DateTime(2026, 11, 20, 9, 0, 0);

        public SensingToolTests() : base(dir =>
        {
            // The only setting: block 1 of O2000 with tool 1, as the edit saves it
            var span = new PrgSpan { PrgName = "O2000", BlockNo = 1, BeginDate = Cut, EndDate = Cut.AddSeconds(30) };
            var detail = new SensingToolDetail
            {
                Id = "st-1", McId = "mc-001", Name = "Rough end mill", ToolNo = 1, MainPrgNo = "2000", ProcessStartTime = Cut,
                ProgramDetails = { new ProgramDetail(new List<PrgSpan> { span }, new List<PrgSpan> { span }, "O2000") },
            };
            var file = Path.Combine(dir, "sensing_tool_settings.csv");
            File.WriteAllText(file, File.ReadAllLines(file)[0] + "\n" +
                "st-1,Japan,Sample Works,Nagoya,B1,Line A,MC-1 Vertical center,mc-001,2026-12-01T10:00:00,Rough end mill,P-20,Finish,2000,1,True,"
                + Convert.ToBase64String(detail.ToConfigBytes()) + "\n");
        })
        {
            var mcs = new MachineInfos { Service = Service };
            mcs.Refresh(false);
            Viewer.Setup(x => x.GetMachineInfos(false)).Returns(mcs);
            Viewer.Setup(x => x.GetMachineInfo(It.IsAny<string>())).Returns<string>(id => mcs.First(x => x.McId == id));
            Viewer.Setup(x => x.ServerInfo).Returns(Service.ServerInfo);
            Viewer.Setup(x => x.ConfigGraphItem()).Returns(new List<CutResultGraphDisplayItem>());
            Viewer.Setup(x => x.IMainForm.ActivateMdiChild<MainForm>()).Returns(false);
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { f.ShowDialog(); f.Dispose(); });
            PluginHost.Service = Service;
            PluginHost.Cache = new FileCache(Path.Combine(DataDir, "cache"));
            ViewerPlugin.Config.McIds = new List<string> { "mc-001" };
        }

        public override void Dispose()
        {
            ViewerPlugin.Config.McIds = new List<string>();
            PluginHost.Service = null;
            PluginHost.Cache = null;
            base.Dispose();
        }

        List<SensingToolSetting> Stored() => Service.SearchSensingToolSettings(new SearchSensingToolSettingArgs("mc-001"));

        static void WaitFor(Func<bool> done)
        {
            var until = DateTime.Now.AddSeconds(5);
            while (!done() && DateTime.Now < until) { Application.DoEvents(); System.Threading.Thread.Sleep(20); }
        }

        static DataGridView Grid(Form f) => Named<DataGridView>(f, "dgv");

        static System.Action OpenByMenu()
        {
            var item = new ViewerPlugin().GetMenuItems().Single();
            Assert.Equal("Sensing Tool Settings", item.Text);
            return () => item.Action();
        }

        /// <summary>The edit's sequence after its process step: a new setting on the recorded cut</summary>
        EditSeq ProcessChosen()
        {
            var seq = new EditSeq();
            seq.Create();
            var mc = Viewer.Object.GetMachineInfo("mc-001");
            seq.EditItem.McId = mc.McId;
            seq.EditItem.ProcessStartTime = Cut;
            Assert.True(seq.SetCutResult(Cut, mc));
            return seq;
        }

        [Fact]
        public void The_menu_item_lists_the_settings_of_the_chosen_machines_and_details_the_selected_one()
        {
            string[] row = null;
            var detail = "";
            Play(OpenByMenu(), (Is<MainForm>(), f =>
            {
                WaitFor(() => Grid(f).RowCount > 0);
                var r = Grid(f).Rows.Cast<DataGridViewRow>().Single();
                row = r.Cells.Cast<DataGridViewCell>().Select(x => x.Value?.ToString()).ToArray();
                r.Selected = true;
                detail = Named<MarkdownView>(f, "markDown").Text;
                f.Close();
            }));

            Assert.Equal(new[] { "MC-1 Vertical center", "Rough end mill", "P-20", "Finish", "2000", "1" }, row.Where(x => x != "" && !x.Contains("/")).Take(6));
            Assert.Contains("O2000: blocks 1", detail);
        }

        [Fact]
        public void The_edit_saves_the_chosen_blocks_with_their_tool_and_the_setting_is_read_back()
        {
            var seq = ProcessChosen();
            var block2 = seq.CurrentCutResult.TargetPathResult.PrgSpans.Single(x => x.BlockNo == 2);
            seq.PathSelectSeq.SelectedSpans = new Dictionary<int, List<PrgSpan>> { [0] = new List<PrgSpan> { block2 } };
            Assert.True(seq.PathSelectSeq.CheckCondition());
            seq.EditItem.Name = "Drill D8";
            seq.EditItem.ValidateAll();
            var toast = "";
            Play(seq.EndEdit, (Is<Toast>(), t => { toast = ((Toast)t).Message; t.Close(); }));

            Assert.Equal("The setting was saved.", toast);

            Assert.False(seq.IsEditing);
            var saved = Stored().Single(x => x.SettingName == "Drill D8");
            Assert.Equal(("MC-1 Vertical center", "2", true), (saved.EquipmentName, saved.ToolNoStr, saved.IsEnabled));
            var prgDetail = saved.Detail.ProgramDetails.Single();
            Assert.Equal(new[] { 2 }, prgDetail.SelectedSpans.Select(x => x.BlockNo));
            Assert.Equal(new[] { 1, 2 }, prgDetail.VerifiedPrgRowNoSet["O2000"]);
            Assert.Equal("O2000", saved.Detail.PrgCodes.Keys.Single());
        }

        [Fact]
        public void Blocks_of_two_tools_are_refused_with_their_message()
        {
            var seq = ProcessChosen();
            var message = "";
            var ok = true;
            Play(() =>
            {
                seq.PathSelectSeq.SelectedSpans = new Dictionary<int, List<PrgSpan>> { [0] = seq.CurrentCutResult.TargetPathResult.PrgSpans.ToList() };
                ok = seq.PathSelectSeq.CheckCondition();
            }, (IsMessage, box => { message = MessageOf(box); box.Close(); }));

            Assert.False(ok);
            Assert.Contains("two or more tools", message);
            Assert.Empty(seq.EditItem.ProgramDetails);
        }

        [Fact]
        public void Delete_asks_then_removes_the_selected_setting_from_the_list_and_the_server()
        {
            var question = "";
            var toast = "";
            var rowsAfter = -1;
            Play(OpenByMenu(),
                (Is<MainForm>(), f =>
                {
                    WaitFor(() => Grid(f).RowCount > 0);
                    Grid(f).Rows[0].Selected = true;
                    Click(f, "btnDelete");
                }),
                (IsMessage, box => { question = MessageOf(box); ((IMsgBoxForm)box).ClickFirstButton(); }),
                (Is<Toast>(), t =>
                {
                    toast = ((Toast)t).Message;
                    t.Close();
                    var f = Application.OpenForms.OfType<MainForm>().Single();
                    WaitFor(() => Grid(f).RowCount == 0);
                    rowsAfter = Grid(f).RowCount;
                    f.Close();
                }));

            Assert.Contains("Rough end mill", question);
            Assert.Equal("The setting was deleted.", toast);
            Assert.Equal(0, rowsAfter);
            Assert.Empty(Stored());
        }
    }
}
