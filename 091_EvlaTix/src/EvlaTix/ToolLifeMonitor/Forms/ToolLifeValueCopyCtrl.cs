/*
 * Lets the user pick two tools and copy tool-life values between them. A grid lists each machine
 * and path from Seq.CurrentDgvData, with one bar-chart column per tool, and a bottom strip shows
 * the copy-to and copy-from tools held on Seq. Double-clicking a tool cell makes it the copy
 * source, the switch button swaps source and target, and choosing machines redraws everything.
 * Grid highlights are painted in CellPainting by matching each cell's ToolLife tag against the
 * GuIds of Seq.CopyFrom and Seq.CopyTo. Init must run before Draw, since every drawing step reads
 * Seq.
 */
using GalleVio.SqlServerModel;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.ToolLifeMonitor.Forms
{
    internal partial class ToolLifeValueCopyCtrl : UserControl
    {
        internal ToolLifeValueEditSeq Seq { get; set; }
        private int InfoColumnCount => InfoColumns.Count;
        /// <summary>
        /// Builds a new list on each access; its count (2) is the offset from a tool's index to its
        /// grid column, so tool 0 lands in column 2.
        /// </summary>
        private List<DataGridViewColumn> InfoColumns => new List<DataGridViewColumn>(2) { clmMachinery, clmPathNo };
        /// <summary>
        /// Tool columns created at runtime, kept in step with dgv.Columns by ToolLifeClmValidate.
        /// </summary>
        private List<DataGridViewVBarChartColumn> ToolLifeColumns { get; } = new List<DataGridViewVBarChartColumn>();
        private ToolSortItem ToolSortItem { get; set; } = ToolSortItem.Remain;
        /// <summary>
        /// Any value other than ASC sorts tools in descending order.
        /// </summary>
        private ToolSortOrderItem ToolSortOrder { get; set; }
        /// <summary>
        /// Height in pixels given to every data row.
        /// </summary>
        private int ReduceDgvHeight => 50;
        private Color FromHighlightColor => Color.DodgerBlue;
        private Color ToHighlightColor => Color.Orange;

        /// <summary>
        /// Replaces the designer's texts with strings looked up through ResStr.
        /// </summary>
        public ToolLifeValueCopyCtrl()
        {
            InitializeComponent();
            label1.Text = ResStr(3);
            btnSwitch.Text = ResStr(4);
            lblFrom.Text = ResStr(5);
            lblTo.Text = ResStr(6);
            btnSelectMc.Text = ResStr(7);
            clmMachinery.HeaderText = ResStr(8);
            clmPathNo.HeaderText = ResStr(9);
        }

        public void Init(ToolLifeValueEditSeq seq)
        {
            Seq = seq;
            toolItemViewTo.Init(Seq);
            toolItemViewFrom.Init(Seq);
        }

        public void Draw()
        {
            DrawDgv();
            DrawSelect();
        }

        //画面下部の選択状態を描く
        private void DrawSelect()
        {
            //To
            toolItemViewTo.ToolLife = Seq.CopyTo;
            toolItemViewTo.Draw();
            // The target view is hidden while the target's McId is null or empty.
            toolItemViewTo.Visible = (Seq.CopyTo.McId.IsNullOrEmpty().Not());
            lblTo.ForeColor = ToHighlightColor;

            //From
            toolItemViewFrom.ToolLife = Seq.CopyFrom;
            toolItemViewFrom.Draw();
            toolItemViewFrom.Visible = (Seq.CopyFrom.McId.IsNullOrEmpty().Not());
            lblFrom.ForeColor = FromHighlightColor;

            // Forces a repaint so CellPainting moves the highlights to the new selection.
            dgv.Invalidate();
        }

        //格納数に合わせて列数を調整
        private void ToolLifeClmValidate(int lifeCount)
        {
            // Columns are only trimmed from or added at the end, so existing ones keep their
            // positions; going from 5 to 3 removes the last two, and going from 3 to 5 creates
            // columns with indexes 3 and 4.
            if (ToolLifeColumns.Count == lifeCount) return;

            if (ToolLifeColumns.Count > lifeCount)
            {
                while (ToolLifeColumns.Count > lifeCount)
                {
                    var toRemove = ToolLifeColumns.Last();
                    dgv.Columns.Remove(toRemove);
                    ToolLifeColumns.Remove(toRemove);
                }
            }

            while (ToolLifeColumns.Count < lifeCount)
            {
                var colEx = Seq.CreateVBarChartColumn(this, ToolLifeColumns.Count, 10, 115);
                dgv.Columns.Add(colEx);
                ToolLifeColumns.Add(colEx);
            }
        }

        //グリッドを描く
        private void DrawDgv()
        {
            // Each list is copied so sorting below does not reorder the lists held in
            // Seq.CurrentDgvData; the column count follows the longest list, and empty data gives
            // no rows and removes every tool column.
            Skin.Progress(ResStr(1), () =>
           {
               //工具の取得
               var toolLives = Seq.CurrentDgvData.ToDictionary(x => x.Key, x => new List<ToolLife>(x.Value));
               var rowCount = toolLives.Count;
               var toolLifeCount = toolLives.Count > 0 ? toolLives.Max(x => x.Value.Count) : 0;

               //カラムの不足分を追加
               ToolLifeClmValidate(toolLifeCount);

               //行列作成
               dgv.Rows.Clear();
               // Rows are cleared first so cells from the previous draw don't keep stale values or
               // tags.
               dgv.RowCount = rowCount;

               //行
               var keys = toolLives.Keys.ToList();
               for (int ri = 0; ri < dgv.RowCount; ri++)
               {
                   //設備情報
                   var rowKey = keys[ri];
                   dgv[clmMachinery, ri].Value = rowKey.McInfo.Name;
                   // PathNo is shown one-based.
                   dgv[clmPathNo, ri].Value = rowKey.PathNo + 1;
                   dgv.Rows[ri].Height = ReduceDgvHeight;
                   // The row keeps its key in Tag.
                   dgv.Rows[ri].Tag = rowKey;

                   //工具の取得
                   var toolLife = toolLives[rowKey];

                   //工具のソート
                   if (toolLife.Count > 0)
                   {
                       toolLife.Sort((x, y) =>
                       {
                           var ixImp = ToolLifeMixin.GetSortItem(x, ToolSortItem);
                           var iyItem = ToolLifeMixin.GetSortItem(y, ToolSortItem);
                           // Multiplying by -1 flips the comparison result, so one comparator
                           // serves both directions.
                           var order = ToolSortOrder == ToolSortOrderItem.ASC ? 1 : -1;
                           return ixImp.CompareTo(iyItem) * order;
                       });
                   }

                   //格納されている工具情報をセル描画
                   for (int ci = 0; ci < ToolLifeColumns.Count; ci++)
                   {
                       // Rows with fewer tools than there are columns leave the extra cells empty.
                       if (toolLife.ContainsIndex(ci).Not()) continue;
                       var curItem = toolLife[ci];
                       Seq.DrawToolLifeCell(dgv, InfoColumnCount + ci, ri, curItem);
                   }
               }
           });
        }

        private void dgv_CellPainting(object sender, DataGridViewCellPaintingEventArgs e)
        {
            // ヘッダーセルは対象外
            if (e.RowIndex < 0 || e.ColumnIndex < 0) return;
            var toolLife = dgv[e.ColumnIndex, e.RowIndex].TagOrDefault<ToolLife>();
            //ツールライフ情報でないセルは対象外
            if (toolLife == null) return;
            // If source and target are the same tool, both flags are true and the source color
            // wins below.
            var isFrom = Seq.CopyFrom.GuId == toolLife.GuId;
            var isTo = Seq.CopyTo.GuId == toolLife.GuId;
            //選択されていないツールも対象外
            if (isFrom.Not() && isTo.Not()) return;

            // The default parts are painted first and the event marked handled, so the colored
            // fill is drawn on top of the normal cell.
            e.Handled = true;
            e.Paint(e.ClipBounds, DataGridViewPaintParts.All);

            using (var brush = new SolidBrush((isFrom ? FromHighlightColor : ToHighlightColor).ChangeA(128)))
            {
                e.Graphics.FillRectangle(brush, e.CellBounds);
            }
        }

        //ダブルクリックした工具をコピー元に設定
        private void dgv_CellDoubleClick(object sender, DataGridViewCellEventArgs e)
        {
            // ヘッダーセルは対象外
            if (e.RowIndex < 0 || e.ColumnIndex < 0) return;

            //設備情報の列は対象外
            if (InfoColumns.Any(x => x.Index == e.ColumnIndex)) return;

            //ツールの寿命でない場合は対象外
            var toolLife = dgv[e.ColumnIndex, e.RowIndex].TagOrDefault<ToolLife>();
            if (toolLife == null) return;

            //コピー元に設定
            Seq.CopyFrom = toolLife;
            // Only the bottom strip and highlights are refreshed; the grid data is not rebuilt.
            DrawSelect();
            Toast.Show(ResStr(2));
        }

        //設備選択
        private void btnSelectMc_Click(object sender, EventArgs e)
        {
            // Draw then rebuilds both the grid and the strip after the machine selection.
            Seq.SelectMcs(this);
            Draw();
        }

        //切り替え
        private void btnSwitch_Click(object sender, EventArgs e)
        {
            (Seq.CopyTo, Seq.CopyFrom) = (Seq.CopyFrom, Seq.CopyTo);
            // After the tuple swap exchanges source and target, the strip and highlights are
            // redrawn.
            DrawSelect();
        }

        /// <summary>
        /// Untagged cells compare as "", so they never match; if no cell holds the tool, nothing
        /// scrolls.
        /// </summary>
        public void ScrollTo(ToolLife toolLife)
        {
            //該当セルが先頭に表示されるようにスクロール
            var cell = dgv.ToList().Find(x => (x.TagOrDefault<ToolLife>()?.GuId ?? "") == toolLife.GuId);
            if (cell == null) return;
            // Setting the row and then the column puts the found cell at the top-left of the
            // visible area.
            dgv.FirstDisplayedScrollingRowIndex = cell.RowIndex;
            dgv.FirstDisplayedScrollingColumnIndex = cell.ColumnIndex;
        }

        private void toolItemViewTo_ToolClicked(object sender, EventArgs e)
        {
            ScrollTo(Seq.CopyTo);
        }

        private void toolItemViewFrom_ToolClicked(object sender, EventArgs e)
        {
            ScrollTo(Seq.CopyFrom);
        }

        /// <summary>
        /// Looks up numbered strings under this class's name.
        /// </summary>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ToolLifeValueCopyCtrl), no);
    }
}
