using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.DataSearchs;
using EvlaTix.KMVL.KaizenApps;
using EvlaTix.McImproveMatrixPlugin;
using EvlaTix.McImproveMatrixPlugin.Forms;
using Moq;
using OfficeOpenXml;
using Ralvero.Common.UI;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The machining improvement matrix (part 056): the monthly rows of cycle_time_history.csv of mc-001 and mc-002
    /// (Sep. to Nov. 2026), newest month first, each value drawn as a bar against the largest of its column
    /// </summary>
    [Collection("Viewer")]
    public class McImproveMatrixTests : PluginJobTest
    {
        KaizenCondition kaizen;

        public McImproveMatrixTests()
        {
            var mcs = new MachineInfos { Service = Service };
            mcs.Refresh(false);
            Viewer.Setup(x => x.MachineInfos).Returns(mcs);
            Viewer.Setup(x => x.ServerInfo).Returns(Service.ServerInfo);
            Viewer.Setup(x => x.DocPath).Returns(DataDir);
            Viewer.Setup(x => x.OpenKaizenForm(It.IsAny<KaizenCondition>())).Callback<KaizenCondition>(x => kaizen = x);
            // The matrix is an MDI child in the viewer; here it is shown modal until the test closes it
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { f.ShowDialog(); f.Dispose(); });
            ViewerPlugin.Config.SearchCondition.TargetMcIdList = new List<string> { "mc-001", "mc-002" };
        }

        public override void Dispose()
        {
            ViewerPlugin.Config.CopyFrom(new Config());
            base.Dispose();
        }

        static System.Action OpenByMenu()
        {
            var item = new ViewerPlugin().GetMenuItems().Single();
            Assert.Equal("Machining improvement matrix", item.Text);
            return () => item.Action();
        }

        static Func<Form, bool> Drawn => f => f is DataForm && Named<DataGridView>(f, "dgv").Rows.Count > 0;

        static List<string> Column(Form f, string name) =>
            Named<DataGridView>(f, "dgv").Rows.Cast<DataGridViewRow>().Select(r => r.Cells[name].FormattedValue.ToString()).ToList();

        [Fact]
        public void The_menu_item_opens_the_matrix_of_the_machines_months_newest_first()
        {
            List<string> months = null, programs = null, machines = null, loadEq = null, tapFast = null, chipFrag = null;
            Play(OpenByMenu(), (Drawn, f =>
            {
                (months, programs, machines) = (Column(f, "clmAggDate"), Column(f, "clmProgram"), Column(f, "clmMc"));
                (loadEq, tapFast, chipFrag) = (Column(f, "clmLoadEqSum"), Column(f, "clmTapFastRewindSum"), Column(f, "clmChipFragPrgCount"));
                f.Close();
            }));

            Assert.Equal(new[] { "2026/11", "2026/11", "2026/10", "2026/10", "2026/10", "2026/09" }, months);
            Assert.Equal(new[] { "O3000", "O3100", "O1000", "O2000", "O3000", "O1000" }, programs);
            Assert.Equal(new[] { "MC-2 Horizontal center", "MC-1 Vertical center" }, machines.Distinct());
            // O2000 is load-equalized already (its count 2) and its tap fast rewind has no value (-99999)
            Assert.Equal(new[] { "50.0", "Applied" }, loadEq.Skip(2).Take(2));
            Assert.Equal("☓", tapFast[3]);
            // the chip fragmentation programs: a count shows a circle, none a cross, an unknown (-1) nothing
            Assert.Equal(new[] { "○", "×", "○", "×", "", "○" }, chipFrag);
        }

        [Fact]
        public void Excel_output_writes_the_matrix_rows()
        {
            Play(OpenByMenu(),
                (Drawn, f => Named<Button>(f, "btnOutToExcel").PerformClick()),
                (f => f.GetType().FullName.Contains("CommonDialog"), f => Find<Button>(f).First(x => x.Text.Replace("&", "") == "Save").PerformClick()),
                (Is<DataForm>(), f =>
                {
                    // the toast saying it is written goes with the screen
                    foreach (var toast in Application.OpenForms.OfType<Toast>().ToList()) toast.Close();
                    f.Close();
                }));

            using (var book = new ExcelPackage(new FileInfo(Directory.GetFiles(DataDir, "McImproveMatrix_*.xlsx").Single())))
            {
                var sheet = book.Workbook.Worksheets.First();
                var headers = Enumerable.Range(1, sheet.Dimension.End.Column).Select(c => sheet.Cells[1, c].Text).ToList();
                Assert.Equal(7, sheet.Dimension.End.Row);
                Assert.Equal("O2000", sheet.Cells[5, headers.IndexOf("Program") + 1].Text);
                Assert.Equal(300d, sheet.Cells[5, headers.IndexOf("Production load\n[min/month]") + 1].Value);
            }
        }

        [Fact]
        public void A_potentials_double_click_opens_the_Kaizen_app_on_its_machine_month_and_process()
        {
            Play(OpenByMenu(), (Drawn, f =>
            {
                var dgv = Named<DataGridView>(f, "dgv");
                dgv.GetType().GetMethod("OnCellDoubleClick", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance)
                    .Invoke(dgv, new object[] { new DataGridViewCellEventArgs(dgv.Columns["clmChipRemovePauseSum"].Index, 0) });
                f.Close();
            }));

            Assert.Equal(("mc-002", new DateTime(2026, 11, 1), KaizenStepType.OperationSituation, GraphDataType.PauseTime, true),
                (kaizen.McId, kaizen.TargetDate, kaizen.StepType, kaizen.TargetDataType, kaizen.PauseReasonFilterEnabled));
            Assert.Equal(("Rough", "O3000", "P-20"), (kaizen.ProcessInfo.ProcessName, kaizen.ProcessInfo.PrgName, kaizen.ProcessInfo.PartsNum));
        }

        [Fact]
        public void The_data_search_gives_the_matrix_cells_and_refuses_a_period_ending_before_its_start()
        {
            using (var seq = new ViewerPlugin().NewDataSearchSeq(DataSearchType.McImprove))
            {
                var args = (GalleVio.ServiceArgses.SearchCycleTimeHistoryArgs)seq.Config;
                (args.TargetMcIdList, args.SearchStart, args.SearchEnd) = (new List<string> { "mc-002" }, new DateTime(2026, 1, 1), new DateTime(2026, 12, 1));
                seq.ValidateAll();
                var cells = seq.CreateData();
                var program = cells.Single(x => x.Row == 1 && (string)x.Value == "Program").Col;
                Assert.Equal(new[] { "O3000", "O3100", "O3000" }, cells.Where(x => x.Col == program && x.Row > 1).OrderBy(x => x.Row).Select(x => x.Value));

                args.SearchStart = new DateTime(2027, 1, 1);
                var error = Assert.ThrowsAny<Exception>(() => seq.CreateData());
                Assert.Contains("The search period is invalid", error.Message);
            }
        }
    }
}
