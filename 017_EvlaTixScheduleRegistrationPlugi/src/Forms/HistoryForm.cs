namespace EvlaTix.ScheduleRegistrationPlugin.Forms
{
    using System.Linq;
    using System.Windows.Forms;

    using EvlaTix.KMLib.Controls;
    using EvlaTix.KMLib.Forms;

    /// <summary>The import history kept in the local SQLite file, newest first: date, file and result of each import</summary>
    internal class HistoryForm : KmDialogBase
    {
        public HistoryForm()
        {
            Text = ResStr(1);
            Width = 800;
            Height = 500;
            var dgv = new DataGridView { Name = "dgvHistory", Dock = DockStyle.Fill, ReadOnly = true, AllowUserToAddRows = false, RowHeadersVisible = false, AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill };
            dgv.Columns.Add("clmImportDate", ResStr(2));
            dgv.Columns.Add("clmFileName", ResStr(3));
            dgv.Columns.Add("clmResult", ResStr(4));
            foreach (var x in ViewerPlugin.HistorySeq.GetImportHistories().OrderByDescending(x => x.ImportDate))
            {
                dgv.Rows.Add(x.ImportDate.ToString("yyyy/MM/dd HH:mm:ss"), x.FileName, x.IsSuccess == 1 ? ResStr(5) : string.Format(ResStr(6), x.ErrMessage));
            }
            pnlMain.Controls.Add(dgv);
            var btnClose = new KmButton { Name = "btnClose", Text = ResStr(7), Dock = DockStyle.Right, Width = 100, DialogResult = DialogResult.Cancel };
            pnlMenu.Controls.Add(btnClose);
            CancelButton = btnClose;
        }

        static string ResStr(int no) =>
            ViewerPlugin.ResStr.Get(nameof(HistoryForm), no);
    }
}
