/*
 * Edits the per-staff work entries of one accident status in a grid, one row each with an action
 * date, a staff name picked or typed in a combo, and five hour figures. Init copies the given
 * status into Status and into the snapshot StatusOrg, then sets up one header row. Load fetches
 * the staff lists and keeps the one whose Id equals Seq.Config.StaffListId. The Flow property
 * binds the label, the rows and their cells to Status, and the editor's ConfigToCtl and
 * CtlToConfig events run it in one direction or the other. Adding, deleting, picking a date and
 * switching lists change Status or Seq.Config first and then call editor.Update, while Cancel
 * compares Status with StatusOrg before closing.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.McAccidentStatusPlugin.Properties;
using EvlaTix.ViewerPluginBase;
using GalleVio.McAccidentStatus2;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.McAccidentStatusPlugin.Forms
{
    public partial class McAccident2StaffWorkForm : KmDialogBase
    {
        /// <summary>
        /// Supplies Config.StaffListId, which is read when the staff list is chosen and written
        /// back when the user switches lists.
        /// </summary>
        private McAccident2EditSeq Seq { get; set; }
        public McAccident2StatusInfo Status { get; set; } = new McAccident2StatusInfo();

        /// <summary>
        /// Snapshot taken in Init; IsChanged compares Status with it, so it has to be filled after
        /// Status.
        /// </summary>
        private McAccident2StatusInfo StatusOrg { get; } = new McAccident2StatusInfo();
        private McAccident2StaffList SelectedStaffList { get; set; } = new McAccident2StaffList();

        private bool IsChanged => !Status.Equals(StatusOrg);

        /// <summary>
        /// Grid row 0 is the custom header built in DgvInit, so data rows start at index 1;
        /// RefreshRows, RefreshDgvComboItems and CellContentClick all rely on this offset.
        /// </summary>
        int DgvHeaderRowCount => 1;

        public McAccident2StaffWorkForm()
        {
            InitializeComponent();
            // In design mode the constructor stops after InitializeComponent, so fonts, Gui setup
            // and resource lookups never run in the designer.
            if (Program.IsDesignMode) return;

            ControlMixIn.ChangeFont(this);
            Gui.Init(this);

            // The designer captions are overwritten here with numbered resource strings from
            // ResStr.
            colActionDate.HeaderText = ResStr(4); //対応日
            colStaffName.HeaderText = ResStr(5);
            colWaiting.HeaderText = ResStr(6);
            colDiagnosis.HeaderText = ResStr(7);
            colRepair.HeaderText = ResStr(8);
            colTestRun.HeaderText = ResStr(9);
            colCleanup.HeaderText = ResStr(10);

            btnAdd.Text = ResStr(11); //行追加
            linerPanel11.Header.Text = ResStr(12); //保全担当者リスト
            btnSwitchList.Text = ResStr(13); //リスト切替
            btnOk.Text = ResStr(14);  //保存
            btnCancel.Text = ResStr(15); //キャンセル
            Text = ResStr(16); //保全担当者・詳細工数
        }

        public void Init(McAccident2EditSeq seq, McAccident2StatusInfo status)
        {
            Seq = seq;
            Status.Validate();
            // Status is filled first and StatusOrg then copies it, so IsChanged starts from the
            // values as loaded.
            Status.CopyFrom(status);
            StatusOrg.CopyFrom(Status);
            DgvInit();
        }

        private void DgvInit()
        {
            dgv.ColumnHeadersVisible = false;
            // The built-in headers are hidden and replaced by a header row inside the grid, which
            // is why data rows are offset by DgvHeaderRowCount.
            dgv.InitColumnHeader(DgvHeaderRowCount);

            // The date header cell is spanned with SetSpan(2, 1), next to the calendar column,
            // whose header text is empty.
            dgv.Rows[0].Cell(colActionDate).SetSpan(2, 1);
            dgv.Rows[0].Cell(colStaffName).Style.Alignment = DataGridViewContentAlignment.MiddleLeft;
        }

        private void McAccident2StaffWorkForm_Load(object sender, EventArgs e)
        {
            // The list must be loaded before editor.Update(false), because the first Flow step
            // reads SelectedStaffList for the label and the combo items.
            RefreshStaffList();
            editor.Update(false);
        }

        private void RefreshStaffList()
        {
            var x = Ralvero.Common.Data.Skin.Progress(
                ResStr(1), //読込中。。。
                () => Program.Viewer.Service.GetAllMcAccident2StaffList());

            // When no list matches the configured Id, an empty new list is used, so later code
            // never gets null.
            SelectedStaffList = x.Find(v => v.Id == Seq.Config.StaffListId) ?? new McAccident2StaffList();
        }

        /// <summary>
        /// Each read builds a new EditorFlow over Status, so the row bindings follow the current
        /// StaffWorks; its steps run in the order they are added.
        /// </summary>
        EditorFlow<McAccident2StatusInfo> Flow
        {
            get
            {
                var ret = new EditorFlow<McAccident2StatusInfo>(Status);

                ret.Add(() =>
                {
                    // With no creator login id the label shows ResStr(2); otherwise it shows the
                    // list's name.
                    lblStaffListName.Text = SelectedStaffList.CreatorLoginId.IsNullOrWhiteSpace()
                        ? ResStr(2)
                        : SelectedStaffList.Name;
                });

                ret.Add(() =>
                {
                    // The combo items are rebuilt before the rows, so each staff name written into
                    // a combo cell is already among the column's items.
                    RefreshDgvComboItems();
                    dgv.RefreshRows<McAccident2StaffWorkInfo>(Status.StaffWorks, DgvHeaderRowCount, (row, item) =>
                    {
                        row.Cell(colActionDate).Value = item.ActionDate.ToYYYYMMDD(false);
                        row.Cell(colCalender).AsButtonEx().Image = Properties.Resources.calendar24.Invert();

                        // The staff name is bound by hand in both directions, and reading it back
                        // calls ToString on the cell value.
                        ret.AddConfigToCtl(() => row.Cell(colStaffName).Value = item.StaffName);
                        ret.AddCtlToConfig(() => item.StaffName = row.Cell(colStaffName).Value.ToString());

                        // Each hour cell is bound as a numeric field whose range comes from
                        // Status.HoursRange.
                        ret.Add(row.Cell(colWaiting).AsNumeric(), x => item.Waiting, _ => Status.HoursRange);
                        ret.Add(row.Cell(colDiagnosis).AsNumeric(), x => item.Diagnosis, _ => Status.HoursRange);
                        ret.Add(row.Cell(colRepair).AsNumeric(), x => item.Repair, _ => Status.HoursRange);
                        ret.Add(row.Cell(colTestRun).AsNumeric(), x => item.TestRun, _ => Status.HoursRange);
                        ret.Add(row.Cell(colCleanup).AsNumeric(), x => item.Cleanup, _ => Status.HoursRange);

                        row.Cell(colDel).AsButtonEx().Image = Properties.Resources.Delete20.Invert();

                        // Only the date cell is read-only; its value changes through the calendar
                        // button.
                        SetCellStyle(row.Cell(colActionDate), true);
                        SetCellStyle(row.Cell(colStaffName), false);
                        SetCellStyle(row.Cell(colWaiting), false);
                        SetCellStyle(row.Cell(colDiagnosis), false);
                        SetCellStyle(row.Cell(colRepair), false);
                        SetCellStyle(row.Cell(colTestRun), false);
                        SetCellStyle(row.Cell(colCleanup), false);
                    });
                });
                return ret;
            }
        }

        private void ctl_Change(object sender, DataGridViewCellEventArgs e)
        {
            // Any validated cell edit runs editor.Update(); the structural changes below call
            // Update(false) instead.
            editor.Update();
        }

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            Flow.ConfigToCtl();
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            Flow.CtlToConfig();
        }

        private void editor_Validate(object sender, EventArgs e)
        {
            Status.Validate();
        }

        private void btnSave_Click(object sender, EventArgs e)
        {
            // Updating before closing carries pending grid edits into Status.
            editor.Update();
            DialogResult = DialogResult.OK;
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            // The confirmation is shown only when Status differs from the snapshot.
            if(IsChanged) 
            {
                MsgBox.Show(
                    ResStr(3),//変更されております。キャンセルしますか？
                    Program.Name,
                    MsgBoxButtons.OkCancel)
                    .IfNotOkThenCancel();
            }
            DialogResult = DialogResult.Cancel;
        }

        private void btnSwitchList_Click(object sender, EventArgs e)
        {
            var form = new McAccident2StaffListForm
            {
                SelectedId = Seq.Config.StaffListId
            };
            form.Init();
            form.ShowDialogAndDispose().IfNotOkThenCancel();

            // This line is reached only after the picker passes IfNotOkThenCancel; the new Id is
            // stored, the lists are reloaded and the grid is redrawn.
            Seq.Config.StaffListId = form.SelectedId;
            RefreshStaffList();
            editor.Update(false);
        }

        private void btnAdd_Click(object sender, EventArgs e)
        {
            // A default entry is added to Status and the grid is redrawn, so the new row appears
            // after the existing ones.
            Status.StaffWorks.Add(new McAccident2StaffWorkInfo());
            editor.Update(false);
        }

        private void dgv_CellContentClick(object sender, DataGridViewCellEventArgs e)
        {
            // Clicks on the column header (-1) or on the custom header row (0) are ignored.
            if (e.RowIndex < 1) return;
            var item = dgv.Rows[e.RowIndex].TagOrDefault<McAccident2StaffWorkInfo>();

            if (e.ColumnIndex == colCalender.Index)
            {
                // The date picker reads and writes the row's item.ActionDate and then calls
                // editor.Update().
                DateTimeSelectForm.ShowAndSelectDate(
                    dgv,
                   () => item.ActionDate.LocalDateTime,
                   date => item.ActionDate = date,
                   () => editor.Update());
            }
            else if (e.ColumnIndex == colDel.Index)
            {
                // The entry is removed from Status and the rows are redrawn, so the grid row
                // disappears.
                Status.StaffWorks.Remove(item);
                editor.Update(false);
            }
        }

        private void dgv_EditingControlShowing(object sender, DataGridViewEditingControlShowingEventArgs e)
        {
            if (dgv.CurrentCell is DataGridViewComboBoxCell)
            {
                if (e.Control is DataGridViewComboBoxEditingControl combobox)
                {
                    // DropDown style lets the user type a name that is not in the list;
                    // CellValidating then adds it.
                    combobox.DropDownStyle = ComboBoxStyle.DropDown;
                }
            }
        }

        private void dgv_CellValidating(object sender, DataGridViewCellValidatingEventArgs e)
        {
            if (dgv.Columns[e.ColumnIndex] == colStaffName)
            {
                // Typed text is trimmed and added to the items before being stored, so " ABC " is
                // saved as "ABC" and the combo accepts it.
                var name = (e.FormattedValue?.ToString() ?? "");
                name = RefreshDgvComboItems(name);
                dgv.Rows[e.RowIndex].Cells[e.ColumnIndex].Value = name;
            }
        }

        /// <summary>
        /// DgvのStaffName列のコンボボックス用のリストを再作成します。
        /// リスト切替・リスト編集・新規値入力時に実行されます。
        /// </summary>
        private string RefreshDgvComboItems(string newStr = "")
        {
            // StaffListから担当者名を取得
            var staffListStr = SelectedStaffList.Staffs.ToList(x => x.Name);
            // Dgvの保全担当者名を取得
            var dgvStr = dgv.Rows.ToList().Skip(DgvHeaderRowCount)
                .ToList(x => x.Cell(colStaffName).Value.ToString());
            // Config内に保存されている保全担当者名を取得
            var configStr = Status.StaffWorks.ToList(x => x.StaffName);

            // Names from the selected list, from the grid rows and from Status are merged in that
            // order.
            var staffNames = new List<string>();
            // 3つのリストを結合
            staffNames.AddRange(staffListStr);
            staffNames.AddRange(dgvStr);
            staffNames.AddRange(configStr);

            // Example: ["A", " A ", ""] becomes ["A"]; Distinct keeps the first occurrence, so
            // list names come first.
            staffNames = staffNames.ToList(x=>x.Trim()) // すべて前後の半角、全角スペースをトリミング
                .RemoveNullOrWhiteSpace()               // 半角、全角スペースの文字列、null、を排除
                .Distinct().ToList();                       // 重複排除

            var combo = (DataGridViewComboBoxColumn)dgv.Columns[colStaffName.Index];
            // 一旦リストをクリアして、地績したリストを再入力
            combo.Items.Clear();
            foreach (var item in staffNames)
            {
                combo.Items.Add(item);
            }

            // 入力文字をトリミングしたのち、NullOrSpace文字でなく、リストに同じ文字がない場合に
            // 入力文字をリストに追加
            newStr = newStr.Trim();
            // A typed name is added only when it is non-blank after trimming and not already
            // present; the trimmed text is returned, or "" when it is blank.
            if (!newStr.IsNullOrEmpty() && !staffNames.Contains(newStr))
            {
                combo.Items.Add(newStr);
            }
            return newStr;
        }

        void SetCellStyle(DataGridViewCell cell, bool readOnly)
        {
            cell.ReadOnly = readOnly;
            // Every cell is reset to the grid default colors, and editable cells then get black
            // text on white.
            cell.Style.BackColor = dgv.DefaultCellStyle.BackColor;
            cell.Style.ForeColor = dgv.DefaultCellStyle.ForeColor;

            if (readOnly) return;

            // 編集可能なセルの色設定
            cell.Style.ForeColor = Color.Black;
            cell.Style.BackColor = Color.White;
        }

        private static string ResStr(int no)
        {
            // Strings are looked up by this form's name and a number.
            return ViewerPlugin.ResStr.Get("McAccident2StaffWorkForm", no);
        }
    }
}
