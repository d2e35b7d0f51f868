/*
 * Handles the form's buttons, grid, menu and load events. Each handler asks Seq to change the
 * condition list or its edit state, then calls editor.Update and Draw so the grid and buttons
 * follow Seq. Grid edits reach the conditions through cell values and Tags, which the editor's
 * CtlToConfig step copies back. The Excel menu items run Seq.ExcelSeq inside a progress dialog and
 * report failures with the program's last error message. Load has to run first, because it fills
 * WorkMaterials, which both the grid and the Excel sequence read.
 */
using Ralvero.Common;
using Ralvero.Common.UI;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.KMLib.Forms;
using System;
using System.Collections.Generic;
using System.Linq;
using GalleVio.AzureDb;
using GalleVio.StandardCuttingConditions;

namespace EvlaTix.StandardCuttingConditionPlugin.Forms {
    /// <summary>コントロールのイベント関係</summary>
    public partial class StandardCCEditForm {
        #region ---- #コントロール イベント ----

        private void btnCondAdd_Click(object sender, EventArgs e) {
            // After a change to the list itself, editor.Update is called with true; the edit-state
            // and search handlers pass false.
            Seq.AddCondition();
            ListRefresh = true;
            editor.Update(true);
            Draw();
        }

        private void btnCondDelete_Click(object sender, EventArgs e) {
            // SelectedGuid is empty when no row with a condition is selected, because
            // dgv_SelectionChanged resets it on every selection change; in that case the handler
            // only shows a message.
            if (SelectedGuid.IsNullOrEmpty()) {
                MsgBox.Show(ResStr(20), ResStr(21));
                return;
            }

            // The confirmation shows the selected condition's ID, and any answer other than OK
            // returns before Seq is touched.
            var mr = MsgBox.Show(string.Format(ResStr(22), SelectedGuid), ResStr(23), MsgBoxButtons.OKCancel);
            if (mr.IsNotOk()) { return; }

            Seq.DeleteCondition(SelectedGuid);
            ListRefresh = true;
            editor.Update(true);
            Draw();
        }

        private void btnEdit_Click(object sender, EventArgs e) {
            Seq.StartEditing();
            editor.Update(false);
            Draw();
        }

        private void btnEditCancel_Click(object sender, EventArgs e) {
            Seq.CancelEditing();
            editor.Update(false);
            Draw();
        }

        private void btnEditEnd_Click(object sender, EventArgs e) {
            // Editing ends only when Seq's validation check passes; otherwise a message is shown
            // and the form stays in edit mode with the entered values kept.
            if (Seq.CheckConditionsValidate().Not()) {
                MsgBox.Show(ResStr(24));
                return;
            }

            Seq.EditingComplete();
            editor.Update(false);
            Draw();
        }

        private void btnMenu_Click(object sender, EventArgs e) {
            // The context menu holding the three Excel items is shown just below the menu button.
            var menu = new EvlaTix.KMLib.Forms.KmContextMenu(cms);
            menu.ShowLower(btnMenu);
        }

        private void btnUpdate_Click(object sender, EventArgs e) {
            Seq.Search();
            editor.Update(false);
            Draw();
        }

        /// <summary>
        /// A change in the date range control only re-runs the editor; a new search happens only
        /// through the update button.
        /// </summary>
        private void ctl_CtlChange(object sender, ConfigCtlChangeEventArgs e) {
            editor.Update();
            Draw();
        }
        
        private void dgv_CellBeginEdit(object sender, System.Windows.Forms.DataGridViewCellCancelEventArgs e) {
            var clmIndex = e.ColumnIndex;
            // Only the list-type columns open a picker; any other column falls through to normal
            // in-cell editing.
            if (ListSelectClms.Any(x => x.Index == clmIndex).Not()) { return; }
            var cc = dgv.Rows[e.RowIndex].TagOrDefault<StandardCuttingCondition>();

            var selected = ShowListSelect(cc, clmIndex);
            // The picker's result is stored in the cell Tag, and e.Cancel keeps the text editor
            // from opening. DgvToCondition later reads that Tag, so the condition changes only
            // when the CtlToConfig step runs while Seq.Editing is true.
            dgv[e.ColumnIndex, e.RowIndex].Tag = selected;
            e.Cancel = true;
            editor.Update();
        }

        private void dgv_CellValidated(object sender, System.Windows.Forms.DataGridViewCellEventArgs e) {
            editor.Update();
        }

        private void dgv_CellValueChanged(object sender, System.Windows.Forms.DataGridViewCellEventArgs e) {
            // Header-row events are ignored, and so are value changes made by code while no cell
            // is in edit mode, such as ConditionToDgv filling the rows.
            if (e.RowIndex < 0) { return; }
            if (dgv.IsCurrentCellInEditMode.Not()) { return; }

            if (StrInputClms.Any(x => x.Index == e.ColumnIndex)) {
                // For the three free-text columns, a value that Tool.ContainsNotValidStr reports
                // shows a warning and calls editor.Update(false) instead of the plain update.
                if (Tool.ContainsNotValidStr(dgv[e.ColumnIndex, e.RowIndex].Value?.ToString() ?? "").Success) {
                    MsgBox.Show(ResStr(25));
                    editor.Update(false);
                    return;
                }
            }

            editor.Update();
        }

        private void dgv_SelectionChanged(object sender, EventArgs e) {
            // The ID is reset first, so an empty selection or a row without a condition Tag leaves
            // no stale ID. MultiSelect is off, so the first selected cell's row is the selected
            // row.
            SelectedGuid = "";
            if (dgv.SelectedCells.Count <= 0) { return; }
            var idx = dgv.SelectedCells[0].RowIndex;

            var conds = dgv.Rows[idx].TagOrDefault<StandardCuttingCondition>();
            if (conds == null) { return; }
            SelectedGuid = conds.ID;
        }
        
        private void StandardCCEditForm_Load(object sender, EventArgs e) {
            // Tool information is refreshed before the first draw, because ConditionToDgv looks up
            // category, maker and substrate names in it.
            ViewerPluginBase.Program.Viewer.DbManager.RefreshToolInfos();

            Skin.Progress(ResStr(28), () => {
                WorkMaterials = ViewerPluginBase.Program.Viewer.DbManager.GetWorkMaterialList(false);
                // The same list is handed to ConditionExcelSeq, so the Excel sequence works from
                // the materials loaded here.
                ConditionExcelSeq.WorkMaterials = WorkMaterials;
            });

            editor.Update(false);
            Draw();
        }
        #endregion

        #region ---- 一般メソッド ----
        void tsmExcelExport_Click(object sender, EventArgs e) {
            // Exporting an empty list only shows a message and writes nothing.
            if (Seq.Conditions.Items.Count == 0) {
                MsgBox.Show(ResStr(29)); 
                return;
            }

            // The default name is the document folder plus a dated file name, and the user can
            // change it in the save dialog.
            var defExportFile = App.DocPath+ "\\StandardCuttingCondition_" 
                + DateTime.Now.ToYYMMDD(true) + ".xlsx";

            var exportFile = KmSaveFileDialog.ShowAndOpen(this
                , new List<string> { "xlsx" }, defExportFile);
            if (exportFile.IsNullOrEmpty()) { return; }

            // ret is set inside the progress callback, so it stays false unless the export reports
            // success.
            var ret = false;
            Skin.Progress(ResStr(30), () => {
                ret = Seq.ExcelSeq.Export(exportFile, Seq.Conditions);
            });

            if (ret.Not()) {
                MsgBox.Show(string.Format(ResStr(31), ViewerPluginBase.Program.LastErrMsg),ResStr(32));
                return;
            }
            Toast.Show(ResStr(33));
        }
        void tsmExcelImport_Click(object sender, EventArgs e) {
            var defImportFile = App.DocPath + "\\";
            var importFile = Utils.SelectReadFile(this
                , new List<string> { "xlsx" }, defImportFile, true);
            if (importFile.IsNullOrEmpty()) { return; }

            StandardCuttingConditionList readCuttingCondition = null;
            var ret = false;
            Skin.Progress(ResStr(34), () => {
                (ret, readCuttingCondition) = Seq.ExcelSeq.Import(importFile);
            });

            if (ret.Not()) {
                MsgBox.Show(string.Format(ResStr(35), ViewerPluginBase.Program.LastErrMsg),ResStr(36));
                return;
            }

            foreach (var cc in readCuttingCondition.Items) {
                // Imported conditions get the current UTC time as UpdateDate. They are inserted
                // ahead of the existing ones and keep their order from the file. This menu item is
                // visible only while Seq.Editing, so the rows join a list that is being edited.
                cc.UpdateDate = DateTimeOffset.UtcNow;
            }
            Seq.Conditions.Items.InsertRange(0, readCuttingCondition.Items);
            Toast.Show(ResStr(37)); 

            editor.Update(false);
            Draw();
        }
        void tsmExcelTemplate_Click(object sender, EventArgs e) {
            // This works like export, but it needs no conditions and uses a fixed default file
            // name.
            var defExportFile = App.DocPath  + "\\StandardCuttingCondition_Template.xlsx";

            var exportFile = KmSaveFileDialog.ShowAndOpen(this
                , new List<string> { "xlsx" }, defExportFile);
            if (exportFile.IsNullOrEmpty()) { return; }

            var ret = false;
            Skin.Progress(ResStr(38), () => {
                ret = Seq.ExcelSeq.TemplateOut(exportFile);
            });

            if (ret.Not()) {
                MsgBox.Show(string.Format(ResStr(39), ViewerPluginBase.Program.LastErrMsg),ResStr(40));
                return;
            }
            Toast.Show(ResStr(41));
        }
        #endregion
    }
}
