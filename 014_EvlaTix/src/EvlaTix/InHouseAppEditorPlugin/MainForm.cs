/*
 * Lists the in-house app entries fetched from the viewer service in a grid and lets the user add,
 * edit, delete and reorder them, sending the whole list back after each change. _appInfos is the
 * working list: DrawDgv rebuilds the grid rows from it and tags each row with its entry, which is
 * how SelectedAppInfo maps a selected row back to an entry. Every change edits _appInfos first,
 * then UpdateAppInfos numbers DisplayOrder from list position before sending, so list order is the
 * order that gets saved.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.InHouseAppEditorPlugin
{
    public partial class MainForm : KmDialogBase
    {
        #region プロパティ
        /// <summary>
        /// 選択中の社内アプリ情報
        /// </summary>
        private InHouseAppInfo? SelectedAppInfo
        {
            get
            {
                // Null when nothing is selected. The grid is single-row select, so index 0 is the
                // only selected row.
                if (dgv.SelectedRows.Count <= 0)
                    return null;
                return dgv.SelectedRows[0].TagOrDefault<InHouseAppInfo>();
            }
        }
        #endregion
        #region フィールド
        /// <summary>
        /// Replaced wholesale by GetAppInfos; its order becomes DisplayOrder on the next save.
        /// </summary>
        private List<InHouseAppInfo> _appInfos = new List<InHouseAppInfo>();
        #endregion
        #region コンストラクタ
        public MainForm()
        {
            InitializeComponent();

            // In the designer the form stops here, before GUI init and resource lookups run.
            if (ViewerPluginBase.Program.IsDesignMode)
                return;

            KMLib.Controls.Gui.Init(this);

            this.ChangeFont();
            this.RefreshTabIndex();
            // The designer captions are replaced with localized strings looked up by number under
            // the "MainForm" key.
            this.btnClose.Text = ResStr(3);
            this.btnDelete.Text = ResStr(4);
            this.btnEdit.Text = ResStr(5);
            this.btnAdd.Text = ResStr(6);
            this.ImageCol.HeaderText = ResStr(7);
            this.AppNameJpCol.HeaderText = ResStr(8);
            this.SummaryJpCol.HeaderText = ResStr(9);
            this.AppNameEnCol.HeaderText = ResStr(10);
            this.SummaryEnCol.HeaderText = ResStr(11);
            this.Text = ResStr(12);
            this.btnMoveDown.Text = ResStr(13);
            this.btnMoveUp.Text = ResStr(14);
        }
        #endregion
        #region フォームロード時のイベント
        private void MainForm_Load(object sender, EventArgs e)
        {
            // サーバから社内アプリ一覧を取得する
            GetAppInfos();

            // 画面描画
            DrawDgv();
            // Clearing after the rows are filled makes the form open with no row selected; the
            // following Draw then disables the selection buttons.
            dgv.ClearSelection();
            Draw();
        }

        /// <summary>
        /// サーバから社内アプリ一覧を取得する
        /// </summary>
        private void GetAppInfos()
        {
            _appInfos = ViewerPluginBase.Program.Viewer.Service.GetInHouseAppInfos();
        }

        /// <summary>
        /// 社内アプリ一覧をサーバに送信する
        /// </summary>
        private void UpdateAppInfos()
        {
            // Positions are renumbered from zero on every save, so after any move or delete three
            // entries carry 0, 1 and 2.
            foreach (var (inHouseAppInfo, index) in _appInfos.AndIndex())
            {
                inHouseAppInfo.DisplayOrder = index;
            }
            ViewerPluginBase.Program.Viewer.Service.UpdateInHouseAppInfos(_appInfos);
        }

        /// <summary>
        /// 画面の描画を更新する
        /// </summary>
        private void Draw()
        {
            // Edit, delete and both move buttons are enabled only while a row is selected, since
            // their handlers use SelectedAppInfo! without a null check.
            btnEdit.Enabled = SelectedAppInfo != null;
            btnDelete.Enabled = SelectedAppInfo != null;
            btnMoveUp.Enabled = SelectedAppInfo != null;
            btnMoveDown.Enabled = SelectedAppInfo != null;
        }

        /// <summary>
        /// DataGridを描画する
        /// </summary>
        private void DrawDgv()
        {
            // Imageを保持しているカレントのセル全てを解放
            for (int i = 0; i < dgv.RowCount; i++)
            {
                // Each Image still held in the icon column is cleared from its cell and disposed
                // before the rows are refilled.
                if (dgv[ImageCol, i].Value is Image tmp)
                {
                    dgv[ImageCol, i].Value = null;
                    tmp.Dispose();
                }
            }

            // Setting RowCount adds or removes rows to match the list; an empty list leaves zero
            // rows.
            dgv.RowCount = _appInfos.Count;
            for (int i = 0; i < dgv.RowCount; ++i)
            {
                var appInfo = _appInfos[i];

                dgv[ImageCol, i].Value = appInfo.Image;
                dgv[AppNameJpCol, i].Value = appInfo.AppNameJp;
                dgv[SummaryJpCol, i].Value = appInfo.SummaryJp;
                dgv[AppNameEnCol, i].Value = appInfo.AppNameEn;
                dgv[SummaryEnCol, i].Value = appInfo.SummaryEn;
                dgv[UrlCol, i].Value = appInfo.Url;
                dgv.Rows[i].Tag = appInfo;
                // Rows are kept at least as tall as the 80 px icon column is wide.
                dgv.Rows[i].MinimumHeight = ImageCol.Width;
            }
            dgv.AutoResizeColumns();
            dgv.AutoResizeRows();
            // Rebuilding rows can change the selection, so button states are refreshed.
            Draw();
        }
        #endregion
        #region 社内アプリ一覧に対する操作

        #region GridのSelectionChangedイベント
        private void dgv_SelectionChanged(object sender, EventArgs e)
        {
            Draw();
        }
        #endregion

        #region 右側のボタン
        #region 追加ボタン
        private void btnAdd_Click(object sender, EventArgs e)
        {
            // EditFormをオープン
            var editForm = new EditForm();
            if (editForm.ShowDialogAndDispose().IsOk())
            {
                // The existing Ids are captured before saving, so after the reload the new entry
                // is the one whose Id is not in this list. If none qualifies, appInfo is null and
                // DgvScrollAt finds no row and does nothing.
                var ids = _appInfos.Select(x => x.Id).ToList();
                _appInfos.Add(editForm.AppInfo.CloneAndCast<InHouseAppInfo>()!);
                UpdateAppInfos();
                GetAppInfos();
                var appInfo = _appInfos.FirstOrDefault(x => ids.Contains(x.Id).Not());
                DrawDgv();
                DgvScrollAt(appInfo);
            }
        }
        #endregion
        #region 編集ボタン
        private void btnEdit_Click(object sender, EventArgs e)
        {
            StartEdit();
        }

        private void StartEdit()
        {
            var editForm = new EditForm();
            // The dialog edits its own AppInfo; the values are copied into the selected entry only
            // on OK, so Cancel leaves the list unchanged.
            editForm.AppInfo.CopyFrom(SelectedAppInfo);
            if (editForm.ShowDialogAndDispose().IsOk())
            {
                SelectedAppInfo!.CopyFrom(editForm.AppInfo);
                UpdateAppInfos();
                DrawDgv();
            }

        }
        #endregion
        #region 削除ボタン
        private void btnDelete_Click(object sender, EventArgs e)
        {
            // The confirmation text is built by inserting the Japanese name into resource string
            // 1. The entry is removed and saved only on OK.
            if (MsgBoxButtonsMixIn.IsOk(MsgBox.Show(string.Format(ResStr(1), SelectedAppInfo!.AppNameJp), ResStr(2), MsgBoxButtons.OkCancel)))
            {
                _appInfos.Remove(SelectedAppInfo!);
                UpdateAppInfos();
                DrawDgv();
            }
        }
        #endregion
        #endregion
        #region 左下のボタン
        #region 閉じるボタン
        private void btnClose_Click(object sender, EventArgs e)
        {
            Close();
        }
        #endregion
        #endregion
        #region セルをダブルクリックしたときのイベント
        private void dgv_CellDoubleClick(object sender, DataGridViewCellEventArgs e)
        {
            // Header cells report -1 indices, so double-clicks on headers do not open the editor.
            if (e.RowIndex < 0)
                return;
            if (e.ColumnIndex < 0)
                return;

            // EditFormをオープン
            StartEdit();

        }
        #endregion
        #region 目的のアプリ情報のセルまでスクロール
        private void DgvScrollAt(InHouseAppInfo? appInfo)
        {
            // Rows are matched by reference equality between the row Tag and the entry.
            if (dgv.Rows.Cast<DataGridViewRow>().FirstOrDefault(x => x.Tag == appInfo) is not { } row)
                return;

            dgv.ScrollAt(row);
            row.Selected = true;

        }
        #endregion

        #region 上に移動ボタン
        private void btnMoveUp_Click(object sender, EventArgs e)
        {
            MoveOrder(SelectedAppInfo!, offset: -1);
        }
        #endregion

        #region 下に移動ボタン
        private void btnMoveDown_Click(object sender, EventArgs e)
        {
            MoveOrder(SelectedAppInfo!, offset: +1);
        }
        #endregion

        #region 選択データを移動させる
        private void MoveOrder(InHouseAppInfo target, int offset)
        {
            // 本体データの取得
            var i = _appInfos.FindIndex(x => x == target);
            // The entry is matched by reference, so a target not in the list is ignored.
            if (i < 0)
                return;

            // 本体を一度削除
            var appInfo = _appInfos[i];
            // The entry is removed before being reinserted, so the insert index counts the
            // shortened list. For example, an entry at index 2 moved up is reinserted at 1.
            _appInfos.Remove(appInfo);
            // 新アドレス
            _appInfos.Insert((i + offset).ToBetween(0, _appInfos.Count), appInfo);

            // 並び替えを反映して再描画
            DrawDgv();

            // 再描画したデータを探す
            var row = dgv.Rows.ToList().FirstOrDefault(x => x.TagOrDefault<InHouseAppInfo>() == target);
            // DrawDgv refills the rows, so the moved entry is found again by its Tag and
            // reselected.
            if (row != null)
                row.Selected = true;

            // サーバに保存
            UpdateAppInfos();
        }

        #endregion

        #endregion

        #region リソース文字列

        /// <summary>
        /// Looks up localized text by number under the "MainForm" key.
        /// </summary>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get("MainForm", no);

        #endregion
    }
}
