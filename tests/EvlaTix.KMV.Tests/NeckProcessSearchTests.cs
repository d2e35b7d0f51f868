using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMV.Forms;
using GalleVio.AzureDb;
using Steema.TeeChart.Styles;
using Xunit;

namespace EvlaTix.KMV.Tests
{
    /// <summary>The neck process search: the menu's item opens NeckProcessSearchForm, which charts and lists the stand-in's process ends of one part number</summary>
    public class NeckProcessSearchTests : IClassFixture<ServerFixture>
    {
        readonly ServerFixture Fx;

        public NeckProcessSearchTests(ServerFixture fx)
        {
            Fx = fx;
        }

        static T Find<T>(Control form, string name) where T : Control => (T)form.Controls.Find(name, true).Single();

        static void Pump(Func<bool> until)
        {
            var end = DateTime.Now.AddSeconds(20);
            while (!until() && DateTime.Now < end) Application.DoEvents();
        }

        [Fact]
        public void The_neck_process_search_charts_and_lists_the_processes_of_the_part_number_in_the_period()
        {
            Fx.Start();
            HistoryDataSearchTests.ShowMainForm();
            Program.MenuNeckProcessConfig.TargetPartsNo = "P-10";
            Program.MenuNeckProcessConfig.BeginDate = new DateTime(2026, 11, 1);
            Program.MenuNeckProcessConfig.EndDate = new DateTime(2026, 12, 31);
            new MenuForm().GetMenuItems().Single(x => x.MenuId == NeckProcessSearchForm.GetMenuId()).Action();
            var form = Application.OpenForms.OfType<NeckProcessSearchForm>().Last();
            var graph = Find<Ralvero.Common.UI.TChartEx>(form, "graph");
            Pump(() => graph.Series.Count > 0 && form.Enabled);
            var grid = Find<DataGridView>(form, "dgvCuttingCondition");
            Find<Button>(form, "btnRefleshGraph").PerformClick();
            Pump(() => grid.DataSource is List<ProcessEnd> rows && rows.Count > 0 && graph.Series.Count == 2);

            // P-10's process ends of the period (the other parts left out): Finish once (360 s), Rough twice (300 s, 360 s)
            Assert.Equal(new[] { "W-1002", "W-1003", "W-1001" }, ((List<ProcessEnd>)grid.DataSource).Select(x => x.WorkId).ToArray());
            var bars = (ErrorBar)graph.Series[0];
            Assert.Equal(new[] { "Finish", "Rough" }, Enumerable.Range(0, bars.Count).Select(i => bars.Labels[i]).ToArray());
            Assert.Equal(new[] { 360d, 330d }, bars.YValues.ToArray());
            Assert.Equal(new[] { 0d, 30d }, bars.ErrorValues.ToArray());
            Assert.Equal(-30d, ((Error)graph.Series[1]).ErrorValues[1]);
            form.Close();
        }

        [Fact]
        public void A_double_click_on_a_row_of_a_machine_outside_the_machine_list_opens_nothing()
        {
            Fx.Start();
            HistoryDataSearchTests.ShowMainForm();
            // P-30 is made on mc-003 alone, a welder, which the form's machine list (machine tools) leaves out
            Program.MenuNeckProcessConfig.TargetPartsNo = "P-30";
            Program.MenuNeckProcessConfig.BeginDate = new DateTime(2026, 11, 1);
            Program.MenuNeckProcessConfig.EndDate = new DateTime(2026, 12, 31);
            new MenuForm().GetMenuItems().Single(x => x.MenuId == NeckProcessSearchForm.GetMenuId()).Action();
            var form = Application.OpenForms.OfType<NeckProcessSearchForm>().Last();
            var graph = Find<Ralvero.Common.UI.TChartEx>(form, "graph");
            Pump(() => graph.Series.Count > 0 && form.Enabled);
            var grid = Find<DataGridView>(form, "dgvCuttingCondition");
            Assert.False(Find<CheckBox>(form, "chkNcSearch").Checked);
            Find<Button>(form, "btnRefleshGraph").PerformClick();
            Pump(() => grid.DataSource is List<ProcessEnd> rows && rows.Count > 0);
            Assert.Equal("mc-003", ((List<ProcessEnd>)grid.DataSource).Single().McId);

            typeof(DataGridView).GetMethod("OnCellMouseDoubleClick", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance)
                .Invoke(grid, new object[] { new DataGridViewCellMouseEventArgs(0, 0, 0, 0, new MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)) });

            Assert.Empty(Application.OpenForms.OfType<CutResultForm>());
            form.Close();
        }
    }
}
