using System.Windows.Forms;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Forms;

namespace EvlaTix.CutResultOverlayPlugin
{
    /// <summary>Edits the overlay graph's Y axis: automatic, or from a minimum to a maximum</summary>
    internal class GraphConfigForm : KmDialogBase
    {
        private readonly CheckBox chkAuto = new CheckBox { Text = ResStr(3), Left = 12, Top = 36, Width = 300 };
        private readonly NumericUpDown numMin = new NumericUpDown { Left = 120, Top = 66, Width = 160, DecimalPlaces = 3 };
        private readonly NumericUpDown numMax = new NumericUpDown { Left = 120, Top = 96, Width = 160, DecimalPlaces = 3 };

        public GraphConfigForm()
        {
            Text = ResStr(1);
            ClientSize = new System.Drawing.Size(340, 190);
            var range = new OverlayGraphConfig().YAxisInputRange;
            foreach (var num in new[] { numMin, numMax }) { num.Minimum = (decimal)range.Min; num.Maximum = (decimal)range.Max; }
            pnlMain.Controls.AddRange(new Control[]
            {
                new Label { Text = ResStr(2), Left = 12, Top = 10, Width = 300 }, chkAuto,
                new Label { Text = ResStr(4), Left = 12, Top = 68, Width = 100 }, numMin,
                new Label { Text = ResStr(5), Left = 12, Top = 98, Width = 100 }, numMax,
            });
            chkAuto.CheckedChanged += (s, e) => numMin.Enabled = numMax.Enabled = chkAuto.Checked == false;
            AddOkCancel(pnlMenu, () =>
            {
                // A fixed axis needs its minimum below its maximum
                if (chkAuto.Checked || numMin.Value < numMax.Value) return true;
                MsgBox.Show(ResStr(6));
                return false;
            });
        }

        /// <summary>The config shown when the form opens</summary>
        public OverlayGraphConfig ConfigSrc
        {
            set
            {
                chkAuto.Checked = value.YAxisIsAuto;
                numMin.Value = (decimal)value.YMin;
                numMax.Value = (decimal)value.YMax;
                numMin.Enabled = numMax.Enabled = value.YAxisIsAuto == false;
            }
        }

        public OverlayGraphConfig GetEditedConfig()
            => new OverlayGraphConfig { YAxisIsAuto = chkAuto.Checked, YMin = (double)numMin.Value, YMax = (double)numMax.Value };

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(GraphConfigForm), no);
    }
}
