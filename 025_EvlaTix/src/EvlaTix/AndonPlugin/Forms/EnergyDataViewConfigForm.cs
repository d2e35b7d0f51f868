using System;
using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace EvlaTix.AndonPlugin.Forms
{
    /// <summary>
    /// The energy graph's settings: percent or value view, automatic scale, the Y axis's minimum and maximum.
    /// Config is the copy edited; OK checks the minimum and maximum against the config's ranges.
    /// </summary>
    internal class EnergyDataViewConfigForm : Form
    {
        public EnergyDataViewConfig Config { get; } = new EnergyDataViewConfig();
        private CheckBox chkPercentView { get; } = new CheckBox { Name = "chkPercentView", Location = new Point(12, 12), AutoSize = true };
        private CheckBox chkAutoScale { get; } = new CheckBox { Name = "chkAutoScale", Location = new Point(12, 44), AutoSize = true };
        private TextBox txtMin { get; } = new TextBox { Name = "txtMin", Location = new Point(160, 76), Width = 120 };
        private TextBox txtMax { get; } = new TextBox { Name = "txtMax", Location = new Point(160, 108), Width = 120 };
        private Button btnOk { get; } = new Button { Name = "btnOk", Location = new Point(88, 148), Width = 90 };
        private Button btnCancel { get; } = new Button { Name = "btnCancel", Location = new Point(190, 148), Width = 90, DialogResult = DialogResult.Cancel };

        public EnergyDataViewConfigForm()
        {
            Text = ResStr(1);
            ClientSize = new Size(300, 190);
            StartPosition = FormStartPosition.CenterParent;
            chkPercentView.Text = ResStr(2);
            chkAutoScale.Text = ResStr(3);
            btnOk.Text = ResStr(6);
            btnCancel.Text = ResStr(7);
            Controls.AddRange(new Control[] { chkPercentView, chkAutoScale, txtMin, txtMax, btnOk, btnCancel,
                new Label { Text = ResStr(4), Location = new Point(12, 79), AutoSize = true },
                new Label { Text = ResStr(5), Location = new Point(12, 111), AutoSize = true } });
            chkAutoScale.CheckedChanged += (s, e) => txtMin.Enabled = txtMax.Enabled = chkAutoScale.Checked.Not();
            btnOk.Click += btnOk_Click;
            AcceptButton = btnOk;
            CancelButton = btnCancel;
            Load += (s, e) =>
            {
                chkPercentView.Checked = Config.IsPercentView;
                chkAutoScale.Checked = Config.IsAutoScale;
                txtMin.Text = Config.YAxisMin.ToString();
                txtMax.Text = Config.YAxisMax.ToString();
                txtMin.Enabled = txtMax.Enabled = Config.IsAutoScale.Not();
            };
        }

        private void btnOk_Click(object sender, EventArgs e)
        {
            var isAuto = chkAutoScale.Checked;
            var okMin = double.TryParse(txtMin.Text, out var min) && Config.YAxisMinRange.Contains(min);
            var okMax = double.TryParse(txtMax.Text, out var max) && max >= min + 0.1 && Config.YAxisMaxRange.Contains(max);
            if (isAuto.Not() && (okMin && okMax).Not())
            {
                MsgBox.Show(ResStr(okMin ? 9 : 8));
                (okMin ? txtMax : txtMin).Focus();
                return;
            }
            Config.IsPercentView = chkPercentView.Checked;
            Config.IsAutoScale = isAuto;
            if (okMin) Config.YAxisMin = min;
            if (okMax) Config.YAxisMax = max;
            DialogResult = DialogResult.OK;
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(EnergyDataViewConfigForm), no);
    }
}
