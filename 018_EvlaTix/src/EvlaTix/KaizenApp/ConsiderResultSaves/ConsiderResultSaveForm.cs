/*
 * Lets the user review a list of improvement-consideration results in a grid and record for each
 * one whether it was applied, not applicable or not considered, plus an improvement figure and
 * remarks. The result list lives in Seq.EditedResults; an Editor component moves data between it
 * and the grid through editor_ConfigToCtl, editor_CtlToConfig and editor_Validate. Each grid row's
 * Tag holds its result object, which is how edits, sorting and validation find the data behind a
 * row. Two frozen grid rows stand in for column headers, so every data-row index is offset by
 * HeaderRowCount. The OK button validates and saves through Seq; Cancel asks first when there are
 * unsaved edits.
 */
namespace EvlaTix.KaizenApp.ConsiderResultSaves;

using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;

using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.ViewerPluginBase;
using EvlaTix.KMLib.Forms;
using KM = EvlaTix.KMLib.Controls;
using SWF = System.Windows.Forms;

using static EvlaTix.KMLib.Controls.Gui;
using static EvlaTix.KMLib.Controls.DataGridViewMixIn;

using GalleVio.AzureDb;
using GalleVio.KaizenApps;

internal class ConsiderResultSaveForm : KmDialogBase {

    #region //フィールド / Fields

    #region //定数・列挙体
    /// <summary>
    /// Number of grid rows at the top that DgvInit turns into a two-level header; every data row
    /// sits at its list index plus this value.
    /// </summary>
    private const int HeaderRowCount = 2;
    #endregion

    #region //フォーム
    private IContainer components;
    private KM.KmButton btnOk;
    private SWF.Panel panel1;
    private KM.KmButton btnCancel;
    private KM.KmDataGridView dgv;
    private Editor editor;
    private SWF.DataGridViewTextBoxColumn clmPartsNo;
    private SWF.DataGridViewTextBoxColumn clmProcess;
    private SWF.DataGridViewTextBoxColumn clmMainPrgNo;
    private SWF.DataGridViewTextBoxColumn clmTool;
    private SWF.DataGridViewTextBoxColumn clmPotentialItem;
    private SWF.DataGridViewTextBoxColumn clmImpPotential;
    private DataGridViewCheckBoxExColumn clmResultApplied;
    private DataGridViewCheckBoxExColumn clmResultNotApplicable;
    private DataGridViewCheckBoxExColumn clmResultNotConsidered;
    private SWF.DataGridViewTextBoxColumn clmImpPerformance;
    private SWF.DataGridViewTextBoxColumn clmRemarks;
    #endregion

    #region //初期化済プロパティなど
    /// <summary>
    /// Null when the designer constructor is used; the form's logic needs the constructor that
    /// takes a sequence.
    /// </summary>
    private ConsiderResultSaveSeq Seq { get; }
    /// <summary>
    /// A new list is built on each access, in the same order as the type array in DgvInit and the
    /// tuples in editor_CtlToConfig, so the three must be kept aligned.
    /// </summary>
    private List<DataGridViewCheckBoxExColumn> ResultChkClms => [
        this.clmResultApplied, this.clmResultNotApplicable, this.clmResultNotConsidered
    ];
    /// <summary>
    /// Every other column, in grid order; these get a single header cell spanning both header rows.
    /// </summary>
    private List<SWF.DataGridViewColumn> NonResultChkClms => [
        .. dgv.Columns.ToList().Where(x => !ResultChkClms.Contains(x))
    ];
    /// <summary>「OK」ボタンがクリックされているかどうかを取得します。
    /// </summary>
    private bool IsClickedOkBtn { get; set; }
    /// <summary>
    /// Works after sorting too, because SortCompareForCustomHeaderRows keeps the header rows ahead
    /// of the data rows.
    /// </summary>
    private IEnumerable<SWF.DataGridViewRow> DgvDataRows => dgv.Rows.ToList().Skip(HeaderRowCount);
    /// <summary>
    /// Filled in DgvInit with the row-0 cell of each non-result column, so a sort glyph can be
    /// written into the caption later.
    /// </summary>
    private Dictionary<SWF.DataGridViewColumn, SWF.DataGridViewTextBoxCell> ClmHeaderCells { get; } = [];
    #endregion

    #endregion

    /// <summary>デザイナー用のコンストラクタです。
    /// </summary>
    public ConsiderResultSaveForm() {
        InitializeComponent();
        // In design mode the constructor stops after building the controls, so no captions or
        // fonts are loaded.
        if (Program.IsDesignMode) {
            return;
        }

        this.Init();
        this.ChangeFont();
        this.RefreshTabIndex();

        // Replaces the designer placeholder captions with resource strings; DgvInit later copies
        // these captions into the header rows, so this must run first.
        this.btnCancel.Text = ResStr(12);
        this.clmPartsNo.HeaderText = ResStr(13);
        this.clmProcess.HeaderText = ResStr(14);
        this.clmMainPrgNo.HeaderText = ResStr(15);
        this.clmTool.HeaderText = ResStr(16);
        this.clmPotentialItem.HeaderText = ResStr(17);
        this.clmImpPotential.HeaderText = ResStr(18);
        this.clmResultApplied.HeaderText = ResStr(19);
        this.clmResultNotApplicable.HeaderText = ResStr(20);
        this.clmResultNotConsidered.HeaderText = ResStr(21);
        this.clmImpPerformance.HeaderText = ResStr(22);
        this.clmRemarks.HeaderText = ResStr(23);
        this.Text = ResStr(24);
    }

    /// <summary>改善検討結果入力画面を初期化します。
    /// </summary>
    /// <param name="seq">シーケンス</param>
    public ConsiderResultSaveForm(ConsiderResultSaveSeq seq) : this() {
        // Runs after the parameterless constructor, so nothing in that constructor can use Seq.
        this.Seq = seq;
    }

    private void ConsiderResultSaveForm_Load(object sender, EventArgs e) {
        if (Program.IsDesignMode) {
            return;
        }

        // Header rows must exist before the first update, because editor_ConfigToCtl writes data
        // from row HeaderRowCount onward.
        DgvInit();
        this.editor.Update(doCtlToConfig: false);
    }

    private void DgvInit() {
        // The grid's own headers are hidden; the first two rows are styled with the header style
        // and frozen so they stay visible while scrolling.
        dgv.ColumnHeadersVisible = false;

        // DataGridView初期化
        dgv.RowCount = HeaderRowCount;
        HeaderRowCount.Times().ToList().ForEach(x => {
            var row = dgv.Rows[x];
            row.DefaultCellStyle = dgv.ColumnHeadersDefaultCellStyle.Clone();
            row.Frozen = true;
        });

        // 結果項目以外の列ヘッタ設定
        NonResultChkClms.ForEach(x => {
            // SetSpan takes columns then rows here, so this cell covers one column and both header
            // rows.
            var cell = dgv[x, 0].AsText();
            cell.SetSpan(1, HeaderRowCount);
            cell.Value = x.HeaderText;
            cell.ReadOnly = true;

            // ソートに応じて列ヘッダの文字列を変えるためにキャッシュしておく
            this.ClmHeaderCells[x] = cell;
        });

        // 結果項目列セル初期化
        ResultChkClms.Product(HeaderRowCount.Times()).ToList().ForEach(
            x => dgv[x.Item1, x.Item2] = new SWF.DataGridViewTextBoxCell());

        // 結果項目列ヘッダ設定
        var firstCell = dgv[ResultChkClms.First(), 0];
        // The row-0 cell of the first result column spans all three result columns as a group
        // caption.
        firstCell.SetSpan(ResultChkClms.Count, 1);
        firstCell.AsText().Value = ResStr(1);   // 改善要求
        firstCell.ReadOnly = true;

        // 改善要求ヘッダで改行が入っているものを考慮して行高さをいじる
        var needNewLine = false;
        ResultChkClms.ForEach(x => {
            var cell = dgv[x, 1];
            cell.AsText().Value = x.HeaderText;
            cell.Style.Alignment = SWF.DataGridViewContentAlignment.MiddleCenter;
            cell.ReadOnly = true;
            // If any caption contains a line break, row 1 is made taller; a 30-pixel row becomes
            // 48.
            needNewLine |= x.HeaderText.Split('\n').Length > 1;
        });
        if (needNewLine) {
            this.dgv.Rows[1].Height = (dgv.Rows[1].Height * 1.6).ToInt();
        }

        // 結果種別をTagに保存しておく
        ConsiderResultType[] values = [
            ConsiderResultType.Applied, ConsiderResultType.NotApplicable, ConsiderResultType.NotConsidered];
        // Tags each result column with its type by position; CheckClmAllCell reads this back.
        ResultChkClms.Zip(values).ToList().ForEach(x => x.Item1.Tag = x.Item2);
    }

    private void editor_CtlToConfig(object sender, EventArgs e) {
        // Reads each data row back into the result object stored in its Tag; rows without a tag
        // are skipped.
        DgvDataRows.ToList().ForEach(RowToResult);

        void RowToResult(SWF.DataGridViewRow row) {
            var item = row.TagOrDefault<KaizenConsiderResult>();
            if (item == null) {
                return;
            }

            var strImpPerformance = GetCellStrValue(row, clmImpPerformance);
            // Blank text stores the unset value, which editor_ConfigToCtl shows as blank again;
            // otherwise the current value is passed to ToDbl as the fallback.
            var impPerformance = strImpPerformance.IsNullOrWhiteSpace()
                ? -9999999.0 /*未設定値*/ : strImpPerformance.ToDbl(item.ImpPerformance);
            item.ImpPerformance = impPerformance;
            item.Remarks = GetCellStrValue(row, clmRemarks);

            // Rebuilds the checkbox state that editor_ConfigToCtl drew for the stored type; an
            // unknown type counts as not considered.
            var (isApplied, isNgApplied, isConsidered) = item.ConsiderResultType switch {
                ConsiderResultType.Applied        => (true, false, false),
                ConsiderResultType.NotApplicable  => (false, true, false),
                ConsiderResultType.NotConsidered  => (false, false, true),
                _                                 => (false, false, true),
            };
            var resChkClm1 = GetChkValue(row, clmResultApplied);
            var resChkClm2 = GetChkValue(row, clmResultNotApplicable);
            var resChkClm3 = GetChkValue(row, clmResultNotConsidered);
            // 変更された改善要求が1つでない場合は、
            // 現在のConsiderResultTypeのまま
            item.ConsiderResultType = (isApplied ^ resChkClm1, isNgApplied ^ resChkClm2, isConsidered ^ resChkClm3) switch {
                (true, false, false) => ConsiderResultType.Applied,
                (false, true, false) => ConsiderResultType.NotApplicable,
                (false, false, true) => ConsiderResultType.NotConsidered,
                _                    => item.ConsiderResultType,
            };

            string GetCellStrValue(SWF.DataGridViewRow row, SWF.DataGridViewColumn col) 
                    => dgv[col, row.Index].AsText().Value as string ?? "";
            bool GetChkValue(SWF.DataGridViewRow row, SWF.DataGridViewColumn col)
                    => dgv[col, row.Index].AsCheckEx().Value is bool bv && bv;
        }
    }

    private void editor_Validate(object sender, EventArgs e) {
        // Rows without a result tag are skipped by the null-conditional call.
        this.DgvDataRows.ToList().ForEach(row => {
            var item = row.TagOrDefault<KaizenConsiderResult>();
            item?.Validate();
        });
    }

    private void AdjustDgvColumnWidth() {
        // 部品番号・工程の列幅を調整
        this.clmPartsNo.Width = dgv.Font.MaxPreferredWidth(this.Seq.EditedResults.Select(x => x.PartsNum))
                                + 20 /*余白分*/;
        this.clmPartsNo.Width = Math.Min(this.clmPartsNo.Width, 400 /*MaxWidth*/);    
        this.clmProcess.Width = dgv.Font.MaxPreferredWidth(this.Seq.EditedResults.Select(x => x.ProcessName))
                                + 20 /*余白分*/;
        this.clmProcess.Width = Math.Min(this.clmProcess.Width, 400 /*MaxWidth*/);   
        // Mono refuses a width below the column's minimum (Windows raises it to the minimum), so it is raised here
        this.clmMainPrgNo.Width = Math.Max(this.clmMainPrgNo.MinimumWidth, Math.Min(dgv.Font.MaxPreferredWidth(this.Seq.EditedResults.Select(x => x.MainPrgName))
                                + 20 /*余白分*/, 400 /*MaxWidth*/));

        this.clmPotentialItem.Width = dgv.Font
                                .MaxPreferredWidth(this.Seq.EditedResults.Select(x => x.PotentialItemType
                                            .Name()))
                                + 20 /*余白分*/;
        // This column has a 130-pixel floor and no cap.
        this.clmPotentialItem.Width = Math.Max(130 /*MinimumWidth*/, this.clmPotentialItem.Width);
    }

    private void editor_ConfigToCtl(object sender, EventArgs e) {
        // Resizes the grid to the header rows plus one row per result; result i is written to grid
        // row i + 2.
        this.dgv.RowCount = HeaderRowCount + this.Seq.EditedResults.Count;
        this.Seq.EditedResults.ForEach((i, res) => {
            i += HeaderRowCount;
            // The Tag is how editor_CtlToConfig, editor_Validate and sorting get back to the
            // result object.
            dgv.Rows[i].Tag = res;
            dgv[this.clmPartsNo, i].Value = res.PartsNum;
            dgv[this.clmProcess, i].Value = res.ProcessName;
            dgv[this.clmMainPrgNo, i].Value = res.MainPrgName;
            dgv[this.clmTool, i].Value = res.ToolNo;
            dgv[this.clmPotentialItem, i].Value = res.PotentialItemType.Name();
            dgv[this.clmImpPotential, i].Value = res.ImpPotential;

            // res.ConsiderResultTypeに応じてチェックボックスを選択
            dgv[this.clmResultApplied, i].AsCheckEx().Value =
                res.ConsiderResultType == ConsiderResultType.Applied;
            dgv[this.clmResultNotApplicable, i].AsCheckEx().Value =
                res.ConsiderResultType == ConsiderResultType.NotApplicable;
            dgv[this.clmResultNotConsidered, i].AsCheckEx().Value =
                res.ConsiderResultType == ConsiderResultType.NotConsidered;

            // The unset value is shown as a blank cell.
            var impPerformance = res.ImpPerformance.NearlyEquals(-9999999.0 /*未設定値*/) ? "" :
                                $"{res.ImpPerformance}";
            var cell = dgv[this.clmImpPerformance, i];
            cell.Value = impPerformance;
            // Only applied rows get the conditional colour, which can turn red after OK; every
            // other row's figure cell is painted white.
            if (res.ConsiderResultType.IsApplied()) {
                var cellText = cell.AsText();
                SetConditionalColor(cellText);
            } else {
                SetColorForDisableColor(cell);
            }
            
            dgv[this.clmRemarks, i].Value = res.Remarks;
            SetColorForDisableColor(dgv[this.clmRemarks, i]);
        });

        AdjustDgvColumnWidth();
    }

    private void dgv_CellClick(object sender, SWF.DataGridViewCellEventArgs e) {
        // Clicks on the grid's hidden headers or outside cells carry negative indexes and are
        // ignored.
        if (e.RowIndex < 0 || e.ColumnIndex < 0) {
            return;
        }

        var clm = dgv.Columns[e.ColumnIndex];
        if (e.RowIndex >= HeaderRowCount) {
            // In data rows only a result checkbox click commits at once; text cells commit through
            // the edit and validation handlers.
            if (!ResultChkClms.Contains(clm)) {
                return;
            }
            this.editor.Update();
        } else if (e.RowIndex == 1 && ResultChkClms.Contains(clm)) {
            // Clicking a result column's own caption in row 1 sets that type for the whole list
            // after confirmation.
            CheckClmAllCell(clm as DataGridViewCheckBoxExColumn);
        } else if (clm.SortMode == SWF.DataGridViewColumnSortMode.Programmatic) {
            // 他の列ヘッダのソートグリフを消す
            if (dgv.SortedColumn != null) {
                // Restores the plain caption of the column sorted before, so only one caption
                // shows a glyph.
                this.ClmHeaderCells[dgv.SortedColumn].Value = dgv.SortedColumn.HeaderText;
            }

            // ソートグリフ(▲/▼)取得
            var glyph = dgv.SortForProgrammatic(clm).GetSortGlyph();
            this.ClmHeaderCells[clm].Value = $"{clm.HeaderText} {glyph}";

            // Stores the list in the new grid order, so the next editor_ConfigToCtl redraws the
            // rows sorted rather than in the old order.
            this.Seq.EditedResults = DgvDataRows.ToList(x => x.TagOrDefault<KaizenConsiderResult>());
            dgv.ClearSelection();
        }
    }

    /// <summary>clm列のセルすべてを改善要求を同じ値に設定する(要求結果ごとの全選択)。
    /// </summary>
    /// <param name="clm">選択された列</param>
    private void CheckClmAllCell(DataGridViewCheckBoxExColumn clm) {
        // The type comes from the Tag that DgvInit set on the column.
        var selectedResultType = clm.TagOrDefault<ConsiderResultType>();
        var msg1 = ResStr(2).FormatStr(ConsiderResultType.NotConsidered.Name(), selectedResultType.Name());
        var msg2 = ResStr(3).FormatStr(selectedResultType.Name());
        // The wording depends on whether the chosen type counts as considered; resource text 4 is
        // appended to either message.
        var msg = ((selectedResultType.IsConsidered()) ? msg1 : msg2) + ResStr(4);
        var res = MsgBox.Show(msg, ResStr(5), MsgBoxButtons.YesNo);
        if (!res.IsOk()) {
            // はい以外を選択
            return;
        }

        // Changes the results in Seq and then refreshes the grid from them.
        this.Seq.ChangeEditedResultType(selectedResultType);
        this.editor.Update(doCtlToConfig: false);
    }

    private void dgv_SortCompare(object sender, SWF.DataGridViewSortCompareEventArgs e) {
        SortCompareForCustomHeaderRows(this.dgv, HeaderRowCount, e);
    }

    private static void SortCompareForCustomHeaderRows(SWF.DataGridView dgv, int customHeaderRowCount,
            SWF.DataGridViewSortCompareEventArgs e) {
        // Pairs of data rows are left unhandled, so the grid's default comparison applies to them.
        if (e.RowIndex1 >= customHeaderRowCount && e.RowIndex2 >= customHeaderRowCount) {
            // データ行
            return;
        }

        // Any pair involving a header row is ordered by row index: rows 0 and 5 give -1 ascending
        // and 1 descending.
        e.SortResult = dgv.SortOrder switch {
            SWF.SortOrder.Ascending   => e.RowIndex1.CompareTo(e.RowIndex2),
            SWF.SortOrder.Descending  => e.RowIndex2.CompareTo(e.RowIndex1),
            _                         => 0,
        };
        e.Handled = true;
    }

    private void dgv_CellEndEdit(object sender, SWF.DataGridViewCellEventArgs e) {
        // Skips cell events raised while the editor itself is writing cells, and edits to
        // read-only cells.
        if (this.editor.Updating) {
            return;
        }

        if (this.dgv[e.ColumnIndex, e.RowIndex].ReadOnly) {
            return;
        }

        this.editor.Update();
    }

    private void dgv_CellValidated(object sender, SWF.DataGridViewCellEventArgs e) {
        if (this.editor.Updating) {
            return;
        }

        if (this.dgv[e.ColumnIndex, e.RowIndex].ReadOnly) {
            return;
        }

        this.editor.Update();
    }

    private void dgv_KeyUp(object sender, SWF.KeyEventArgs e) {
        // Only the Delete key triggers an update, so deleting a value is read back like an edit.
        if (e.KeyCode != SWF.Keys.Delete) {
            return;
        }

        this.editor.Update();
    }

    private void btnCancel_Click(object sender, EventArgs e) {
        // Commits pending grid edits first, so the unsaved-edit check sees them.
        this.editor.Update();
        if (this.Seq.CheckHasEditedResult()
                && !MsgBox.Show(ResStr(6), ResStr(7), MsgBoxButtons.YesNo).IsOk()) {
            // いいえ
            return;
        }

        this.DialogResult = SWF.DialogResult.Cancel;
    }

    private void btnOk_Click(object sender, EventArgs e) {
        this.dgv.ClearSelection();
        // Set before the update so SetConditionalColor paints blank figures of applied rows red
        // during the refresh.
        this.IsClickedOkBtn = true;
        this.editor.Update();

        // With nothing to save the dialog closes as cancelled.
        if (!this.Seq.GetSaveableResult().Any()) {  
            this.DialogResult = SWF.DialogResult.Cancel;
            return;
        }

        var (hasEmpty, hasNoEdited) = Seq.CheckAndValidateResultsHasNoEditedValue();
        // Empty values with other edits keep the dialog open; with no empty values the user
        // confirms first; empty values with no other edits skip the prompt and save directly.
        if (hasEmpty && !hasNoEdited) {
            // エラー有り
            return;
        }
        if (!hasEmpty && !MsgBox.Show(ResStr(8), ResStr(9), MsgBoxButtons.YesNo).IsOk()) {
            // いいえ
            return;
        }
        // Runs the save inside a progress display, then shows a toast and closes with OK.
        Skin.Progress(ResStr(10), this.Seq.SaveEditedResults);
        Toast.Show(ResStr(11));
        this.DialogResult = SWF.DialogResult.OK;
    }

    /// <summary>
    /// Strings are looked up by this class name and a number.
    /// </summary>
    private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ConsiderResultSaveForm), no);

    #region //フォーム
    /// <summary>創始者によって使用されているリソースをすべてクリーンアップします。
    /// </summary>
    /// <param name="disposing">マネージ リソースが破棄される場合 true、破棄されない場合は false です。</param>
    protected override void Dispose(bool disposing) {
        if (disposing && (components != null)) {
            components.Dispose();
        }
        base.Dispose(disposing);
    }

    #region Windows フォーム デザイナーで生成されたコード
    /// <summary>
    /// デザイナー サポートに必要なメソッドです。このメソッドの内容を
    /// コード エディターで変更しないでください。
    /// </summary>
    private void InitializeComponent() {
        this.components = new Container();
        var res = new System.ComponentModel.ComponentResourceManager(typeof(ConsiderResultSaveForm));
        var mouseOverCellStyle1 = new DataGridViewMouseOverCellStyle();
        var sortOption1 = new DataGridViewSortOption();
        var dataGridViewCellStyle1 = new SWF.DataGridViewCellStyle();
        var dataGridViewCellStyle2 = new SWF.DataGridViewCellStyle();
        this.btnCancel = new KM.KmButton();
        this.btnOk = new KM.KmButton();
        this.panel1 = new SWF.Panel();
        this.dgv = new KM.KmDataGridView();
        this.editor = new Editor(this.components);
        this.clmPartsNo = new SWF.DataGridViewTextBoxColumn();
        this.clmProcess = new SWF.DataGridViewTextBoxColumn();
        this.clmMainPrgNo = new SWF.DataGridViewTextBoxColumn();
        this.clmTool = new SWF.DataGridViewTextBoxColumn();
        this.clmPotentialItem = new SWF.DataGridViewTextBoxColumn();
        this.clmImpPotential = new SWF.DataGridViewTextBoxColumn();
        this.clmResultApplied = new DataGridViewCheckBoxExColumn();
        this.clmResultNotApplicable = new DataGridViewCheckBoxExColumn();
        this.clmResultNotConsidered = new DataGridViewCheckBoxExColumn();
        this.clmImpPerformance = new SWF.DataGridViewTextBoxColumn();
        this.clmRemarks = new SWF.DataGridViewTextBoxColumn();
        this.pnlMenu.SuspendLayout();
        this.pnlMain.SuspendLayout();
        ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
        this.SuspendLayout();
        // 
        // pnlMenu
        // 
        this.pnlMenu.Controls.Add(this.btnOk);
        this.pnlMenu.Controls.Add(this.panel1);
        this.pnlMenu.Controls.Add(this.btnCancel);
        this.pnlMenu.Location = new System.Drawing.Point(0, 641);
        this.pnlMenu.Size = new System.Drawing.Size(1264, 40);
        // 
        // pnlMain
        // 
        this.pnlMain.Controls.Add(this.dgv);
        this.pnlMain.Size = new System.Drawing.Size(1264, 633);
        // 
        // btnCancel
        // 
        this.btnCancel.BackgroundImage = ((System.Drawing.Image)(res.GetObject("btnCancel.BackgroundImage")));
        this.btnCancel.BackgroundImageLayout = SWF.ImageLayout.Stretch;
        this.btnCancel.BackgroundSize = 0;
        this.btnCancel.DisabledImage = null;
        this.btnCancel.Dock = SWF.DockStyle.Right;
        this.btnCancel.EnabledImage = null;
        this.btnCancel.FillColor = System.Drawing.Color.Transparent;
        this.btnCancel.FillColor2 = System.Drawing.Color.Transparent;
        this.btnCancel.Location = new System.Drawing.Point(1162, 2);
        this.btnCancel.Name = "btnCancel";
        this.btnCancel.Size = new System.Drawing.Size(100, 36);
        this.btnCancel.Style = ButtonStyle.Normal;
        this.btnCancel.TabIndex = 0;
        this.btnCancel.Text = "||キャンセル||";
        this.btnCancel.UseVisualStyleBackColor = true;
        this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
        // 
        // btnOk
        // 
        this.btnOk.BackgroundImage = ((System.Drawing.Image)(res.GetObject("btnOk.BackgroundImage")));
        this.btnOk.BackgroundImageLayout = SWF.ImageLayout.Stretch;
        this.btnOk.BackgroundSize = 0;
        this.btnOk.DisabledImage = null;
        this.btnOk.Dock = SWF.DockStyle.Right;
        this.btnOk.EnabledImage = null;
        this.btnOk.FillColor = System.Drawing.Color.Transparent;
        this.btnOk.FillColor2 = System.Drawing.Color.Transparent;
        this.btnOk.Location = new System.Drawing.Point(1052, 2);
        this.btnOk.Name = "btnOk";
        this.btnOk.Size = new System.Drawing.Size(100, 36);
        this.btnOk.Style = ButtonStyle.Normal;
        this.btnOk.TabIndex = 1;
        this.btnOk.Text = "OK";
        this.btnOk.UseVisualStyleBackColor = true;
        this.btnOk.Click += new System.EventHandler(this.btnOk_Click);
        // 
        // panel1
        // 
        this.panel1.Dock = SWF.DockStyle.Right;
        this.panel1.Location = new System.Drawing.Point(1152, 2);
        this.panel1.Name = "panel1";
        this.panel1.Size = new System.Drawing.Size(10, 36);
        this.panel1.TabIndex = 2;
        // 
        // dgv
        // 
        this.dgv.AllowUserToAddRows = false;
        this.dgv.AllowUserToDeleteRows = false;
        this.dgv.AllowUserToResizeRows = false;
        this.dgv.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
        this.dgv.ClipboardCopyMode = SWF.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
        this.dgv.ColumnHeadersHeightSizeMode = SWF.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
        this.dgv.Columns.AddRange(new SWF.DataGridViewColumn[] {
            this.clmPartsNo,
            this.clmProcess,
            this.clmMainPrgNo,
            this.clmTool,
            this.clmPotentialItem,
            this.clmImpPotential,
            this.clmResultApplied,
            this.clmResultNotApplicable,
            this.clmResultNotConsidered,
            this.clmImpPerformance,
            this.clmRemarks});
        this.dgv.Dock = SWF.DockStyle.Fill;
        this.dgv.DoubleBuffered = true;
        this.dgv.HideSelection = false;
        this.dgv.Location = new System.Drawing.Point(0, 0);
        mouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
        mouseOverCellStyle1.ColumnFrozenIgnore = false;
        mouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
        mouseOverCellStyle1.RowFrozenIgnore = false;
        mouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
        mouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
        mouseOverCellStyle1.Target = DataGridViewMouseOverCellStyleTarget.Normal;
        this.dgv.MouseOverCellStyle = mouseOverCellStyle1;
        this.dgv.MultiSelect = false;
        this.dgv.Name = "dgv";
        this.dgv.ReadOnlyCellSkip = false;
        this.dgv.RowHeadersVisible = false;
        this.dgv.RowTemplate.Height = 30;
        this.dgv.Size = new System.Drawing.Size(1264, 633);
        sortOption1.ValueEmptyIsLast = false;
        this.dgv.SortOption = sortOption1;
        this.dgv.TabIndex = 0;
        this.dgv.UseEditMenu = false;
        this.dgv.VisualStyle = KM.DataGridViewVisualStyle.Normal;
        this.dgv.CellClick += new SWF.DataGridViewCellEventHandler(this.dgv_CellClick);
        this.dgv.CellEndEdit += new SWF.DataGridViewCellEventHandler(this.dgv_CellEndEdit);
        this.dgv.CellValidated += new SWF.DataGridViewCellEventHandler(this.dgv_CellValidated);
        this.dgv.SortCompare += new SWF.DataGridViewSortCompareEventHandler(this.dgv_SortCompare);
        this.dgv.KeyUp += new SWF.KeyEventHandler(this.dgv_KeyUp);
        // 
        // editor
        // 
        this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
        this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
        this.editor.Validate += new System.EventHandler(this.editor_Validate);
        // 
        // clmPartsNo
        // 
        this.clmPartsNo.Frozen = true;
        this.clmPartsNo.HeaderText = "||品番||";
        this.clmPartsNo.Name = "clmPartsNo";
        this.clmPartsNo.ReadOnly = true;
        this.clmPartsNo.SortMode = SWF.DataGridViewColumnSortMode.Programmatic;
        this.clmPartsNo.Width = 120;
        // 
        // clmProcess
        // 
        this.clmProcess.Frozen = true;
        this.clmProcess.HeaderText = "||工程||";
        this.clmProcess.Name = "clmProcess";
        this.clmProcess.ReadOnly = true;
        this.clmProcess.SortMode = SWF.DataGridViewColumnSortMode.Programmatic;
        this.clmProcess.Width = 120;
        // 
        // clmMainPrgNo
        // 
        this.clmMainPrgNo.Frozen = true;
        this.clmMainPrgNo.HeaderText = "||メインプログラム\n番号||";
        this.clmMainPrgNo.MinimumWidth = 130;
        this.clmMainPrgNo.Name = "clmMainPrgNo";
        this.clmMainPrgNo.ReadOnly = true;
        this.clmMainPrgNo.SortMode = SWF.DataGridViewColumnSortMode.Programmatic;
        this.clmMainPrgNo.Width = 130;
        // 
        // clmTool
        // 
        this.clmTool.Frozen = true;
        this.clmTool.HeaderText = "||工具||";
        this.clmTool.Name = "clmTool";
        this.clmTool.ReadOnly = true;
        this.clmTool.SortMode = SWF.DataGridViewColumnSortMode.Programmatic;
        // 
        // clmPotentialItem
        // 
        this.clmPotentialItem.Frozen = true;
        this.clmPotentialItem.HeaderText = "||ポテンシャル\n項目||";
        this.clmPotentialItem.Name = "clmPotentialItem";
        this.clmPotentialItem.ReadOnly = true;
        this.clmPotentialItem.SortMode = SWF.DataGridViewColumnSortMode.Programmatic;
        this.clmPotentialItem.Width = 130;
        // 
        // clmImpPotential
        // 
        dataGridViewCellStyle1.Alignment = SWF.DataGridViewContentAlignment.MiddleRight;
        dataGridViewCellStyle1.Format = "N1";
        dataGridViewCellStyle1.NullValue = null;
        this.clmImpPotential.DefaultCellStyle = dataGridViewCellStyle1;
        this.clmImpPotential.FillWeight = 110F;
        this.clmImpPotential.HeaderText = "||改善ポテンシャル\n[min]||";
        this.clmImpPotential.Name = "clmImpPotential";
        this.clmImpPotential.ReadOnly = true;
        this.clmImpPotential.SortMode = SWF.DataGridViewColumnSortMode.Programmatic;
        this.clmImpPotential.Width = 140;
        // 
        // clmResultApplied
        // 
        this.clmResultApplied.HeaderText = "||適用済||";
        this.clmResultApplied.Name = "clmResultApplied";
        this.clmResultApplied.Resizable = SWF.DataGridViewTriState.False;
        this.clmResultApplied.Width = 95;
        // 
        // clmResultNotApplicable
        // 
        this.clmResultNotApplicable.HeaderText = "||適用不可||";
        this.clmResultNotApplicable.Name = "clmResultNotApplicable";
        this.clmResultNotApplicable.Resizable = SWF.DataGridViewTriState.False;
        this.clmResultNotApplicable.Width = 95;
        // 
        // clmResultNotConsidered
        // 
        this.clmResultNotConsidered.HeaderText = "||未検討||";
        this.clmResultNotConsidered.Name = "clmResultNotConsidered";
        this.clmResultNotConsidered.Resizable = SWF.DataGridViewTriState.False;
        this.clmResultNotConsidered.Width = 95;
        // 
        // clmImpPerformance
        // 
        dataGridViewCellStyle2.Alignment = SWF.DataGridViewContentAlignment.MiddleRight;
        this.clmImpPerformance.DefaultCellStyle = dataGridViewCellStyle2;
        this.clmImpPerformance.HeaderText = "||改善実績[min]||";
        this.clmImpPerformance.Name = "clmImpPerformance";
        this.clmImpPerformance.SortMode = SWF.DataGridViewColumnSortMode.NotSortable;
        this.clmImpPerformance.Width = 140;
        // 
        // clmRemarks
        // 
        this.clmRemarks.HeaderText = "||備考||";
        this.clmRemarks.MinimumWidth = 400;
        this.clmRemarks.Name = "clmRemarks";
        this.clmRemarks.SortMode = SWF.DataGridViewColumnSortMode.NotSortable;
        this.clmRemarks.Width = 600;
        // 
        // ConsiderResultSaveForm
        // 
        this.AutoScaleMode = SWF.AutoScaleMode.None;
        this.ClientSize = new System.Drawing.Size(1264, 681);
        this.ControlBox = true;
        this.FormBorderStyle = SWF.FormBorderStyle.FixedSingle;
        this.Icon = ((System.Drawing.Icon)(res.GetObject("$this.Icon")));
        this.Name = "ConsiderResultSaveForm";
        this.SizeGripStyle = SWF.SizeGripStyle.Show;
        this.Text = "||改善検討結果入力||";
        this.Load += new System.EventHandler(this.ConsiderResultSaveForm_Load);
        this.pnlMenu.ResumeLayout(false);
        this.pnlMain.ResumeLayout(false);
        ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
        this.ResumeLayout(false);

    }
    #endregion
    #endregion

    #region //世代間で共同利用
    /// <summary>Cellの背景色を白色に設定(DialogStyleの設定をシーケンスではなく、画面で直接設定)。
    /// </summary>
    /// <param name="cell">Cell</param>
    internal static void SetColorForDisableColor(SWF.DataGridViewCell cell) {
        // Shared helper: paints the cell white regardless of the dialog style.
        var backColor = Color.White;
        SetCellBackColor(cell, backColor);
    }

    /// <summary>改善実績Cellの色を改善実績がない場合は赤、それ以外いは白色(DialogStyleの設定をシーケンスではなく、画面で直接設定)。<br/>
    /// 色変更は「OK」ボタンをクリック後のみ
    /// </summary>
    /// <param name="cell">Cell</param>
    private void SetConditionalColor(SWF.DataGridViewTextBoxCell cell) {
        var strImpPerformance = cell.Value as string;
        // Red appears only after OK was clicked and the text is blank; before that the cell stays
        // white.
        var backColor = (IsClickedOkBtn && strImpPerformance.IsNullOrWhiteSpace()) ? Color.OrangeRed : Color.White;
        SetCellBackColor(cell, backColor);
    }

    /// <summary>Cellの背景色を設定
    /// </summary>
    /// <param name="cell">Cell</param>
    /// <param name="backColor">背景色</param>
    internal static void SetCellBackColor(SWF.DataGridViewCell cell, Color backColor) {
        cell.Style.BackColor = backColor;

        // The text colour is derived from the background so it stays readable.
        cell.Style.ForeColor = backColor.BackToFore();
        
        // 選択したときに色変更
        cell.Style.SelectionForeColor = Color.Empty;
    }
    #endregion
}
