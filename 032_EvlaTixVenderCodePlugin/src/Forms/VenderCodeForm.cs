/*
 * VenderCodeForm shows vendor code settings in a grid bound to the view model's VenderCodeMng and
 * switches between a read-only browse mode and an edit mode held in _isEditing. Draw() turns that
 * flag into button visibility, grid read-only state, selection mode and text colour, and every
 * handler that changes the mode or the rows calls it afterwards. Apart from the vendor code
 * column, cells are never typed into: starting an edit opens a selection form through the view
 * model and cancels the in-cell edit. Data is loaded in Shown; finishing an edit validates,
 * confirms, updates and reloads, while cancelling undoes the changes.
 */
using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;
using EvlaTix.VenderCodePlugin.ViewModels;
using Ralvero.Common.UI;
using GalleVio;

namespace EvlaTix.VenderCodePlugin.Forms
{
    internal partial class VenderCodeForm : MdiChildFormBase
    {
        public override string MenuId
        {
            get { return ViewerPlugin.MenuId; }
        }

        /// <summary>
        /// Owns the grid's data source and does all loading, validation, saving, undo, sorting and
        /// Excel transfer for this form.
        /// </summary>
        private VenderCodeViewModel _vm = new VenderCodeViewModel();
        /// <summary>
        /// The only mode flag Draw reads; it starts false, so the form opens in browse mode.
        /// </summary>
        private bool _isEditing = false;

        public VenderCodeForm()
        {
            InitializeComponent();

            // In the designer, runtime setup such as Gui and resource lookups is skipped, so the
            // designer-time texts stay visible.
            if (Program.IsDesignMode) return;
            Gui.Init(this);
            //ﾘｿｰｽ文字設定
            this.ChangeFont();
            this.RefreshTabIndex();

            pnlBorder2.BackColor = Gui.AccentColor;
            //--------------------------------------
            btnRemove.Text = ResStr(11); // 条件削除
            // Each ResStr number replaces the designer-time text with a resource looked up under
            // this form's name.
            btnAdd.Text = ResStr(12); // 条件追加
            btnEditCancel.Text = ResStr(13); // 編集ｷｬﾝｾﾙ
            btnEditEnd.Text = ResStr(14); // 編集完了
            btnEditStart.Text = ResStr(15); // 編集
            //DGVﾍｯﾀﾞ表示名
            clmVenderCode.HeaderText = ResStr(16);
            clmVenderCodeType.HeaderText = ResStr(17);
            clmCountry.HeaderText = ResStr(18);
            clmCompany.HeaderText = ResStr(19);
            clmFactory.HeaderText = ResStr(20);
            //--------------------------------------
            btnClose.Text = ResStr(21);
            Text = ResStr(22);
            btnWriteToExcel.Text = ResStr(23); //EXCEL出力
            btnReadFromExcel.Text = ResStr(24); // EXCEL入力


            //DataGridView
            dgv.AutoGenerateColumns = false;
            dgv.DataSource = _vm.VenderCodeMng;
            clmVenderCode.DataPropertyName = "VenderCode";
            clmVenderCodeType.DataPropertyName = "McLocationCategoryType";
            clmCountry.DataPropertyName = "Country";
            clmCompany.DataPropertyName = "Company";
            clmFactory.DataPropertyName = "Factory";

            // 各コンボボックスごとの項目を設定
            clmCountry.Tag = McLocationCategoryType.Country;
            // The Tag marks the three location columns; CellBeginEdit and CellFormatting check for
            // a McLocationCategoryType tag to handle them together, and clmVenderCodeType has no
            // Tag, so it takes its own branch.
            clmCompany.Tag = McLocationCategoryType.Company;
            clmFactory.Tag = McLocationCategoryType.Factory;
        }

        private void VenderCodeForm_Load(object sender, EventArgs e)
        {
            // Draws the initial browse-mode state before any data has been loaded.
            Draw();
            
        }

        
        private void VenderCodeForm_Shown(object sender, EventArgs e)
        {
            // DoEvents lets the form paint before the blocking progress display runs _vm.Init;
            // Draw then runs again so btnRemove.Enabled reflects the loaded rows.
            System.Windows.Forms.Application.DoEvents();
            Skin.Progress(ResStr(1), () =>
            {
                _vm.Init();
            });
            Draw();
        }

        private void Draw()
        {
            btnEditStart.Visible = !_isEditing;
            btnReadFromExcel.Visible = !_isEditing;
            btnWriteToExcel.Visible = !_isEditing;
            btnEditEnd.Visible = _isEditing;
            btnEditCancel.Visible = _isEditing;
            btnAdd.Visible = _isEditing;
            btnRemove.Visible = _isEditing;
            // Depends on the current cell, so Draw has to run again after rows are added, removed
            // or loaded.
            btnRemove.Enabled = dgv.CurrentCell != null;

            editingStateLabelCtrl.IsEditing = _isEditing;
            dgv.ReadOnly = !_isEditing;
            {
                // The current cell is saved and restored around the SelectionMode change so the
                // cursor stays on the same cell when switching modes.
                var selectedCell = dgv.CurrentCell;
                dgv.SelectionMode = _isEditing
                    ? DataGridViewSelectionMode.CellSelect
                    : DataGridViewSelectionMode.FullRowSelect;
                dgv.CurrentCell = selectedCell;
            }
            {
                // Dimmed silver text in browse mode and white text in edit mode, applied to both
                // normal and alternating rows.
                var color = _isEditing ? Color.White : Color.Silver;
                dgv.DefaultCellStyle.ForeColor = color;
                dgv.AlternatingRowsDefaultCellStyle.ForeColor = color;
            }
        }

        #region [ 編集ﾓｰﾄﾞ関係 ]

        /// <summary>[ 編集 ]ボタン</summary>
        private void btnEditStart_Click(object sender, EventArgs e)
        {
            EditStart();
        }

        /// <summary>編集開始</summary>
        private void EditStart()
        {
            _isEditing = true;
            Draw();

            if (dgv.CurrentCell != null)
            {
                // After Draw switches to CellSelect, this re-selects the current cell so its
                // highlight shows at once.
                dgv.CurrentCell.Selected = true;
            }
        }

        /// <summary>[ EXCEL入力 ]ボタン</summary>
        private void btnReadFromExcel_Click(object sender, EventArgs e)
        {
            // Edit mode starts only when the import reports success, so imported rows can then be
            // committed or undone like manual edits.
            if(_vm.ReadFromExcel(this))
            {
                EditStart();
            }
        }

        /// <summary>[ EXCEL出力 ]ボタン</summary>
        private void btnWriteToExcel_Click(object sender, EventArgs e)
        {
            // Export is wrapped so that an exception is shown as a message, and the form stays in
            // browse mode.
            Skin.ExceptionMsg(() => { _vm.WriteToExcel(this); });
        }

        /// <summary>[ 編集完了 ]ボタン</summary>
        private void btnEditEnd_Click(object sender, EventArgs e)
        {
            // On a failed validation the message is shown and the form stays in edit mode; nothing
            // is saved.
            var (canUpdate, canNotUpdateMessage) = _vm.GetValidatedMessage();
            if(!canUpdate) 
            {
                MsgBox.Show(canNotUpdateMessage, ResStr(2)); // 編集完了
                return;
            }

            if (MsgBox.Show(ResStr(3), ResStr(4), MsgBoxButtons.OKCancel).IsNotOk()) return;

            // Saving and reloading run together under one progress display, and edit mode is left
            // only after both have returned.
            Skin.Progress(ResStr(5), () =>
            {
                _vm.Update();
                _vm.Init();
            });
            _isEditing = false;
            Draw();
        }

        /// <summary>[ 編集ｷｬﾝｾﾙ ]ボタン</summary>
        private void btnEditCancel_Click(object sender, EventArgs e)
        {
            // The discard prompt appears only when something changed; if the user declines,
            // _isEditing stays true, which btnClose_Click checks before closing.
            if(_vm.IsChanged()) {
                if (MsgBox.Show(ResStr(6), ResStr(7), MsgBoxButtons.OKCancel).IsNotOk()) return;
            }

            _vm.Undo();
            _isEditing = false;
            Draw();
        }
        #endregion

        private void btnAdd_Click(object sender, EventArgs e)
        {
            _vm.Add();
            Draw();

            // Moves the cursor to the vendor code cell of the last grid row.
            dgv.CurrentCell = dgv[clmVenderCode, dgv.RowCount - 1];
        }

        private void btnRemove_Click(object sender, EventArgs e)
        {
            // Returns without action when there is no current row; rows with a blank vendor code
            // are removed without a prompt.
            var item = dgv.CurrentRow?.DataBoundItem as VenderCodeInfoSetting;
            if (item == null) return;
            // ベンダーコードが入力されている行を削除しようとすると確認メッセージを出す
            if (item.VenderCode.IsNullOrWhiteSpace().Not() &&
                MsgBox.Show(string.Format(ResStr(8), item.VenderCode), ResStr(9), MsgBoxButtons.OKCancel).IsNotOk()
                ) return;

            // The cursor is moved one row down before the item is removed from the bound list.
            dgv.CurrentCell = dgv.CurrentCell?.OffsetRow(1);
            _vm.Remove(item);
            Draw();

        }

        #region ﾎﾞﾀﾝ関係

        /// <summary>[ 閉じる ]ボタン</summary>
        private void btnClose_Click(object sender, EventArgs e)
        {
            // 編集中の場合は、編集を取りやめる。
            if(_isEditing) { btnEditCancel_Click(sender, e); }
            // 終了を確定したら閉じる。
            if(_isEditing.Not()) { Close(); }
        }

        #endregion

        private void dgv_CellBeginEdit(object sender, DataGridViewCellCancelEventArgs e)
        {
            var column = dgv.Columns[e.ColumnIndex];
            // Only the vendor code column is edited in place; every other column has its edit
            // cancelled below.
            if (column == clmVenderCode) return;
            var item = dgv.Rows[e.RowIndex].DataBoundItem as VenderCodeInfoSetting;

            // The target column passes its DataPropertyName, while location columns pass their
            // category from Tag; Refresh then shows the value chosen in the selection form.
            if (column == clmVenderCodeType)
            {
                // 対象
                _vm.SetValueWithSelectForm(this, item, column.DataPropertyName);
            }
            else if (column.Tag is McLocationCategoryType)
            {
                // 国名，会社名，工場名
                var mcLocationCategoryType = (McLocationCategoryType)column.Tag;
                _vm.SetValueWithSelectForm(this, item, mcLocationCategoryType);
            }
            dgv.Refresh();
            // セル編集を抑制
            e.Cancel = true;
        }

        private void dgv_CellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
        {
            // Header cells have negative indices and are skipped.
            if (e.ColumnIndex < 0 || e.RowIndex < 0) return;
            var column = dgv.Columns[e.ColumnIndex];
            var cell = dgv[e.ColumnIndex, e.RowIndex];
            var item = dgv.Rows[e.RowIndex].DataBoundItem as VenderCodeInfoSetting;
            // Despite its name, this holds the error text that is finally written to the cell.
            var columnName = string.Empty;

            if (column == clmVenderCode)
            {
                columnName = item.GetError(nameof(VenderCodeInfoSetting.VenderCode));
                // The item's own validation error comes first; if there is none and the item is in
                // OverlappedVenderCodes, the duplicate message is shown instead.
                if(columnName.IsNullOrWhiteSpace() && _vm.VenderCodeMng.OverlappedVenderCodes.Contains(item)) columnName = ResStr(10);
            }
            if (column == clmVenderCodeType)
            {
                //対象（人間が読み取れる列挙体表現に）
                e.Value = GalleVio.McLocationCategoryTypeMixIn.Name((McLocationCategoryType)e.Value);
                // Replaces the raw enum value with its display name.
                e.FormattingApplied = true;
            }
            if (column.Tag is McLocationCategoryType)
            {
                // 国名，会社名，工場名
                var _ = (McLocationCategoryType)column.Tag;
                columnName = item.GetError(column.DataPropertyName);
            }

            // Assigned on every format, so an empty string clears an earlier error on the cell.
            cell.ErrorText = columnName;
        }

        private void dgv_CellEndEdit(object sender, DataGridViewCellEventArgs e)
        {
            // Only vendor code cells can finish an edit, because other edits are cancelled;
            // recomputing duplicates here lets CellFormatting flag them.
            if (dgv.Columns[e.ColumnIndex] == clmVenderCode)
            {
                _vm.VenderCodeMng.ValidateOverlappedVenderCodes();
            }
        }

        private void dgv_ColumnHeaderMouseClick(object sender, DataGridViewCellMouseEventArgs e)
        {
            // セル，行を記憶
            var currentCell = dgv.CurrentCell;
            var currentRowItem = dgv.CurrentRow?.DataBoundItem;
            var columnName = dgv.Columns[e.ColumnIndex].DataPropertyName;

            // The view model sorts by the clicked column's bound property name.
            _vm.Sort(columnName);

            // 形へ焦点を再フォーカスさせる
            if (currentRowItem != null && currentCell != null)
            {
                // The row is found again by comparing bound objects by reference, and the cursor
                // is put back in the same column on that row.
                var row = dgv.Rows.ToList().FirstOrDefault(x => x.DataBoundItem == currentRowItem);
                dgv.CurrentCell = dgv[currentCell.ColumnIndex, row.Index];
            }
        }

        private static string ResStr(int no)
        {
            // Resource strings are keyed by this form's name and a number.
            return ViewerPlugin.ResStr.Get(nameof(VenderCodeForm), no);
        }
    }

}
