/*
 * Shows one crane inspection's result items in a grid and lets the user edit the action, person,
 * scheduled date and completed date of each item. The constructor snapshots the incoming
 * inspection into InspOrg, builds the grid's hand-made header row, then fills one row per item
 * through the Flow editor. On save, Flow copies the cell values back into Insp before the service
 * update. On cancel, the same copy runs so IsChanged can compare Insp with the snapshot.
 */
using System;
using System.Drawing;
using System.Linq;
using System.Linq.Expressions;
using System.Windows.Forms;

using Ralvero.Common.Data;
using Ralvero.Common.UI;

using GalleVio.AzureDb;
using GalleVio.CraneInspections;

using EvlaTix.KMLib.Forms;

using MsgBox = Ralvero.Common.UI.MsgBox;
using MsgBoxButtons = Ralvero.Common.UI.MsgBoxButtons;


namespace EvlaTix.KMV.Forms
{
    public partial class CraneInspectionResultForm : Form
    {
        /// <summary>
        /// Compares the edited copy against the snapshot taken when the form was built.
        /// </summary>
        public bool IsChanged => !InspOrg.Equals(Insp);
        /// <summary>
        /// Row 0 of the grid acts as the header, so item rows start at this index.
        /// </summary>
        private int HeaderRows => 1;
        private CraneInspection InspOrg { get; } = new CraneInspection();
        public CraneInspection Insp { get; } = new CraneInspection();

        public CraneInspectionResultForm(CraneInspection insp)
        {
            InitializeComponent();
            if (Program.IsDesignMode) return;

            //フォント変更
            this.ChangeFont();

            //リソース文字置換。起動時に読み込むのでデザイン実行時はNG
            KMLib.Controls.Gui.Init(this);

            //タブインデックスをレイアウト順に設定
            this.RefreshTabIndex();

            btnOk.Text = ResStr(13);
            btnCancel.Text = ResStr(14);
            Text = ResStr(15);

            InspOrg.CopyFrom(insp);

            // Flattening runs before Insp is copied from InspOrg, so both start with the same
            // single-line Action text and the flattening alone is not counted by IsChanged.
            foreach (var item in InspOrg.Detail.Items)
            {
                item.Action = SingleLineText(item.Action);
            }

            Insp.CopyFrom(InspOrg);

            DgvInit();
            Flow.ConfigToCtl();
        }

        /// <summary>
        /// The built-in column headers are hidden and row 0 is filled with resource captions
        /// instead; RowCount reserves that row plus one row per item.
        /// </summary>
        private void DgvInit()
        {
            var dgv = this.dgv;
            var rows = dgv.Rows;

            rows.Clear();

            dgv.ColumnHeadersVisible = false;
            dgv.RowTemplate.Height = 24;
            dgv.RowCount = HeaderRows + Insp.Detail.Items.Count;

            {
                dgv[clmClass1, 0].Value = ResStr(1);
                // The Class1 caption spans two cells, so it also covers the Class2 column.
                dgv[clmClass1, 0].SetSpan(2, 1);
                dgv[clmSummary, 0].Value = ResStr(2);
                dgv[clmJudgeMethod, 0].Value = ResStr(3);
                dgv[clmJudge, 0].Value = ResStr(4);
                dgv[clmDefect, 0].Value = ResStr(5);
                dgv[clmAction, 0].Value = ResStr(6);
                dgv[clmPerson, 0].Value = ResStr(7);
                dgv[clmScheduledDate, 0].Value = ResStr(8);
                dgv[clmCompletedDate, 0].Value = ResStr(9);

                //ヘッダーの高さを2行にする
                rows[0].Height = 40;
            }
        }

        /// <summary>
        /// Each access builds a new EditorFlow over Insp, so every ConfigToCtl or CtlToConfig call
        /// uses fresh delegates bound to the current grid.
        /// </summary>
        private EditorFlow<CraneInspection> Flow => new EditorFlow<CraneInspection>(Insp).AddConfigToCtl(() =>
        {
            var editableClms = new[] {clmAction, clmPerson, clmScheduledDate, clmCompletedDate};
            // Starts as an empty item, so the first row's Class1 is shown unless it equals the
            // empty item's value.
            var prev = new CraneInspectionItem();

            dgv.RefreshRows(Insp.Detail.Items.ToList(), HeaderRows, (row, item) =>
            {
                // Class1 is shown only where it changes from the row above, so the values A, A, B
                // display as "A", "", "B".
                row.Cell(clmClass1).Value = item.Info.Class1 != prev.Info.Class1 ? item.Info.Class1 : "";
                row.Cell(clmClass2).Value = item.Info.Class2;
                row.Cell(clmSummary).Value = item.Info.Summary;
                row.Cell(clmJudgeMethod).Value = item.Info.JudgeMethod;
                row.Cell(clmJudge).Value = item.Judge.Mark();
                // Defect is flattened for display only and is never read back.
                row.Cell(clmDefect).Value = SingleLineText(item.Defect);
                foreach (var clm in editableClms)
                {
                    row.Cell(clm).Style.BackColor = Color.White;
                    row.Cell(clm).Style.ForeColor = Color.Black;
                }

                row.Cell(clmAction).ReadOnly = false;
                row.Cell(clmPerson).ReadOnly = false;
                row.Cell(clmAction).Value = item.Action;
                row.Cell(clmPerson).Value = item.Person;
                row.Cell(clmScheduledDate).Value = DateToStr(item.ScheduledDate);
                row.Cell(clmCompletedDate).Value = DateToStr(item.CompletedDate);

                prev = item;
            });
        }).AddCtlToConfig(() =>
        {
            // Only rows tagged with an item are read, which skips the header row.
            foreach (var row in dgv.Rows.ToList().Where(x => x.TagOrDefault<CraneInspectionItem>() != null))
            {
                var item = row.TagOrDefault<CraneInspectionItem>();

                item.Action = row.Cell(clmAction).Value.ToString();
                item.Person = row.Cell(clmPerson).Value.ToString();
                item.ScheduledDate = StrToDate(row.Cell(clmScheduledDate).Value.ToString());
                item.CompletedDate = StrToDate(row.Cell(clmCompletedDate).Value.ToString());
            }
        });

        private void CraneInspectionResultForm_Load(object sender, EventArgs e) { this.MoveAndResizeByScreenRatio(0.9); }

        private void btnSave_Click(object sender, EventArgs e)
        {
            Flow.CtlToConfig();
            // If the update throws, ExceptionMsg reports it and the dialog stays open without a
            // result.
            if (!Skin.ExceptionMsg(() => { Program.Service.UpdateCraneInspection(Insp); })) return;
            Toast.Show(ResStr(10));
            DialogResult = DialogResult.OK;
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            Flow.CtlToConfig();
            // The confirmation is shown only when the grid values differ from the snapshot.
            if (IsChanged) MsgBox.Show(ResStr(11), ResStr(12), MsgBoxButtons.YesNo).IfNotOkThenCancel();
            DialogResult = DialogResult.Cancel;
        }

        private void dgv_CellDoubleClick(object sender, DataGridViewCellEventArgs e)
        {
            //見出し行はスルー
            if (e.RowIndex < 0) return;
            var dgv = this.dgv;
            var row = dgv.Rows[e.RowIndex];
            if (row.TagOrDefault<CraneInspectionItem>() == null) return;

            //期日、完了日
            if (e.ColumnIndex.EqualsAny(new[] {clmScheduledDate.Index, clmCompletedDate.Index}))
            {
                var date = StrToDate(row.Cell(e.ColumnIndex).Value.ToString());
                // An empty or unparsable cell yields the default date, so the picker opens on
                // today instead.
                if (date.IsDefault()) date = DateTime.Now;

                var pt = dgv.PointToClient(MousePosition);
                var frm = new DateSelectForm(false, false, date);
                frm.ShowDropDown(dgv, pt.X, pt.Y);

                // The cell is written only when the picker closes without cancelling.
                frm.Closed += (_, _) =>
                {
                    if (frm.DialogResult.IsCancel()) return;
                    row.Cell(e.ColumnIndex).Value = DateToStr(frm.Date);
                };
            }
        }

        private void dgv_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode != Keys.Delete) return;

            foreach (DataGridViewCell cell in dgv.SelectedCells)
            {
                // Delete clears only date cells below the header; Handled is set only if at least
                // one such cell was cleared.
                if (cell.RowIndex >= HeaderRows && cell.ColumnIndex.EqualsAny(new[] {clmScheduledDate.Index, clmCompletedDate.Index}))
                {
                    cell.Value = "";
                    e.Handled = true;
                }
            }
        }

        /// <summary>
        /// The default DateTime maps to an empty string, the reverse of StrToDate.
        /// </summary>
        private string DateToStr(DateTime date) { return date.IsDefault() ? "" : date.ToShortDateString(); }

        /// <summary>
        /// Any unparsable text, including "", becomes the default DateTime, which DateToStr shows
        /// as "".
        /// </summary>
        private DateTime StrToDate(string dateStr) { return DateTime.TryParse(dateStr, out var date) ? date : default; }

        /// <summary>
        /// CRLF is replaced first so it becomes one space, not two: "a\r\nb" gives "a b".
        /// </summary>
        private string SingleLineText(string text) { return text.Replace("\r\n", " ").Replace("\n", " "); }

        private static string ResStr(int no) { return Program.ResStr.Get("CraneInspectionResultForm", no); }
    }
}
