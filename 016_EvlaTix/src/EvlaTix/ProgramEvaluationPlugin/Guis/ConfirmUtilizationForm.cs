using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using GalleVio;
using GalleVio.ProgramEvaluations;
using Ralvero.Common.Data;

namespace EvlaTix.ProgramEvaluationPlugin.Guis
{
    /// <summary>
    /// Confirms which welding features the machine can use: one row a scored feature, checked when usable. OK writes
    /// the unchecked ones into the feature settings given (their UnusableFeatures).
    /// </summary>
    internal class ConfirmUtilizationForm : KmDialogBase
    {
        static readonly EnumInfo<ProgramEvaluationFeature> Info = new EnumInfo<ProgramEvaluationFeature>(PipeApp.ResStr, nameof(ProgramEvaluationFeature));

        readonly DataGridView dgv = new DataGridView
        {
            Name = "dgv", Dock = DockStyle.Fill, AllowUserToAddRows = false, AllowUserToDeleteRows = false, RowHeadersVisible = false,
            AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill,
        };

        public ConfirmUtilizationForm(ProgramEvaluationFeatureConfig config, MachineInfo mc)
        {
            Text = ResStr(1);
            Width = 520;
            Height = 560;
            StartPosition = FormStartPosition.CenterParent;
            pnlMain.Controls.Add(dgv);
            pnlMain.Controls.Add(new Label { Dock = DockStyle.Top, Height = 40, Text = string.Format(ResStr(2), mc?.Name) });
            dgv.Columns.Add(new DataGridViewCheckBoxColumn { Name = "clmUsable", HeaderText = ResStr(3), FillWeight = 20 });
            dgv.Columns.Add(new DataGridViewTextBoxColumn { Name = "clmFeature", HeaderText = ResStr(4), ReadOnly = true, FillWeight = 60 });
            dgv.Columns.Add(new DataGridViewTextBoxColumn { Name = "clmWeight", HeaderText = ResStr(5), ReadOnly = true, FillWeight = 20 });
            var features = Info.GetAll().Where(x => Info[x].GetValue<bool>("Support")).ToList();
            features.ForEach(x => dgv.Rows.Add(config.UnusableFeatures.Contains(x).Not(), Info[x].GetName(), Info[x].GetValue<double>("Weight")));
            AddOkCancel(pnlMenu, () =>
            {
                dgv.EndEdit();
                config.UnusableFeatures = features.Where((x, i) => ((bool)dgv[0, i].Value).Not()).ToList();
                return true;
            });
        }

        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ConfirmUtilizationForm), no);
    }
}
