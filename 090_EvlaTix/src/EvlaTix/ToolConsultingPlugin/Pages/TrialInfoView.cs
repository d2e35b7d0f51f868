/*
 * Shows one trial record as a fixed two-column, eight-row grid under a header bar. Init stores the
 * sequence, item and optional history entry, lays out the row spans, then calls Draw, which fills
 * the values. When a history entry is given, every value comes from it instead of the item's
 * current trial, and editing is turned off. Double-clicking the grid either opens an edit dialog
 * or shows cost details, the full comment or the attached files, depending on the user's role and
 * the cell. WriteExcel exports the grid onto a worksheet.
 */
using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.ToolConsultings;
using EvlaTix.ToolConsultingPlugin;
using EvlaTix.ToolConsultingPlugin.Guis;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.ToolConsultingPlugin.Pages
{
    /// <summary>
    /// TrialInfoView
    /// </summary>
    partial class TrialInfoView : UserControl
    {
        #region Prop.

        /// <summary>依頼情報</summary>
        ConsultingSeq Seq { get; set; }

        /// <summary>項目情報</summary>
        ToolConsultingItemInfo Item { get; set; }

        /// <summary>履歴</summary>
        ToolConsultingProposalHistory History { get; set; }
        #endregion

        #region コンストラクタ・初期化

        /// <summary>コンストラクタ</summary>
        public TrialInfoView()
        {
            // デザインモード時対応
            InitializeComponent();
            // In design mode this returns before grid.Init and the resource lookups, so the
            // designer shows the texts set in InitializeComponent.
            if (Program.IsDesignMode) return;

            // コンポーネント初期化
            grid.Init(Gui.VeryDarkBackColor);

            // テキスト初期化
            btnNextProposal.Text = ResStr(5);
            label1.Text = ResStr(6);
        }

        /// <summary>初期化</summary>
        /// <param name="seq">依頼情報</param>
        /// <param name="item">項目情報</param>
        /// <param name="history">履歴</param>
        public void Init(ConsultingSeq seq, ToolConsultingItemInfo item, ToolConsultingProposalHistory history = null)
        {
            // プロパティ初期化
            this.Seq = seq;
            this.Item = item;
            // A null history means the view shows the item's live trial; a non-null one makes
            // IsHistory true and the view read-only.
            this.History = history;

            // グリッドカラム情報初期化
            grid.ColumnCount = 2;
            // The layout uses all eight rows in both cases: with cost, rows 0-1 state, 2 cost, 3-5
            // comment, 6-7 files; without cost, rows 0-1 state, 2-5 comment, 6-7 files.
            grid.RowCount = 8;
            grid.InitHeaderColumn(grid.Columns[0]);
            grid.Columns[0].Width = 70;
            grid.Columns[1].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;

            // グリッド初期化
            int row = 0;
            // Each header in column 0 and its value in column 1 span the same rows, so Draw only
            // writes to the first row of each span.
            grid[0, row].Value = ResStr(1);
            grid[0, row].SetSpan(1, 2);
            grid[1, row].SetSpan(1, 2, ContentAlignment.MiddleLeft);
            row += 2;

            // 原価前提条件対応
            grid.Rows[row].Height = grid.DefaultRowHeight * 2;
            // Row 2 is made double height whether or not cost is enabled, so it holds either the
            // cost cell or the first comment row.
            if (Current.Cost.Enable)
            {
                grid[0, row].Value = ResStr(7);
                row += 1;
            }

            grid[0, row].Value = ResStr(2);
            // CommentRowCount shrinks from 4 to 3 when cost is enabled, so the file rows start at
            // row 6 either way.
            grid[0, row].SetSpan(1, CommentRowCount);
            grid[1, row].Style.WrapMode = DataGridViewTriState.True;
            grid[1, row].SetSpan(1, CommentRowCount, ContentAlignment.MiddleLeft);
            row += CommentRowCount;

            grid[0, row].Value = ResStr(3);
            grid[0, row].SetSpan(1, 2);
            grid[1, row].Style.WrapMode = DataGridViewTriState.True;
            grid[1, row].SetSpan(1, 2, ContentAlignment.MiddleLeft);

            // サイズ調整
            grid.ResizeAutoHeight();

            // 描画
            Draw();
        }

        /// <summary>描画</summary>
        public void Draw()
        {
            // 追加提案ボタン
            btnNextProposal.Visible =
                !IsHistory &&
                Trial.State == ToolConsultingTrialState.Proposed &&
                Seq.IsMaker;

            // 最終更新者
            lblUpdateInfo.Text = Trial.UpdateInfoText;

            // 削り状況 状況
            int row = 0;
            // Draw walks the rows in the same order and steps as Init, so the two must change
            // together.
            grid[1, row].Value = Trial.State.Name();
            grid[1, row].Style.SetColors(Trial.State.BackColor());
            row += 2;

            // 削り状況 原価
            if (Current.Cost.Enable)
            {
                var cell = grid[1, row];
                // GetTrialCostSummary returns a pair: the text to show and the color to use for
                // it.
                var summary = Seq.GetTrialCostSummary(Trial, Current);
                string text = summary.Item1;
                Color color = summary.Item2;
                {
                    cell.Value = text;
                    // The color is applied only when there is text, so an empty cost cell keeps
                    // its default look.
                    if (text.IsNullOrEmpty().Not())
                        cell.Style.SetColors(color);
                }
                row++;
            }

            // 削り状況 コメント
            grid[1, row].Value = Trial.Comment;
            row += CommentRowCount;

            // 削り状況 添付ファイル
            grid[1, row].Value = Trial.Files.JoinStr("\n", x => x.Name);

            // 画面更新
            Refresh();
        }

        /// <summary>コメント行数</summary>
        int CommentRowCount => Current.Cost.Enable ? 3 : 4;
        #endregion

        /// <summary>工具使用条件情報</summary>
        ToolConsultingCurrentInfo Current => Item.Current;

        /// <summary>試削り情報</summary>
        ToolConsultingTrialInfo Trial => (IsHistory) ? History.Trial : Item.Trial;

        /// <summary>追加提案ボタンクリック</summary>
        void btnNextProposal_Click(object sender, EventArgs e)
        {
            Seq.UpdateInfoToServerForNextProposal(Item);
            Seq.DrawForm();
            MsgBox.Show(string.Format(ResStr(4), ProposalInfoView.CompleteButtonText));
        }

        /// <summary>セルダブルクリック</summary>
        void grid_CellDoubleClick(object sender, DataGridViewCellEventArgs e)
        {
            // 試削り編集フォーム表示
            {
                // The edit dialog is offered only to users who are not the maker, on a live,
                // uncompleted and unshared sequence; otherwise it returns false and the cell
                // actions below run instead.
                bool show = ShowSinglePageForm(
                    trial => new TrialPage(trial, Current));

                // 試削り情報表示後であれば、提案工具情報編集表示へ
                if (show)
                {
                    // State is read after editing, so choosing Decided in the dialog leads
                    // straight to registering the proposed tool.
                    if (Trial.State == ToolConsultingTrialState.Decided) // 決定時
                    {
                        new RegistProposalToolForm(Seq, Item.Proposal).ShowDialogAndDispose();
                    }
                    return;
                }
            }

            // 原価試削り表示
            bool isCostDispCell =
                Current.Cost.Enable &&
                Trial.State.CanShowCost() &&
                e.ColumnIndex == 1 &&
                (e.RowIndex.IsBetween(2, 2)); // 2: 削り状況／原価
            // Only row 2, and only when cost is enabled and the state allows it, opens the cost
            // details.
            if (isCostDispCell)
            {
                CostDetailForm.ShowTrial(Seq, Trial, Current, true).ShowDialogAndDispose();
                return;
            }

            // セルのメッセージ表示
            bool isMsgDispCell =
                    Current.Cost.Enable ?
                    e.RowIndex.IsBetween(3, 5) : // 3, 4, 5: 削り状況／コメント
                    e.RowIndex.IsBetween(2, 5); // 2, 3, 4, 5: 削り状況／コメント
            if (e.ColumnIndex == 1 && isMsgDispCell)
            {
                // A double-click anywhere in the comment span reads the span's cells, because Draw
                // wrote the comment only into the span's first row.
                MsgBox.Show(grid[e].GetSpanCells().FirstOrDefault()?.Value?.ToString());
            }

            // ファイルを開く
            bool fileOpenCell =
                e.ColumnIndex == 1 &&
                e.RowIndex.IsBetween(6, 7); // 6, 7: 添付ファイル
            // Both rows 6 and 7 open the files, since the attachment span covers them both.
            if (fileOpenCell)
            {
                Seq.OpenFile(Trial.Files);
            }
        }


        /// <summary>履歴表示</summary>
        bool IsHistory => History != null;

        /// <summary>単ページフォーム表示</summary>
        bool ShowSinglePageForm(Func<ToolConsultingTrialInfo, PageBase> pageCreater)
        {
            // 履歴表示もしくは、依頼者側表示状態もしくは完了状態
            if (IsHistory || Seq.IsMaker || Seq.Info.Completed || Seq.IsShareMc) return false;

            // 単ページフォーム表示
            var data = Trial.CloneAndCast();
            // The dialog edits a clone, so the trial itself changes only when CopyFrom runs after
            // the dialog returns.
            new SinglePageForm(Seq, pageCreater(data)).
                ShowDialogAndDispose(this).
                IfNotOkThenCancel();
            Trial.CopyFrom(data);

            // 情報更新
            Seq.UpdateInfoToServerForTrial(Item);

            // 画面描画依頼
            Seq.DrawForm();
            // Returning true tells the double-click handler to skip its other cell actions.
            return true;
        }

        /// <summary>Excel書き込み</summary>
        public void WriteExcel(OfficeOpenXml.ExcelWorksheet sheet, ref int offsetRow, ref int offsetCol)
        {
            // The grid is written starting at the caller's offsets, keeping cell colors, lines and
            // column widths.
            new DataGridViewToExcel
            {
                OffsetRow = offsetRow,
                OffsetCol = offsetCol,
                CellBackColorSupport = true,
                CellForeColorSupport = true,
                CellLineSupport = true,
                ColumnAutoFitSupport = true,
            }.Write(grid, sheet, null);
            // Only the row offset moves forward, by the grid's eight rows (for example 10 becomes
            // 18); the column offset stays the same.
            offsetRow += grid.RowCount;
        }

        #region リソース

        /// <summary>リソース文字列取得</summary>
        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(TrialInfoView), no);
        #endregion
    }
}
