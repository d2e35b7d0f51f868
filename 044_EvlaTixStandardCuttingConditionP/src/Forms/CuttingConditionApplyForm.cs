/*
 * Shows the standard cutting-condition apply entries held by the sequence object as a read-only
 * grid: one row per entry with its attribute name and three priority user names turned into
 * company names. On load and after each edit, the selection is reset, the sequence reloads its
 * data, and the grid is rebuilt from CurrentInfos. Selecting a row stores that row's tagged entry
 * and redraws the grid, which enables the edit button only while an entry is selected. Editing is
 * handed to the sequence, except for admin entries, which are refused with a message.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.SqlServerModel;

namespace EvlaTix.StandardCuttingConditionPlugin.Forms
{
    internal partial class CuttingConditionApplyForm : MdiChildFormBase
    {
        #region プロパティ
        /// <summary>
        /// 選択中の情報
        /// </summary>
        private StandardCCApplyInfo SelectedInfo { get; set; }
        /// <summary>
        /// シーケンス
        /// </summary>
        private StandardCCApplySeq Seq { get; }
        /// <summary>
        /// 現在の情報
        /// </summary>
        private List<StandardCCApplyInfo> CurrentInfos => Seq.CurrentInfos;
        /// <summary>
        /// ユーザ名と会社名のペア
        /// </summary>
        private Dictionary<string, string> NameCompanyPair => Seq.NameCompanyPair;

        #endregion
        #region コンストラクタ
        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="seq"></param>
        public CuttingConditionApplyForm(StandardCCApplySeq seq)
        {
            // 初期化
            InitializeComponent();

            // デザイナモードなら何もしない
            if (Program.IsDesignMode)
            {
                // Returns before the resource texts and Seq are set, so the designer keeps the
                // placeholder texts from InitializeComponent.
                return;
            }

            // フォームのカスタマイズ
            Gui.Init(this);

            // 言語による変更
            ControlMixIn.ChangeFont(this);

            // TabIndexの並び替え
            ControlMixIn.RefreshTabIndex(this);

            // リソース
            btnEdit.Text = ResStr(3);

            // Resource numbers 4 to 7 replace the column headers in grid order: attribute name,
            // then priorities 1 to 3.
            clmAttributeName.HeaderText = ResStr(4);
            clmPri1.HeaderText = ResStr(5);
            clmPri2.HeaderText = ResStr(6);
            clmPri3.HeaderText = ResStr(7);

            // 画面のタイトル
            Text = ResStr(8);

            // Seq is get-only, so it can be set only here; the parameterless constructor passes
            // null.
            Seq = seq;
        }

        /// <summary>
        /// コンストラクタ
        /// </summary>
        [Obsolete("Use another constructor!!!")]
        public CuttingConditionApplyForm() : this(null) { }

        #endregion
        #region オーバーライド

        /// <summary>
        /// メニューID
        /// </summary>
        public override string MenuId => ViewerPlugin.StandardCCApplyMenuId;

        #endregion
        #region イベントハンドラ
        /// <summary>
        /// 編集ボタンクリック時の処理
        /// </summary>
        private void btnEdit_Click(object sender, EventArgs e)
        {
            // 選択がなければ何もしない
            if(SelectedInfo == null)
            {
                // Resource message 1 is shown when no row is selected.
                MsgBox.Show(ResStr(1));
                return;
            }
            // 管理者なら編集できない旨を表示して何もしない
            if (SelectedInfo.AttIsAdmin)
            {
                // Entries with an admin attribute are refused with message 2 before any edit form
                // opens.
                MsgBox.Show(ResStr(2));
                return;
            }
            // 編集画面を表示
            Seq.ShowEditForm(SelectedInfo);
            // 再描画
            this.RefreshApplyInfos();
            // RefreshApplyInfos has already cleared SelectedInfo, so this redraw clears the grid
            // selection and disables the edit button.
            this.Draw();
        }

        #endregion
        #region メソッド

        /// <summary>
        /// 選択リセットと適用情報の再読込
        /// </summary>
        private void RefreshApplyInfos()
        {
            // Cleared before the reload so that the following Draw drops the grid selection and
            // does not keep an entry object from before the reload.
            SelectedInfo = null;
            Seq.RefreshApplyInfos();
        }

        /// <summary>
        /// フォームロード時処理
        /// </summary>
        private void CuttingConditionApplyForm_Load(object sender, EventArgs e)
        {
            this.RefreshApplyInfos();
            this.Draw();
        }

        /// <summary>
        /// DataGridViewの選択変更時の処理
        /// </summary>
        private void dgv_SelectionChanged(object sender, EventArgs e)
        {
            // Reset first, so every early return below leaves nothing selected.
            SelectedInfo = null;
            if(dgv.SelectedRows.Count <= 0)
            {
                return;
            }
            if(dgv.SelectedRows[0].Index < 0)
            {
                return;
            }
            // The row's Tag is the entry that Draw stored, so a selected row maps back to its
            // StandardCCApplyInfo without a lookup.
            StandardCCApplyInfo info = dgv.Rows[dgv.SelectedRows[0].Index].TagOrDefault<StandardCCApplyInfo>();
            if(info == null)
            {
                return;
            }
            SelectedInfo = info;

            // 再描画
            Draw();
        }

        /// <summary>
        /// 属性名を返す（属性なしは「None」とする）
        /// </summary>
        private string GetAttributeName(StandardCCApplyInfo info)
        {
            // An id of 0 means no attribute: the Japanese UI shows the resource text with its
            // pipes removed, and any other language shows "None".
            if (info.DataAttributeId == 0)
            {
                if (ResString.Language.Equals("JP"))
                    return "||属性無し||".RemoveWPipe();
                else
                    return "None";
            }
            else
            {
                return info.AttributeName;
            }
        }

        /// <summary>
        /// 描画処理
        /// </summary>
        private void Draw()
        {
            // データグリッドビューの内容を適用します
            dgv.RowCount = CurrentInfos.Count;

            // RowCount was just set to CurrentInfos.Count, so each index i is valid in both the
            // grid and the list.
            for (int i = 0; i < dgv.RowCount; i++)
            {
                // 標準加工条件適用情報
                StandardCCApplyInfo info = CurrentInfos[i];

                // dgv_SelectionChanged reads this Tag to recover the entry for the selected row.
                dgv.Rows[i].Tag = info;

                // 属性名
                dgv[clmAttributeName, i].Value = GetAttributeName(info);

                // 優先順位
                dgv[clmPri1, i].Value = UserNameToCompName(info.Priority1UserName);
                dgv[clmPri2, i].Value = UserNameToCompName(info.Priority2UserName);
                dgv[clmPri3, i].Value = UserNameToCompName(info.Priority3UserName);
            }

            // 選択処理が明示記載されてない場合
            if (SelectedInfo == null)
            {
                // 選択をクリアする
                dgv.ClearSelection();
            }

            // 全ての内容に合わせて行サイズを自動調整する
            dgv.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCells);

            // The edit button is enabled only while an entry is selected.
            btnEdit.Enabled = (SelectedInfo != null);
        }

        /// <summary>
        /// ユーザ名から会社名を取得する
        /// </summary>
        private string UserNameToCompName(string userName)
        {
            // An empty priority slot shows as a blank cell rather than "None".
            if (userName.IsNullOrEmpty())
            {
                return "";
            }
            // Keys are compared ignoring case, so "abc" matches a stored "ABC". A user that is not
            // found gives null, and the method then returns "None".
            string user = NameCompanyPair.Keys.ToList().FirstOrDefault(x => x.EqualsIgnoreCase(userName));
            if(user.IsNullOrEmpty())
            {
                return "None";
            }
            return NameCompanyPair[user];
        }

        /// <summary>
        /// リソース文字列を取得する。
        /// </summary>
        private static String ResStr(int no)
        {
            // Strings are looked up by this form's class name plus a number.
            return ViewerPlugin.ResStr.Get(nameof(CuttingConditionApplyForm), no);
        }
        #endregion
    }
}
