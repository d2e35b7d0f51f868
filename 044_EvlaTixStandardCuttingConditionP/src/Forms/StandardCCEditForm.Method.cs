/*
 * Moves condition data between Seq.Conditions and the grid, and keeps the controls in step with
 * Seq.Editing. ConditionToDgv writes one condition into a row: ids go in cell Tags, display names
 * in cell Values, and the condition object in the row Tag. DgvToCondition reads those Tags and
 * Values back into the object held by the row. CreateFlow registers both directions with the
 * EditorFlow that the editor's ConfigToCtl and CtlToConfig events drive. Draw sets button
 * visibility and per-cell read-only state, and ShowListSelect opens the pickers for the list-type
 * columns.
 */
using Ralvero.Common;
using Ralvero.Common.UI;
using Ralvero.Common.Data;
using EvlaTix.KMLib.ToolRelated;
using GalleVio.AzureDb;
using GalleVio.StandardCuttingConditions;
using System;
using System.Collections.Generic;
using System.Linq;
using EvlaTix.KMLib;
using GalleVio;
using EvlaTix.KMLib.Forms;
using System.Windows.Forms;
using GalleVio.SqlServerModel;

namespace EvlaTix.StandardCuttingConditionPlugin.Forms {
    /// <summary>メソッド関係</summary>
    public partial class StandardCCEditForm {

        #region ---- ConfigToCtl/CtlToConfig  ----
        void ConditionConfigToCtl() {
            var conds = Seq.Conditions;
            // The row count follows the condition list, and row x shows conds[x], so the grid
            // order matches the list order.
            dgv.RowCount = conds.Items.Count;
            for (var x = 0; x < dgv.RowCount; x++) {
                var cond = conds[x];
                ConditionToDgv(x, cond);
            }

            // This clears the flag that the add and delete handlers set, once the rows have been
            // rebuilt.
            ListRefresh = false;
        }
        void ConditionCtlToConfig() {
            for (var x = 0; x < dgv.RowCount; x++) {
                // Each row is written back into the condition object that ConditionToDgv stored in
                // its row Tag.
                var cond = dgv.Rows[x].TagOrDefault<StandardCuttingCondition>();
                DgvToCondition(x, cond);
            }
        }
        void ConditionToDgv(int rowIndex, StandardCuttingCondition cond) {
            var row = dgv.Rows[rowIndex];
            // Each numeric column gets a range: cutting speed goes up to 2000, the per-revolution
            // and per-tooth feeds up to 10, and the diameter and length columns up to 99999.999.
            foreach (var column in NumericClms) {
                Range<double> range;
                if (column == clmCutSpeed)  { range = CutSpeedRange; }
                else if (column == clmMmPerRev) { range = PerRevRange; }
                else if (column == clmMmPerTooth) { range = PerToothRange; }
                else { range = NumericCellRange; }

                row.Cell(column).AsNumeric().SetRange(range);
            }

            // The row Tag keeps the condition, so that selection, the pickers and DgvToCondition
            // can reach it.
            row.Tag = cond;
            row.Cell(clmId).Value = cond.ID;
            row.Cell(clmToolMajorType).Tag = cond.ToolCategory;
            row.Cell(clmToolMajorType).Value = ToolInfos.FindCategory(cond.ToolCategory)?.GetName();
            
            // A subcategory is kept only if it exists under the current category. For example,
            // category 3 with a subcategory whose parent is 2 is reset to -1; this changes the
            // condition itself, not just the cell.
            var fcs = ToolInfos.ToolSubcategories.FirstOrDefault(x=>x.No == cond.ToolSubcategory && x.ParentCategoryNo == cond.ToolCategory);
            if (fcs == null) {
                cond.ToolSubcategory = -1;
            }
            row.Cell(clmToolMinorType).Tag = cond.ToolSubcategory;
            row.Cell(clmToolMinorType).Value = ToolInfos.FindSubcategory(cond.ToolSubcategory)?.GetName();

            // List columns store the id in the Tag and a display name in the Value. A failed
            // lookup leaves the cell text blank while the Tag still holds the id.
            row.Cell(clmWorkMaterial).Tag = cond.WorkMaterial;
            WorkMaterial fm = WorkMaterials.FindWorkMaterial(cond.WorkMaterial);
            row.Cell(clmWorkMaterial).Value = fm?.MaterialCode ?? "";

            row.Cell(clmToolDiaMin).Value = cond.ToolDiaMin;
            row.Cell(clmToolDiaMax).Value = cond.ToolDiaMax;
            row.Cell(clmLength_DiaMax).Value = cond.Length_DiaMax;

            row.Cell(clmCuttingRoughness).Tag = cond.CuttingRoughness;
            row.Cell(clmCuttingRoughness).Value = cond.CuttingRoughnessType.NameStandard();
            row.Cell(clmCutSpeed).Value = cond.CutSpeed;
            row.Cell(clmMmPerRev).Value = cond.MmPerRev;
            row.Cell(clmMmPerTooth).Value = cond.MmPerTooth;

            row.Cell(clmToolChipMaker).Tag = cond.ToolChipMaker;
            row.Cell(clmToolChipMaker).Value = ToolInfos.FindManufacture(cond.ToolChipMaker)?.GetName();

            row.Cell(clmToolModelNo).Value = cond.ToolModelNo;
            row.Cell(clmToolName).Value = cond.ToolName;
            
            row.Cell(clmCutterHeadMaker).Tag = cond.CutterHeadMaker;
            row.Cell(clmCutterHeadMaker).Value = ToolInfos.FindManufacture(cond.CutterHeadMaker)?.GetName();
            row.Cell(clmCutterHeadModelNo).Value = cond.CutterHeadModelNo;

            row.Cell(clmToolSubstrate).Tag = cond.ToolSubstrate;
            row.Cell(clmToolSubstrate).Value = ToolInfos.FindSubstrate(cond.ToolSubstrate)?.GetName();

            row.Cell(clmCutterHeadType).Tag = cond.CutterHeadType;
            row.Cell(clmCutterHeadType).Value = cond.CutterHeadTypeEnum.Name();
            // The update date is kept in the Tag as its raw value and shown as formatted text.
            row.Cell(clmUpdateDate).Tag = cond.UpdateDate;
            row.Cell(clmUpdateDate).Value = cond.UpdateDate.ToYYYYMMDD_HHMMSS(false);
        }
        /// <summary>
        /// Missing Tags fall back to -1, and empty numeric or text cells to 0 or an empty string.
        /// ToolSubstrate and CutterHeadType use TagOrDefault&lt;int&gt;() with no explicit
        /// fallback. ID and UpdateDate are not read back, so the grid never overwrites them.
        /// </summary>
        void DgvToCondition(int rowIndex, StandardCuttingCondition cond) {
            var row = dgv.Rows[rowIndex];

            cond.ToolCategory = row.Cell(clmToolMajorType).TagOrDefault(-1);
            cond.ToolSubcategory = row.Cell(clmToolMinorType).TagOrDefault(-1);
            cond.WorkMaterial = row.Cell(clmWorkMaterial).TagOrDefault(-1);

            cond.ToolDiaMin = row.Cell(clmToolDiaMin).GetValue(0d);
            cond.ToolDiaMax = row.Cell(clmToolDiaMax).GetValue(0d);
            cond.Length_DiaMax = row.Cell(clmLength_DiaMax).GetValue(0d);

            cond.CuttingRoughness = row.Cell(clmCuttingRoughness).TagOrDefault(-1);
            cond.CutSpeed = row.Cell(clmCutSpeed).GetValue(0d);
            cond.MmPerRev = row.Cell(clmMmPerRev).GetValue(0d);
            cond.MmPerTooth = row.Cell(clmMmPerTooth).GetValue(0d);

            cond.ToolChipMaker = row.Cell(clmToolChipMaker).TagOrDefault(-1);
            cond.ToolModelNo = row.Cell(clmToolModelNo).GetValue("");
            cond.ToolName = row.Cell(clmToolName).GetValue("");
            cond.ToolSubstrate = row.Cell(clmToolSubstrate).TagOrDefault<int>();

            cond.CutterHeadMaker = row.Cell(clmCutterHeadMaker).TagOrDefault(-1);
            cond.CutterHeadModelNo = row.Cell(clmCutterHeadModelNo).GetValue("");
            cond.CutterHeadType = row.Cell(clmCutterHeadType).TagOrDefault<int>();
        }
        #endregion

        #region ---- Draw 表示更新  ----
        internal void Draw() {
            // This returns early when Seq is null, which happens when the constructor stops in
            // design mode.
            if (Seq == null) { return; }

            // Search is disabled while editing, and the add, delete, cancel and finish buttons
            // show only during editing.
            btnUpdate.Enabled = Seq.Editing.Not();
            btnEdit.Visible = Seq.Editing.Not();
            btnEditCancel.Visible = Seq.Editing;
            btnEditEnd.Visible = Seq.Editing;
            btnCondAdd.Visible = Seq.Editing;
            btnCondDelete.Visible = Seq.Editing;
            DrawStatusLabel();

            for (var x = 0; x < dgv.RowCount; x++) {
                SetRowReadOnly(x);
            }

            // With no row selected, rows and columns are sized to their content and the selection
            // is cleared; while a row is selected the layout is left as is.
            if (SelectedGuid.IsNullOrEmpty()) {
                dgv.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCells);
                dgv.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells);
                dgv.ClearSelection();
            }

            // Excel import is offered only in edit mode.
            tsmExcelImport.Visible = Seq.Editing;
        }
        void DrawStatusLabel() {
            editingStateLabelCtrl.IsEditing = Seq.Editing;
        }
        #endregion

        /// <summary>
        /// ConfigToCtl fills the date range and the grid from Config and Seq. CtlToConfig always
        /// copies the date range back, but copies grid rows only while editing, so grid changes
        /// made outside edit mode never reach the conditions.
        /// </summary>
        void CreateFlow() {
            Flow = new(this);

            // 以下の順で登録
            
            Flow.AddConfigToCtl(() => {
                dateRangeCtrl.SetValue(Config.StartDate, Config.EndDate);
                ConditionConfigToCtl();
            });
            Flow.AddCtlToConfig(() => {
                Config.StartDate = dateRangeCtrl.Min;
                Config.EndDate = dateRangeCtrl.Max;

                if (Seq.Editing.Not()) { return; }
                ConditionCtlToConfig();
            });

        }

        void editor_ConfigToCtl(object sender, EventArgs e) {
            // In this form, the editor's two events are the only callers of Flow, so grid and
            // config sync happen through editor.Update calls.
            Flow.ConfigToCtl();
        }

        void editor_CtlToConfig(object sender, EventArgs e) {
            Flow.CtlToConfig();
        }

        List<ToolSubcategory> GetSubcategories(int categoryIndex) {
            // This returns the subcategories whose parent is the given category number; an unknown
            // number gives an empty list.
            return Infos.ToolSubcategories.Where(x => x.ParentCategoryNo == categoryIndex).ToList();
        }
        /// <summary>
        /// Every cell is read-only outside editing, and the ID and update-date cells stay read-only
        /// even while editing.
        /// </summary>
        void SetRowReadOnly(int rowIndex) {
            for (var i = 0; i < dgv.Rows[rowIndex].Cells.Count; i++) {
                var cell = dgv.Rows[rowIndex].Cells[i];
                var ro = Seq.Editing.Not();
                if (cell.ColumnIndex.EqualsAny(clmId.Index, clmUpdateDate.Index)) { ro = true; }
                cell.SetReadOnly(ro);
            }
        }
        /// <summary>
        /// Each picker starts from the condition's current value and returns the chosen id as an
        /// int. If the picker is cancelled, the current value is returned unchanged, and a column
        /// not handled here returns null.
        /// </summary>
        object? ShowListSelect(StandardCuttingCondition currentCC, int columnIndex) {
            object? ret = null;
            if (columnIndex == clmToolMajorType.Index) { // "工具分類(大)"
                var intCategory = currentCC.ToolCategory;
                ShowListSelect(ref intCategory, Infos.ToolCategories, x => x.No, x => x.GetName(ResString.Language));
                ret = intCategory;

            } else if (columnIndex == clmToolMinorType.Index) { // "工具分類(小)"
                var intSub = currentCC.ToolSubcategory;
                // Subcategories are limited to the row's current category, so the major type
                // decides what can be picked here.
                ShowListSelect(ref intSub, GetSubcategories(currentCC.ToolCategory), x => x.No, x => x.GetName(ResString.Language));
                ret = intSub;

            } else if (columnIndex == clmWorkMaterial.Index) { // "使用工種" 
                int mate = currentCC.WorkMaterial;
                var currentWm = WorkMaterials.FirstOrDefault(x => x.Id.Equals(mate));
                var args = new WorkMaterialSelectArgs {
                    SelectItems = WorkMaterials,
                    SelectedMaterialList = currentWm != null?new List<WorkMaterial>() { currentWm }: null,
                    Categories = WorkMaterialCategory,
                };
                var selected = WorkMaterialFunc.SelectWorkMaterial(this, args);
                // The work-material picker's null result, as on cancel, keeps the current id.
                if (selected != null) { mate = selected.Id; }
                ret = mate;

            } else if (columnIndex == clmCuttingRoughness.Index) { // "仕上げ種別"
                var process = currentCC.CuttingRoughnessType;
                // Enum values serve as their own items and are cast to int for the cell Tag.
                ShowListSelect(ref process, ProcessTypeMixin.GetAll(false), x => x, x => x.NameStandard());
                ret = (int)process;

            } else if (columnIndex == clmToolChipMaker.Index) { // "工具メーカー"
                var manu = currentCC.ToolChipMaker;
                ShowListSelect(ref manu, Infos.ToolManufacture, x => x.Id, x => x.GetName(ResString.Language));
                ret = manu;

            } else if (columnIndex == clmCutterHeadMaker.Index) { // "カッターヘッド メーカー"
                var manu = currentCC.CutterHeadMaker;
                ShowListSelect(ref manu, Infos.ToolManufacture, x => x.Id, x => x.GetName(ResString.Language));
                ret = manu;

            } else if (columnIndex == clmToolSubstrate.Index) { // "工具基質"
                var substrate = currentCC.ToolSubstrate;
                ShowListSelect(ref substrate, Infos.ToolSubstrates, x => x.No, x => x.GetName(ResString.Language));
                ret = substrate;

            } else if (columnIndex == clmCutterHeadType.Index) { // "カッターヘッドタイプ"
                var toolHeadType = currentCC.CutterHeadTypeEnum;
                ShowListSelect(ref toolHeadType, ToolHeadTypeMixin.GetAll(true), x => x, x => x.Name());
                ret = (int)toolHeadType;

            }
            return ret;
        }
        /// <summary>
        /// This shows a topmost selection dialog over the items. On cancel, prop is left as it was;
        /// otherwise it takes the converted selected item.
        /// </summary>
        void ShowListSelect<T, V>(ref T prop, List<V> items, Func<V, T> itemConverter, Func<V, string> nameConverter) {
            var sel = new KmSelectForm<V>();
            sel.TopMost = true;
            sel.SetItems(items, nameConverter);

            if (sel.ShowDialogAndDispose(this).IsCancel()) { return; }
            var item = sel.SelectedValue;
            prop = itemConverter(item);
        }
    }
}
