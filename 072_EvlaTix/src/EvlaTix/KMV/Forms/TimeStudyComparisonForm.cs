using System;
using System.Drawing;
using System.Windows.Forms;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Work;

namespace EvlaTix.KMV.Forms
{
    /// <summary>
    /// The cut result's comparison with the process design (time study): each tool's measured time beside
    /// its planned time (a plan file loaded by «Load the plan»), their difference, and the totals
    /// </summary>
    public class TimeStudyComparisonForm : Form
    {
        public TimeStudyComparison Comparison { get; }

        private readonly DataGridView dgvTools = new() { Dock = DockStyle.Fill, Name = "dgvTools", ReadOnly = true, AllowUserToAddRows = false, RowHeadersVisible = false, AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill };
        private readonly KmButton btnLoadPlan = new() { Dock = DockStyle.Bottom, Height = 36, Name = "btnLoadPlan" };

        public TimeStudyComparisonForm(ICutResult res, int pathNo)
        {
            Comparison = new TimeStudyComparison(res, pathNo);
            Text = ResStr(1);
            Size = new Size(600, 400);
            StartPosition = FormStartPosition.CenterParent;
            btnLoadPlan.Text = ResStr(6);
            dgvTools.Columns.Add("Tool", ResStr(2));
            dgvTools.Columns.Add("Measured", ResStr(3));
            dgvTools.Columns.Add("Plan", ResStr(4));
            dgvTools.Columns.Add("Difference", ResStr(5));
            Controls.Add(dgvTools);
            Controls.Add(btnLoadPlan);
            btnLoadPlan.Click += (s, e) => Ralvero.Common.Data.Skin.ExceptionMsg(() =>
            {
                using var dlg = new OpenFileDialog { Filter = ResStr(8) };
                if (dlg.ShowDialog(this) == DialogResult.OK)
                    LoadPlan(dlg.FileName);
            });
            Draw();
        }

        /// <summary>Reads the plan file and shows it beside the measured times</summary>
        public void LoadPlan(string planFilePath)
        {
            Comparison.LoadPlan(planFilePath);
            Draw();
        }

        private void Draw()
        {
            dgvTools.Rows.Clear();
            foreach (var tool in Comparison.Measured)
            {
                var plan = Comparison.PlanOf(tool.Key).SumTime;
                dgvTools.Rows.Add($"T{tool.Key}", tool.Value.SumTime.ToString("0.0"), plan.ToString("0.0"), (tool.Value.SumTime - plan).ToString("0.0"));
            }
            dgvTools.Rows.Add(ResStr(7), Comparison.SumMeasured().ToString("0.0"), Comparison.SumPlan().ToString("0.0"), (Comparison.SumMeasured() - Comparison.SumPlan()).ToString("0.0"));
        }

        internal static string ResStr(int no) => Program.ResStr.Get(nameof(TimeStudyComparisonForm), no);
    }
}
