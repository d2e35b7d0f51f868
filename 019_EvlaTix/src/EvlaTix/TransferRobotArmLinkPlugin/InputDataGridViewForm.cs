using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;

namespace EvlaTix.TransferRobotArmLinkPlugin
{
    /// <summary>A dialog that edits a list of values in a one-column grid (a row per value); OK gives the list, Cancel null</summary>
    internal class InputDataGridViewForm<T> : Form
    {
        readonly DataGridView dgv = new DataGridView { Name = "dgv", Dock = DockStyle.Fill, AllowUserToAddRows = true, ColumnHeadersVisible = false, RowHeadersVisible = false, AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill };
        readonly Func<T, bool> isValid;

        InputDataGridViewForm(string title, IEnumerable<T> values, Func<T, bool> isValid)
        {
            this.isValid = isValid;
            (Text, Width, Height, StartPosition) = (title, 400, 300, FormStartPosition.CenterParent);
            dgv.Columns.Add(new DataGridViewTextBoxColumn { Name = "clmValue", ValueType = typeof(T) });
            foreach (var v in values) dgv.Rows.Add(v);
            var btnOk = new Button { Name = "btnOk", Text = "OK", DialogResult = DialogResult.OK, Dock = DockStyle.Bottom };
            var btnCancel = new Button { Name = "btnCancel", Text = "Cancel", DialogResult = DialogResult.Cancel, Dock = DockStyle.Bottom };
            Controls.AddRange(new Control[] { dgv, btnOk, btnCancel });
            (AcceptButton, CancelButton) = (btnOk, btnCancel);
            FormClosing += (s, e) => e.Cancel = DialogResult == DialogResult.OK && Values.Any(x => !this.isValid(x));
        }

        List<T> Values => dgv.Rows.Cast<DataGridViewRow>().Where(x => !x.IsNewRow && x.Cells[0].Value != null && x.Cells[0].Value.ToString() != "")
            .Select(x => (T)Convert.ChangeType(x.Cells[0].Value, typeof(T))).ToList();

        public static List<T> Show(IWin32Window owner, string title, IEnumerable<T> values, Func<T, bool> isValid)
        {
            using (var form = new InputDataGridViewForm<T>(title, values, isValid))
                return form.ShowDialog(owner) == DialogResult.OK ? form.Values : null;
        }
    }
}
