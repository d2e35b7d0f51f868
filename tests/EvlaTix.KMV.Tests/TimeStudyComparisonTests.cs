using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.CutResults;
using EvlaTix.KMV.Forms;
using Xunit;

namespace EvlaTix.KMV.Tests
{
    /// <summary>The cut result's «compare with the design» item: each tool's measured time beside the plan file's</summary>
    public class TimeStudyComparisonTests : IClassFixture<ServerFixture>
    {
        readonly ServerFixture Fx;

        public TimeStudyComparisonTests(ServerFixture fx)
        {
            Fx = fx;
        }

        static T Field<T>(object o, string name) => (T)o.GetType().GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(o);

        [Fact]
        public void The_cut_results_tools_are_compared_with_the_plan_file()
        {
            Fx.Start();
            HistoryDataSearchTests.ShowMainForm();
            new MenuForm().GetMenuItems().Single(x => x.MenuId == "ProcessData").Action();
            var form = Application.OpenForms.OfType<CutResultForm>().Last();
            Application.DoEvents();
            var ctrl = Field<CutResultSearchCtrl>(form, "ctrlSearch");
            var mcs = Field<ComboBox>(ctrl, "cmbMc");
            mcs.SelectedIndex = mcs.Items.Cast<MachineInfo>().ToList().FindIndex(x => x.McId == "mc-001");
            Field<DateTimePicker>(ctrl, "dtpBegin").Value = new DateTime(2026, 11, 2, 8, 0, 0);
            Field<Button>(ctrl, "btnSearch").PerformClick();
            Application.DoEvents();

            var plan = Path.Combine(Path.GetTempPath(), $"plan-{Guid.NewGuid():N}.tsv");
            File.WriteAllLines(plan, new[] { "Tool\tSeconds", "T1\t120", "T2\t200" });
            string[][] rows = null;
            var timer = new Timer { Interval = 200 };
            timer.Tick += (s, e) =>
            {
                var cmp = Application.OpenForms.OfType<TimeStudyComparisonForm>().FirstOrDefault(x => x.Visible);
                if (cmp == null) return;
                timer.Stop();
                cmp.LoadPlan(plan);
                rows = ((DataGridView)cmp.Controls.Find("dgvTools", true).Single()).Rows.Cast<DataGridViewRow>()
                    .Select(r => r.Cells.Cast<DataGridViewCell>().Select(c => c.Value?.ToString()).ToArray()).ToArray();
                cmp.Close();
            };
            timer.Start();
            Field<ToolStripMenuItem>(form, "tsmCompareTimeStudies").PerformClick();
            timer.Stop();

            // the file's two tools, 150 s each (08:00:00-08:02:30, 08:02:30-08:05:00), against the plan's 120 s and 200 s
            Assert.Equal(new[] { "T1", "150.0", "120.0", "30.0" }, rows[0]);
            Assert.Equal(new[] { "T2", "150.0", "200.0", "-50.0" }, rows[1]);
            Assert.Equal(new[] { TimeStudyComparisonForm.ResStr(7), "300.0", "320.0", "-20.0" }, rows[2]);
            form.Close();
        }
    }
}
