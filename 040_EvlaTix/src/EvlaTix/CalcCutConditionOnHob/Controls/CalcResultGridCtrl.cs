using System.Windows.Forms;
using Ralvero.Common.UI;

namespace EvlaTix.CalcCutConditionOnHob.Controls {
    /// <summary> One machining's result (rough or finishing): a row per ResultItemType, before and after the change. </summary>
    internal class CalcResultGridCtrl : UserControl {
        readonly DataGridView dgv = new DataGridView {
            Width = 700, Anchor = AnchorStyles.Left | AnchorStyles.Top | AnchorStyles.Right, ReadOnly = true, AllowUserToAddRows = false, RowHeadersVisible = false, ColumnCount = 3,
        };

        public CalcResultGridCtrl() {
            Controls.Add(dgv);
            dgv.Columns[0].HeaderText = "";
            dgv.Columns[1].HeaderText = ResStr(1);
            dgv.Columns[2].HeaderText = ResStr(2);
        }

        public void Draw(ResultChild before, ResultChild after) {
            dgv.Rows.Clear();
            foreach (var type in ResultItemTypeMixIn.GetAll())
                dgv.Rows.Add(type.GetDisplayName(), before.GetValue(type).ToString(type.GetFormat()), after.GetValue(type).ToString(type.GetFormat()));
            // The control sizes itself to its rows (its host lays it out with AutoSize)
            dgv.Height = dgv.ColumnHeadersHeight + dgv.RowTemplate.Height * dgv.RowCount + 2;
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(CalcResultGridCtrl), no);
    }
}
