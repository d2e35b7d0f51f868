using System.Windows.Forms;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;
using Ralvero.Common.UI;

namespace EvlaTix.AutomaticProductionLoadForecastPlugin.AutoForecast
{
    /// <summary>The forecast per part number: a row a part, a column a month of the sequence's grid source</summary>
    internal class AutoForecastGrid : UserControl
    {
        private readonly KmDataGridView dgv = new KmDataGridView { Dock = DockStyle.Fill, Name = "dgv", ReadOnly = true, AllowUserToAddRows = false, RowHeadersVisible = false };
        private AutoForecastSeq _Seq;

        public AutoForecastGrid()
        {
            Controls.Add(dgv);
            if (Program.IsDesignMode) return;
            Gui.Init(this);
        }

        public void Init(AutoForecastSeq seq) => _Seq = seq;

        public DataGridViewEx GetDataGridView() => dgv;

        /// <summary>The grid as the sequence's grid source holds it now (blank where a month has none)</summary>
        public void Draw()
        {
            var source = _Seq.GridSource;
            dgv.Rows.Clear();
            dgv.Columns.Clear();
            dgv.Columns.Add("clmPartsNum", ResStr(1));
            foreach (var header in source.GetValueHeaders())
                dgv.Columns.Add(new DataGridViewTextBoxColumn { HeaderText = header, Width = 70 });
            foreach (var item in source.GetItems())
            {
                var row = dgv.Rows[dgv.Rows.Add()];
                row.Cells[0].Value = item.Key.ToString();
                for (var i = 0; i < item.Values.Length; i++)
                    if (item.Values[i] != 0) row.Cells[i + 1].Value = item.Values[i];
            }
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(AutoForecastGrid), no);
    }
}
