namespace EvlaTix.HighSpeedSamplingPlugin
{
    using System.Linq;
    using System.Windows.Forms;

    using Ralvero.Common.Data;
    using Ralvero.Common.UI;

    using KMLib.Controls;

    using GalleVio.SqlServerModel;
    using ViewerPluginBase;

    using Edit;

    /// <summary>
    /// ThresholdSetting ページ, the wizard's last: for each sampled axis, whether its value is judged and the
    /// threshold [%] it is judged against; its next button saves the setting.
    /// </summary>
    internal class ThresholdSettingPage : KmNavigationPage
    {
        /// <summary>The thresholds allowed [%]</summary>
        internal static readonly Range<double> ThresholdRange = new Range<double>(1, 200);

        private readonly EditSeq _editSeq;
        private readonly bool _isFirstPage;
        readonly DataGridView dgv = new DataGridView
        {
            Name = "dgvThreshold", Dock = DockStyle.Fill, AllowUserToAddRows = false, AllowUserToDeleteRows = false, RowHeadersVisible = false,
            AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill,
        };

        public ThresholdSettingPage(EditSeq editSeq, bool isFirstPage = false)
        {
            _editSeq = editSeq;
            _isFirstPage = isFirstPage;
            dgv.Columns.Add(new DataGridViewTextBoxColumn { HeaderText = ResStr(1), ReadOnly = true });
            dgv.Columns.Add(new DataGridViewCheckBoxColumn { HeaderText = ResStr(2) });
            dgv.Columns.Add(new DataGridViewTextBoxColumn { HeaderText = ResStr(3) });
            pnlMain.Controls.Add(dgv);
            foreach (var x in EditItem.AxisDetails)
            {
                dgv.Rows.Add(x.Axis.ToString(), x.IsEnabledThreshold, x.Threshold.ToString());
            }
            if (Program.IsDesignMode) return;
            Gui.Init(this);
            pnlMain.BackColor = Gui.BackColor;
        }

        public EditType EditType => EditType.ThresholdSetting;

        public override bool CanUsePrevButton => !_isFirstPage;

        public override bool CanUseNextButton => true;

        private HighSpeedSamplingDetail EditItem => _editSeq.EditItem;

        /// <summary>Checks the thresholds of the judged axes and saves the setting</summary>
        public override void GoForward()
        {
            dgv.EndEdit();
            foreach (var (x, i) in EditItem.AxisDetails.AndIndex())
            {
                var row = dgv.Rows[i];
                var enabled = (bool)(row.Cells[1].Value ?? false);
                var threshold = double.TryParse(row.Cells[2].Value?.ToString(), out var v) ? v : double.NaN;
                if (enabled && (double.IsNaN(threshold) || threshold < ThresholdRange.Min || threshold > ThresholdRange.Max))
                {
                    MsgBox.Show(ResStr(4).FormatStr(x.Axis, ThresholdRange.Min, ThresholdRange.Max), Program.Name);
                    return;
                }
                x.IsEnabledThreshold = enabled;
                x.Threshold = enabled ? threshold : x.Threshold;
            }
            EditItem.IsEnabledThreshold = EditItem.AxisDetails.Any(x => x.IsEnabledThreshold);
            _editSeq.EndEdit();
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ThresholdSettingPage), no);
    }
}
