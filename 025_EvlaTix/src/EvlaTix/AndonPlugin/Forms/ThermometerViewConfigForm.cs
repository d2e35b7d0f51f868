using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Enums;

namespace EvlaTix.AndonPlugin.Forms
{
    /// <summary>
    /// The thermometer view's settings: temperatures or humidities shown, which of the sensors given (Valids), and for
    /// each of the two the automatic scale or the Y axis's minimum and maximum. Config is the copy edited; OK checks the
    /// minimums and maximums against the config's ranges.
    /// </summary>
    internal class ThermometerViewConfigForm : Form
    {
        public ThermometerViewConfig Config { get; } = new ThermometerViewConfig();
        public List<(CutResultTrendType, string)> Valids { get; set; } = new List<(CutResultTrendType, string)>();

        private RadioButton rdoTemp { get; } = new RadioButton { Name = "rdoTemp", Location = new Point(12, 12), AutoSize = true };
        private RadioButton rdoHumi { get; } = new RadioButton { Name = "rdoHumi", Location = new Point(160, 12), AutoSize = true };
        private CheckedListBox lstVisibles { get; } = new CheckedListBox { Name = "lstVisibles", Location = new Point(12, 40), Size = new Size(376, 100), CheckOnClick = true };
        private CheckBox chkTempAuto { get; } = new CheckBox { Name = "chkTempAuto", Location = new Point(12, 152), AutoSize = true };
        private TextBox txtTempMin { get; } = new TextBox { Name = "txtTempMin", Location = new Point(160, 150), Width = 100 };
        private TextBox txtTempMax { get; } = new TextBox { Name = "txtTempMax", Location = new Point(280, 150), Width = 100 };
        private CheckBox chkHumiAuto { get; } = new CheckBox { Name = "chkHumiAuto", Location = new Point(12, 184), AutoSize = true };
        private TextBox txtHumiMin { get; } = new TextBox { Name = "txtHumiMin", Location = new Point(160, 182), Width = 100 };
        private TextBox txtHumiMax { get; } = new TextBox { Name = "txtHumiMax", Location = new Point(280, 182), Width = 100 };
        private Button btnOk { get; } = new Button { Name = "btnOk", Location = new Point(188, 222), Width = 90 };
        private Button btnCancel { get; } = new Button { Name = "btnCancel", Location = new Point(290, 222), Width = 90, DialogResult = DialogResult.Cancel };

        public ThermometerViewConfigForm()
        {
            Text = ResStr(1);
            ClientSize = new Size(400, 264);
            StartPosition = FormStartPosition.CenterParent;
            rdoTemp.Text = ResStr(2);
            rdoHumi.Text = ResStr(3);
            chkTempAuto.Text = ResStr(4);
            chkHumiAuto.Text = ResStr(5);
            btnOk.Text = ResStr(6);
            btnCancel.Text = ResStr(7);
            Controls.AddRange(new Control[] { rdoTemp, rdoHumi, lstVisibles, chkTempAuto, txtTempMin, txtTempMax, chkHumiAuto, txtHumiMin, txtHumiMax, btnOk, btnCancel });
            btnOk.Click += btnOk_Click;
            AcceptButton = btnOk;
            CancelButton = btnCancel;
            Load += (s, e) =>
            {
                rdoTemp.Checked = Config.IsTempView;
                rdoHumi.Checked = Config.IsTempView.Not();
                foreach (var (type, name) in Valids) lstVisibles.Items.Add(name, Config.Visibles.ValueOrDefault(type, false));
                chkTempAuto.Checked = Config.IsTempAutoScale;
                txtTempMin.Text = Config.TempYAxisMin.ToString();
                txtTempMax.Text = Config.TempYAxisMax.ToString();
                chkHumiAuto.Checked = Config.IsHumiAutoScale;
                txtHumiMin.Text = Config.HumiYAxisMin.ToString();
                txtHumiMax.Text = Config.HumiYAxisMax.ToString();
            };
        }

        /// <summary>The minimum and maximum typed, when both lie in their ranges (the maximum at least 0.1 above the minimum)</summary>
        private static bool ReadRange(TextBox txtMin, TextBox txtMax, Range<double> minRange, double maxLimit, out double min, out double max)
        {
            var okMin = double.TryParse(txtMin.Text, out min) && minRange.Contains(min);
            var okMax = double.TryParse(txtMax.Text, out max) && max >= min + 0.1 && max <= maxLimit;
            return okMin && okMax;
        }

        private void btnOk_Click(object sender, EventArgs e)
        {
            var okTemp = ReadRange(txtTempMin, txtTempMax, Config.TempYAxisMinRange, Config.TempYAxisMaxRange.Max, out var tempMin, out var tempMax);
            var okHumi = ReadRange(txtHumiMin, txtHumiMax, Config.HumiYAxisMinRange, Config.HumiYAxisMaxRange.Max, out var humiMin, out var humiMax);
            if ((chkTempAuto.Checked || okTemp).Not() || (chkHumiAuto.Checked || okHumi).Not())
            {
                MsgBox.Show(ResStr(8));
                return;
            }
            Config.IsTempView = rdoTemp.Checked;
            foreach (var ((type, _), i) in Valids.Select((x, i) => (x, i))) Config.Visibles[type] = lstVisibles.GetItemChecked(i);
            Config.IsTempAutoScale = chkTempAuto.Checked;
            if (okTemp) (Config.TempYAxisMin, Config.TempYAxisMax) = (tempMin, tempMax);
            Config.IsHumiAutoScale = chkHumiAuto.Checked;
            if (okHumi) (Config.HumiYAxisMin, Config.HumiYAxisMax) = (humiMin, humiMax);
            DialogResult = DialogResult.OK;
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ThermometerViewConfigForm), no);
    }
}
