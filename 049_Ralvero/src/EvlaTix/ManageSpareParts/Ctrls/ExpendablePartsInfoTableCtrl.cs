/*
 * Shows the expendable-parts list as a grid, with buttons to add, edit and delete parts and to
 * choose which columns are visible. Init must store the sequence object before any drawing or
 * click handling, because every handler reads its data through it. ResetColumns builds the grid's
 * columns. Draw binds Seq.TableRows to the grid, sizes the columns and clears the selection.
 * SelectedInfoId holds the selected row's Id; the selection handlers update it, and it decides
 * whether edit and delete are enabled.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

using EvlaTix.KMLib.Controls;
using EvlaTix.KMV.DataSources;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.ManageSpareParts.Ctrls
{
    public partial class ExpendablePartsInfoTableCtrl : UserControl
    {
        /// <summary>
        /// シーケンス
        /// </summary>
        private ManageSparePartsSeq Seq { get; set; }

        /// <summary>
        /// 情報列
        /// </summary>
        private List<DataGridViewColumn> InfoClms { get; } = new List<DataGridViewColumn>();

        /// <summary>
        /// 入庫画像列
        /// </summary>
        private DataGridViewColumn InImgClm { get; set; } = new DataGridViewColumn();

        /// <summary>
        /// 出庫画像列
        /// </summary>
        private DataGridViewColumn OutImgClm { get; set; } = new DataGridViewColumn();

        /// <summary>
        /// 画像列たち
        /// </summary>
        private List<DataGridViewColumn> ImgClms { get; } = new List<DataGridViewColumn>();

        /// <summary>
        /// 選択されている情報ID
        /// </summary>
        private string SelectedInfoId { get; set; } = "";

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public ExpendablePartsInfoTableCtrl()
        {
            InitializeComponent();
            // In the designer only the generated layout is kept, so the font change and the
            // resource button captions below are skipped.
            if (Program.IsDesignMode)
                return;

            this.ChangeFont();
            Gui.Init(this);
            btnDeleteParts.Text = ResStr(3);
            btnEditParts.Text = ResStr(4);
            btnAddParts.Text = ResStr(5);
            btnColumnVisibleConfig.Text = ResStr(6);
        }
        #region メソッド

        /// <summary>
        /// 初期化
        /// </summary>
        /// 
        /// <param name="seq"> シーケンス </param>
        /// 
        public void Init(ManageSparePartsSeq seq)
        {
            Seq = seq;
        }


        /// <summary>
        /// 列のリセット
        /// </summary>
        public void ResetColumns()
        {
            dgvExpendablePartsInfoList.AutoGenerateColumns = false;
            dgvExpendablePartsInfoList.Columns.Clear();
            InfoClms.Clear();
            ImgClms.Clear();
            // Each entry is a column definition plus two flags: Item2 marks the in-image column
            // and Item3 the out-image column. All columns are built first and added to the grid
            // only after ToList has run.
            ExpendablePartsInfoTableColumns.GetInfos()
                .ToList(x =>
                {
                    var isImg = x.Item2 || x.Item3;
                    // Text columns are built with ToColumn, while either image flag gives an
                    // unsortable, fixed-size image column.
                    var c =                     
                                isImg.Not() ? x.Item1.ToColumn(dgvExpendablePartsInfoList)
                                : Ralvero.Common.Data.Skin.Invoke(() => {

                                    var c1 = x.Item1.ToDgvColumn<DataGridViewImageColumn>(dgvExpendablePartsInfoList.Font, true);
                                    c1.Visible = true; // これがないとイメージクリームヘッダ作成の時に落ちる
                                    c1.SortMode = DataGridViewColumnSortMode.NotSortable;
                                    c1.Resizable = DataGridViewTriState.False;
                                    
                                    // When only Item3 is set, the column is stored as OutImgClm.
                                    // Until this runs, both fields hold unattached columns whose
                                    // Index is -1, so the click handlers never match them.
                                    if(x.Item2)
                                        InImgClm = c1;                               
                                    else
                                        OutImgClm = c1;

                                    return c1;
                                });

                    (isImg ? ImgClms : InfoClms).Add(c);
                    c.Name = x.Item1.DisplayProperty;
                    c.Frozen = x.Item1.IsFrozen;
                    // If a definition is both centred and right-aligned, the right alignment wins
                    // because it is set last.
                    if (x.Item1.IsCenter)
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
                    if( x.Item1.IsRight )
                        c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight;

                    return c;


                })
                .ForEach(x => dgvExpendablePartsInfoList.Columns.Add(x));

        }

        /// <summary>
        /// 描画
        /// </summary>
        /// 
        /// <param name="cancelable"> キャンセル可能か？ </param>
        /// 
        /// <returns> キャンセルされたか？ </returns>
        /// 
        public bool Draw(bool cancelable = false)
        {

            // Without cancel, DrawInner runs to the end inside a progress display and the method
            // always reports true.
            if (cancelable.Not())
            {
                Ralvero.Common.Data.Skin.Progress(ResStr(7), () => DrawInner(null));
                return true;
            }
            else
            {
                var done = false;

                Ralvero.Common.Data.Skin.ExceptionResult(() =>
                {
                    Ralvero.Common.Data.Skin.CancelableProgress(ResStr(7), args =>
                    {
                        DrawInner(args);
                        if (args.CancellationPending)
                            return;

                        // done becomes true only when DrawInner finished and no cancel was
                        // pending, so a cancelled draw returns false.
                        done = true;
                    });
                });

                return done;
            }

        }

        /// <summary>
        /// 描画
        /// </summary>
        /// 
        /// <param name="args"> 引数 </param>
        /// 
        private void DrawInner(SkinCancelableProgressArgs args = null, bool needSetData = true)
        {
            // A null args (the non-cancelable path) never counts as cancelled.
            var isCanceled = () => args != null&&args.CancellationPending;
            // 列の表示非表示制御
            InfoClms.ForEach(x => x.Visible = Seq.ClmVisibles.ValueOrDefault(x.Name, true));

            if (isCanceled())
                return;

            // With needSetData false, only visibility is reapplied; rows and widths stay as they
            // are.
            if (needSetData)
            {
                dgvExpendablePartsInfoList.DataSource = Seq.TableRows;

                if (isCanceled()) return;
                dgvExpendablePartsInfoList.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells);

                // とりあえず横幅を固定する

                if (isCanceled()) return;
                // Auto-sized widths are capped at 150: a 230-pixel column becomes 150 and an
                // 80-pixel one stays 80.
                foreach (DataGridViewColumn v in dgvExpendablePartsInfoList.Columns)
                    v.Width = Math.Min(v.Width, 150);

                // Image columns are set to 50 after the cap, so their auto-sized width is ignored.
                ImgClms.ForEach(x => x.Width = 50);
            }

            if (isCanceled()) return;
            dgvExpendablePartsInfoList.Refresh();
            // Every finished draw clears the selection, which disables the edit and delete
            // buttons.
            UpdateSelectedExpendableId("");
        }

        /// <summary>
        /// 選択操作情報を使って描画する
        /// </summary>
        private void DrawForSelectedInfo()
        {
            // Both buttons are enabled only while a non-blank Id is selected.
            var isAny = SelectedInfoId.IsNullOrWhiteSpace().Not();
            btnEditParts.Enabled = isAny;
            btnDeleteParts.Enabled = isAny;

        }
        #endregion

        #region イベントハンドラ

        /// <summary>
        /// ソートイベント。選択を解除する
        /// </summary>
        private void dgvExpendablePartsInfoList_Sorted(object sender, EventArgs e)
        {
            // Sorting reorders the rows, so the selection is cleared.
            UpdateSelectedExpendableId("");
        }

        /// <summary>
        /// 列選択ボタンのクリック
        /// </summary>
        private void btnColumnVisibleConfig_Click(object sender, EventArgs e)
        {
            // 列の表示設定
            if (Seq.SelectVisibleColumn(this, InfoClms.Where(x => x.Visible).Select(x => x.Name).ToList()))
                DrawInner(null, false);
        }

        /// <summary>
        /// 部品追加ボタンのクリック
        /// </summary>
        private void btnAddParts_Click(object sender, EventArgs e)
        {
            // A false result means nothing was added, so the list is not searched again or
            // redrawn.
            if (Seq.AddParts().Not())
                return;

            // Seq is refreshed before Draw so that the rebound TableRows reflect the change.
            Seq.Search(false);
            Draw();
        }

        /// <summary>
        /// 部品編集ボタンのクリック
        /// </summary>
        private void btnEditParts_Click(object sender, EventArgs e)
        {
            if (SelectedInfoId.IsNullOrWhiteSpace())
                return;

            if (Seq.EditOrView(SelectedInfoId).Not())
                return;

            Seq.Search(false);
            Draw();
        }

        /// <summary>
        /// セルダブルクリックイベント。
        /// 選択している部品を編集または参照する
        /// </summary>
        private void dgvExpendablePartsInfoList_CellDoubleClick(object sender, DataGridViewCellEventArgs e)
        {
            if (e.RowIndex < 0 || e.ColumnIndex < 0)
                return;

            // Double-clicks on image cells are ignored; single clicks on those cells handle
            // storing and retrieving.
            if (e.ColumnIndex == InImgClm.Index || e.ColumnIndex == OutImgClm.Index)
                return;

            if (SelectedInfoId.IsNullOrWhiteSpace())
                return;

            if (Seq.EditOrView(SelectedInfoId).Not())
                return;

            // The Id is copied because Draw clears SelectedInfoId before the cell is selected
            // again.
            var id = SelectedInfoId;

            Seq.Search(false);
            Draw();
            SelectCell(e.ColumnIndex, id);
        }

        /// <summary>
        /// セル指定イベント（単押し）
        /// </summary>
        private void dgvExpendablePartsInfoList_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            if (e.RowIndex < 0 || e.ColumnIndex < 0)
                return;

            // Rows that are not bound to an ExpendablePartsInfoTableColumns item are ignored.
            var r = (dgvExpendablePartsInfoList.Rows[e.RowIndex].DataBoundItem as ExpendablePartsInfoTableColumns);
            if (r == null)
                return;

            var isIn = e.ColumnIndex == InImgClm.Index;
            var isOut = e.ColumnIndex == OutImgClm.Index;

            if (isIn.Not() && isOut.Not())
                return;

            // isIn tells DoStoringOrRetrieving which image column was clicked; on false, no redraw
            // happens.
            if (Seq.DoStoringOrRetrieving(r.Id, isIn).Not())
                return;

            // Saved before Draw clears the selection, then used to select the cell again.
            var id = SelectedInfoId;
            Draw();
            SelectCell(e.ColumnIndex, id);

        }

        /// <summary>
        /// 指定IDに対応するセルを選択する
        /// </summary>
        /// 
        /// <param name="clmIdx"> 列インデックス </param>
        /// <param name="expendableId"> 消耗品ID </param>
        /// 
        private void SelectCell(int clmIdx, string expendableId)
        {
            if (Seq.SearchedInfos.ContainsKey(expendableId).Not())
                return;

            // The row index is the Id's position among the SearchedInfos keys. For example, an Id
            // that is the third key selects row 2 in the clicked column.
            var i = Seq.SearchedInfos.Keys.ToList().FindIndex(x => x == expendableId);
            if (i < 0)
                return;

            dgvExpendablePartsInfoList[clmIdx, i].Selected = true;
        }

        /// <summary>
        /// 選択項目が変更されたとき
        /// </summary>
        private void dgvExpendablePartsInfoList_SelectionChanged(object sender, EventArgs e)
        {
            // Clearing the selection also raises this event with no selected cells; returning here
            // stops that from changing the stored Id.
            if (dgvExpendablePartsInfoList.SelectedCells.Count <= 0)
                return;

            // The grid is set to single selection, so the first selected cell identifies the row.
            var row = dgvExpendablePartsInfoList.SelectedCells[0].OwningRow;
            if (row.DataBoundItem as ExpendablePartsInfoTableColumns == null)
                return;

            var c = (ExpendablePartsInfoTableColumns)row.DataBoundItem;
            UpdateSelectedExpendableId(c.Id);
        }

        /// <summary>
        /// 選択している消耗品の情報を更新する
        /// </summary>
        /// 
        /// <param name="id"> 消耗品ID </param>
        /// 
        private void UpdateSelectedExpendableId(string id)
        {
            // 選択されている消耗品の情報を更新する
            SelectedInfoId = id;
            // A blank Id also clears the grid's visible selection, so the grid and SelectedInfoId
            // stay in step.
            if (SelectedInfoId.IsNullOrWhiteSpace())
                dgvExpendablePartsInfoList.ClearSelection();

            DrawForSelectedInfo();

        }


        /// <summary>
        /// 部品削除ボタンのクリック
        /// </summary>
        private void btnDeleteParts_Click(object sender, EventArgs e)
        {
            if (SelectedInfoId.IsNullOrWhiteSpace())
                return;

            // Deletion goes ahead only if the user confirms with OK in the message box.
            if (MsgBox.Show(ResStr(1).Format(), ResStr(2), MsgBoxButtons.OkCancel).IsOk().Not())
                return;

            // If deletion fails, the list stays as it is and the selection is kept.
            if (Seq.Delete(SelectedInfoId).Not())
                return;

            Seq.Search(false);
            Draw();
        }


        #endregion

        #region ユーティリティ
        /// <summary>
        /// リソース文字列取得
        /// </summary>
        /// 
        /// <param name="no"> 文字列番号 </param>
        /// 
        /// <returns> 対応する文字列 </returns>
        /// 
        private static string ResStr(int no)
        {
            // Strings are looked up by number under this control's name in the plugin's resource
            // strings.
            return ViewerPlugin.ResStr.Get("ExpendablePartsInfoTableCtrl", no);
        }


        #endregion
    }
}
