/*
 * Shows every all-data share entry from Program.Service in a grid, and lets the user add one by
 * typing a mail address or delete the selected one. On load the form is disabled and
 * UpdateShareList runs through Skin.Async. UpdateShareList posts its work to the UI thread,
 * fetches the list, calls Draw and re-enables the form. Draw fills one row per entry and tags each
 * row with its entry. dgv_SelectionChanged reads that tag into SelectedShareInfo, which the delete
 * button uses. Add and delete run their service call under Skin.Progress, show a toast, and reload
 * the list.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using GalleVio;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.KMV.DataAttributes
{
    /// <summary>
    /// 全データ共有情報設定Form
    /// </summary>
    public partial class AllDataShareForm : KmDialogBase
    {
        #region プロパティ
        /// <summary>
        /// 選択中の共有設定
        /// </summary>
        AllDataShareInfo SelectedShareInfo { get; set; } = null;

        /// <summary>
        /// 共有設定一覧
        /// </summary>
        List<AllDataShareInfo> ShareInfos { get; set; } = new List<AllDataShareInfo>();
        #endregion

        #region メソッド
        #region 初期化
        /// <summary>
        /// 全データ共有情報設定Formクラスの新しいインスタンスを作成します。
        /// </summary>
        public AllDataShareForm()
        {
            // 初期化
            //--------
            // コンポーネントの初期化
            InitializeComponent();

            // フォント変更
            Ralvero.Common.UI.ControlMixIn.ChangeFont(this);

            // KM-MICS基本コントロール初期化
            EvlaTix.KMLib.Controls.Gui.Init(this);

            // 文言を設定
            btnClose.Text = ResStr(11);
            clmShareSrc.HeaderText = ResStr(12);
            clmShareDest.HeaderText = ResStr(13);
            btnDelete.Text = ResStr(14);
            btnAdd.Text = ResStr(15);
            this.Text = ResStr(16);
        }
        #endregion

        #region イベント
        /// <summary>
        /// [追加]ボタンのクリックイベント。
        /// [追加]ボタンをクリックした時に発生します。
        /// </summary>
        private void btnAdd_Click(object sender, EventArgs e)
        {
            // ユーザ情報問い合わせ処理
            //--------------------------
            // 入力画面
            var (value, ret) = this.ShowInput();
            // Stops unless the input box returned OK, so cancelling sends nothing.
            if (ret.Not()) { return; }

            try
            {
                // 共有設定情報通知処理
                //----------------------
                Skin.Progress(ResStr(1), () =>
                {
                    Program.Service.AddAllDataShareInfo(value);
                });
                // The list is reloaded only when the add succeeds; on failure ResStr(3) is
                // formatted with the exception message instead.
                Toast.Show(ResStr(2));
                this.UpdateShareList();
            }
            catch (Exception ex)
            {
                // メッセージボックスを表示
                MsgBox.Show(string.Format(ResStr(3), ex.Message));
            }
        }

        /// <summary>
        /// コード文字列入力チェック
        /// </summary>
        private bool InputCheckFunc(string str)
        {
            // Empty text is rejected first, so it shows message 4 rather than the format error;
            // returning false rejects the text.
            if (str.IsNullOrEmpty())
            {
                MsgBox.ShowTopMost(ResStr(4));
                return false;
            }

            // Text that is present but not in mail address format shows message 5.
            if(MailAddressHelper.IsMailAddressFormat(str).Not())
            {
                MsgBox.ShowTopMost(ResStr(5));
                return false;
            }

            return true;
        }

        /// <summary>
        /// インプットボックスを表示
        /// </summary>
        private (string, bool) ShowInput()
        {
            var inputBoxObj = new InputBox();
            inputBoxObj.CheckTextFunc = InputCheckFunc;
            inputBoxObj.Message = ResStr(6);
            inputBoxObj.Title = ResStr(7);
            var value = "";
            // The value starts empty and is filled back through the ref argument.
            var ret = inputBoxObj.Show(ref value);
            return (value, ret.IsOk());
        }

        /// <summary>
        /// [削除]ボタンのクリックイベント。[削除]ボタンをクリックした時に発生します。
        /// </summary>
        private void btnDelete_Click(object sender, EventArgs e)
        {
            // Draw disables the delete button when nothing is selected; this check also covers a
            // call made without a selection.
            if (this.SelectedShareInfo == null)
            {
                // 未選択時は何もしない
                return;
            }

            try
            {
                // サーバに保存
                Skin.Progress(ResStr(8), () =>
                {
                    Program.Service.DeleteAllDataShareInfo(SelectedShareInfo);
                });
                Toast.Show(ResStr(9));
            }
            catch (Exception ex)
            {
                // Records the error and then shows message 10 with the exception text.
                Program.SetErr(ex);
                MsgBox.Show(string.Format(ResStr(10), ex.Message));
            }
            finally
            {
                // Reloads in finally, so the grid matches the server whether or not the delete
                // succeeded.
                this.UpdateShareList();
            }
        }

        /// <summary>
        /// 全データ共有情報設定Formクラスのロードイベント。
        /// 全データ共有情報設定Formクラスがロードされた時に発生します。
        /// </summary>
        private void AllDataShareForm_Load(object sender, EventArgs e)
        {
            // The form stays disabled until the first fetch ends; UpdateShareList re-enables it in
            // its finally block, even when the fetch throws.
            this.Enabled = false;
            Skin.Async(UpdateShareList);
        }

        /// <summary>
        /// 共有設定一覧の描画
        /// </summary>
        private void Draw()
        {
            // One row per entry. For example, 3 entries give 3 rows, and each cell shows
            // "[company]" on one line and the address on the next.
            this.dgv.RowCount = this.ShareInfos.Count;
            for (int i = 0; i < this.dgv.RowCount; i++)
            {
                var info = this.ShareInfos[i];
                this.dgv[this.clmShareSrc, i].Value = $"[{info.User1Company}]\r\n{info.User1Address}";
                this.dgv[this.clmShareDest, i].Value = $"[{info.User2Company}]\r\n{info.User2Address}";

                // dgv_SelectionChanged reads this tag to get back the entry for the selected row.
                this.dgv.Rows[i].Tag = info;
            }

            // With no selected entry, any row selection left in the grid is cleared so nothing
            // appears selected.
            if (this.SelectedShareInfo == null)
            {
                this.dgv.ClearSelection();
            }
            // Row heights grow to fit the two-line, wrapped cell text.
            this.dgv.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCells);

            // Delete is enabled only while an entry is selected.
            this.btnDelete.Enabled = this.SelectedShareInfo != null;
        }

        /// <summary>
        /// 設定一覧取得処理
        /// </summary>
        private void UpdateShareList()
        {
            // BeginInvoke queues the fetch and redraw on the form's UI thread, whether the call
            // comes from Skin.Async or from a button click.
            BeginInvoke(new System.Action(() =>
            {
                try
                {
                    this.ShareInfos = Program.Service.GetAllDataShareList();

                    Draw();
                }
                finally
                {
                    // Re-enables the form even when the fetch or Draw throws.
                    this.Enabled = true;
                }
            }));
        }

        /// <summary>
        /// [閉じる]ボタンのクリックイベント。[閉じる]ボタンをクリックした時に発生します。
        /// </summary>
        private void btnClose_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        /// <summary>
        /// 共有設定一覧の選択が変わった際の処理
        /// </summary>
        private void dgv_SelectionChanged(object sender, EventArgs e)
        {
            // Cleared first, so each early return below leaves no entry selected.
            this.SelectedShareInfo = null;

            if (this.dgv.SelectedRows.Count <= 0) { return; }
            if (this.dgv.SelectedRows[0].Index < 0) { return; }

            // The entry comes from the row tag set in Draw; a row without a matching tag is
            // ignored.
            var info = this.dgv.Rows[this.dgv.SelectedRows[0].Index].TagOrDefault<AllDataShareInfo>();
            if (info == null) { return; }

            this.SelectedShareInfo = info;

            // Redraws so the delete button becomes enabled for the new selection.
            Draw();
        }

        /// <summary>
        /// 再取得ボタンがクリックされた際の処理
        /// </summary>
        private void btnRefresh_Click(object sender, EventArgs e)
        {
            UpdateShareList();
        }
        #endregion

        #region 文言
        /// <summary>
        /// 文言取得処理
        /// </summary>
        /// <param name="no">文字列インデックス</param>
        private static string ResStr(int no)
        {
            // Looks up a display string by this form's name and its number.
            return Program.ResStr.Get("AllDataShareForm", no);
        }
        #endregion
        #endregion
    }
}
