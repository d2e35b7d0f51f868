/*
 * Edits one data attribute: its name, a grid of comment entries with a matching type each, and a
 * list of part-number formats. The static Show builds the form from the database attribute list,
 * the edit flag and the source attribute, seeds the format lists through GetPartsNoFormat and
 * SetFormatList, shows it modally and returns the result with EditedAttribute and
 * CurrentFormatList. On load EditedAttribute becomes a copy of SrcAttributeInfo, and control
 * events then call editor.Update on the Editor component whose ConfigToCtl handler fills controls
 * from the objects and whose CtlToConfig handler reads them back. Cancel compares against the
 * source copies before discarding, while OK runs CheckData and a format character check.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using GalleVio;
using GalleVio.Enums;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace EvlaTix.KMV.DataAttributes
{
    /// <summary>
    /// データ属性の編集画面
    /// </summary>
    public partial class DataAttributeEditForm : KmDialogBase
    {
        /// <summary>
        /// データベースに登録されている属性
        /// </summary>
        List<DataAttributeInfo> DbAttributeList { get; set; } = new List<DataAttributeInfo>();

        /// <summary>
        /// 編集した属性
        /// </summary>
        public DataAttributeInfo EditedAttribute { get; set; } = new DataAttributeInfo();

        /// <summary>
        /// 選択されているコメント情報番号
        /// </summary>
        int SelectedCommentInfoIndex { get; set; } = -1;

        /// <summary>
        /// 表示する品番フォーマット（DBに登録する前の編集中のデータ）
        /// </summary>
        List<PartsNoFormat> CurrentFormatList { get; set; } = new List<PartsNoFormat>();

        /// <summary>
        /// 表示時の品番フォーマット
        /// </summary>
        List<PartsNoFormat> SrcFormatList { get; set; } = new List<PartsNoFormat>();

        #region コンストラクタ

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public DataAttributeEditForm()
        {
            // InitializeComponent must run first, because the lines below overwrite the designer's
            // placeholder texts on the controls it creates with resource strings.
            InitializeComponent();
            this.ChangeFont();
            Gui.Init(this);
            label1.Text = ResStr(14);
            btnCancel.Text = ResStr(15);
            caption1.Text = ResStr(16);
            clmComment.HeaderText = ResStr(17);
            clmMatch.HeaderText = ResStr(18);
            caption2.Text = ResStr(22);
            label2.Text = ResStr(23);
        }

        #endregion

        #region 変数、プロパティ

        /// <summary>
        /// 編集機能を持つか
        /// </summary>
        bool IsEdit { get; set; }

        /// <summary>
        /// 編集したい属性を返します。
        /// </summary>
        DataAttributeInfo SrcAttributeInfo { get; set; }

        /// <summary>
        /// 選択している品番フォーマット
        /// </summary>
        PartsNoFormat SelectedFormat { get; set; }

        #endregion

        #region イベント

        /// <summary>
        /// イベント[追加]ボタンクリック
        /// </summary>
        private void btnAdd_Click(object sender, EventArgs e)
        {
            // The new row starts without a value, which CtlToConfig reads as an empty Comment, so
            // CheckData rejects the attribute until that row is filled in.
            dgv.RowCount++;
            editor.Update();
        }

        /// <summary>
        /// 品番フォーマットリストを設定します
        /// </summary>
        public void SetFormatList(List<PartsNoFormat> list)
        {
            // リストをコピーする
            CurrentFormatList = list.Select(x =>
            {
                // Each list gets its own new PartsNoFormat instances, so grid edits written into
                // CurrentFormatList items leave SrcFormatList as the baseline that btnCancel_Click
                // compares against.
                var newInfo = new PartsNoFormat();
                newInfo.CopyFrom(x);
                return newInfo;
            }).ToList();
            SrcFormatList = list.Select(x =>
            {
                var newInfo = new PartsNoFormat();
                newInfo.CopyFrom(x);
                return newInfo;
            }).ToList();
        }

        /// <summary>
        /// キャンセルボタンイベント
        /// </summary>
        private void btnCancel_Click(object sender, EventArgs e)
        {
            // 何かが変更されていたら変更していいか確認
            if (EditedAttribute.InfoEquals(SrcAttributeInfo).Not()
                || CurrentFormatList.Select(x => x.NoFormat).SequenceEqual(SrcFormatList.Select(x => x.NoFormat)).Not())
            {
                // The prompt appears only when the attribute differs or the ordered NoFormat
                // sequences differ; for example ["###-###"] against ["###-###", "##"] differs by
                // count. Any answer other than OK keeps the dialog open.
                if (MsgBox.Show(ResStr(1), ResStr(2), MsgBoxButtons.OKCancel).IsNotOk())
                {
                    return;
                }
            }
            // Setting DialogResult closes the modal dialog, and Show then reports isOk as false.
            DialogResult = DialogResult.Cancel;
        }

        /// <summary>
        /// OKボタンイベント
        /// </summary>
        private void btnOk_Click(object sender, EventArgs e)
        {
            // 全データ属性以外は入力値を確認する
            if (EditedAttribute.IsAllData().Not() && CheckData().Not())
            {
                // Attributes where IsAllData is true skip CheckData entirely, but the format
                // character check below still runs for them.
                return;
            }
            // フォーマットに使用できない文字が含まれていないか確認
            if (CurrentFormatList.Any(x =>
                x.NoFormat.IsMatch("[^" + PartsNoFormat.EnabledStrs.Select(y => y == "-" ? "\\-" : y).JoinStr("") + "]")))
            {
                // The pattern is a negated character class built from PartsNoFormat.EnabledStrs,
                // with "-" escaped so it is not read as a range. If the set were "#", "_" and "-",
                // the pattern would be [^#_\-], so "AB-1" matches on 'A' and is rejected, while an
                // empty format matches nothing and passes.
                MsgBox.Show(ResStr(19), ResStr(20));
                return;
            }

            DialogResult = DialogResult.OK;
            return;
        }

        /// <summary>
        /// [削除]ボタンクリック
        /// </summary>
        private void btnRemove_Click(object sender, EventArgs e)
        {
            // -1 means no comment row is selected, which dgv_SelectionChanged sets when the
            // selection is empty.
            if (SelectedCommentInfoIndex < 0)
            {
                return;
            }
            // Removal is by grid row index; CommentInfos is rebuilt from the remaining rows on the
            // next CtlToConfig.
            dgv.Rows.RemoveAt(SelectedCommentInfoIndex);
            editor.Update();
        }

        /// <summary>
        /// 入力値をチェックします
        /// </summary>
        bool CheckData()
        {
            // The checks run in list order and the first one that returns true shows its message
            // and stops, so the order decides which error the user sees. Names may hold only ASCII
            // letters and digits, and comments only uppercase letters and digits. The last two
            // checks leave out the attribute with the same ID, so an edited attribute never
            // clashes with itself, and a new one carries ID int.MinValue + 1 from Show.
            var dic = new KeyValueList<string, Func<bool>>
            {
                { ResStr(3), () => EditedAttribute.Name.IsNullOrEmpty()},
                { ResStr(4), () => EditedAttribute.Name.Match(@"[^a-zA-Z0-9]").Success},
                { ResStr(5), ()=> EditedAttribute.TargetComments.IsNullOrEmpty()},
                { ResStr(6), ()=> EditedAttribute.CommentInfos.Any(x => x.Comment.IsNullOrEmpty()) },
                { ResStr(7), ()=>
                {
                    // Each pair is compared once because j starts at i + 1; with three entries the
                    // pairs are (0,1), (0,2) and (1,2).
                    var list = EditedAttribute.CommentInfos;
                    for (int i = 0; i < list.Count; i++)
                    {
                        for (int j = i + 1; j < list.Count; j++)
                        {
                            if (list[i].IsCommentDuplication(list[j]))
                            {
                                return true;
                            }
                        }
                    }
                    return false;
                }},
                { ResStr(8), ()=> EditedAttribute.CommentInfos.Any(x => x.Comment.Match(@"[^A-Z0-9]").Success)},
                { ResStr(9), () =>  DbAttributeList.Where(x => x.ID != EditedAttribute.ID).Any(x => x.Name.Equals(EditedAttribute.Name))},
                { ResStr(10), () => DbAttributeList.Where(x => x.ID != EditedAttribute.ID).Any(x => x.ContainsSameCommand(EditedAttribute))}
            };

            foreach (var item in dic)
            {
                // Each lambda is evaluated only when its turn comes, so later checks do not run
                // after a failure.
                if (item.Value())
                {
                    MsgBox.Show(item.Key, ResStr(11));
                    return false;
                }
            }
            return true;
        }

        #region コントロールに変更があったとき(editor.Update()を呼び出す)

        /// <summary>
        /// イベント[コントロール]変更
        /// </summary>
        private void ctrl_change(object sender, EventArgs e)
        {
            // Wired to the Validated event of txtAttributeName, so a name change reaches
            // EditedAttribute once focus leaves the box.
            editor.Update();
        }

        #endregion

        /// <summary>
        /// フォームロードイベント
        /// </summary>
        private void DataAttributeEditForm_Load(object sender, EventArgs e)
        {
            // 一致方法
            ((DataGridViewComboBoxColumn)dgv.Columns["clmMatch"]).Items.Set(DataAttributeMatchingTypeMixin.GetAll(), x => x.Name());
            // SrcAttributeInfo must already be set, as Show does, and it stays unchanged here as
            // the baseline for the cancel comparison.
            EditedAttribute.CopyFrom(SrcAttributeInfo);
            editor.Update(false);
            Draw();
        }

        /// <summary>
        /// スレッド[セルの編集とバリデーションの実行が終了した]コントロールの値を取得する
        /// </summary>
        private void dgv_CellValidated(object sender, DataGridViewCellEventArgs e)
        {
            editor.Update();
        }

        /// <summary>
        /// スレッド[選択状態が変更された]選択状態を取得する
        /// </summary>
        private void dgv_SelectionChanged(object sender, EventArgs e)
        {
            // Draw is not called on this path, so btnRemove keeps its current Enabled state until
            // the next ConfigToCtl.
            if (dgv.SelectedRows.Count <= 0)
            {
                SelectedCommentInfoIndex = -1;
                return;
            }
            SelectedCommentInfoIndex = dgv.SelectedRows[0].Index;
            editor.Update();
        }

        /// <summary>
        /// 描画します
        /// </summary>
        private void Draw()
        {
            // The title is one of two resource strings depending on IsEdit.
            this.Text = IsEdit ? ResStr(12) : ResStr(13);

            // CanEdit is false only when editing an attribute where IsAllData is true; then the
            // name box, the comment grid and both comment buttons are disabled, while the format
            // controls are not affected by it.
            btnAdd.Enabled = CanEdit;
            btnRemove.Enabled = SelectedCommentInfoIndex >= 0 && CanEdit;
            dgv.Enabled = CanEdit;
            btnFormatRemove.Enabled = SelectedFormat != null;
            txtAttributeName.Enabled = CanEdit;
        }

        /// <summary>
        /// ボタンが使えるのか
        /// </summary>
        bool CanEdit => IsEdit.Not() || EditedAttribute.IsAllData().Not();

        /// <summary>
        /// スレッド[Editorの値をコントロールに設定する処理を実装]
        /// </summary>
        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            // ラインの選択が初期状態かどうか
            var noSelecte = SelectedCommentInfoIndex == -1;
            // noSelecte is captured before the rows are rebuilt, since changing RowCount can alter
            // the selection and fire dgv_SelectionChanged.
            txtAttributeName.Text = EditedAttribute.Name;
            var infoList = EditedAttribute.CommentInfos;
            dgv.RowCount = infoList.Count;
            for (int i = 0; i < dgv.RowCount; i++)
            {
                var info = infoList[i];
                dgv[clmComment, i].Value = info.Comment;
                dgv[clmMatch, i].AsCombo().SelectItem(info.MatchingType);
            }
            if (noSelecte)
            {
                dgv.ClearSelection();
            }
            dgv.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCells);

            dgvPartsFormat.RowCount = CurrentFormatList.Count;
            for (int i = 0; i < CurrentFormatList.Count; i++)
            {
                var item = CurrentFormatList[i];
                dgvPartsFormat[clmPartsFormat, i].Value = item.NoFormat ?? "";
                // The row Tag holds the PartsNoFormat instance itself, which
                // dgvPartsFormat_SelectionChanged reads back into SelectedFormat.
                dgvPartsFormat.Rows[i].Tag = item;
                // Admin formats are read-only in the grid, and btnFormatRemove_Click also refuses
                // to remove them.
                dgvPartsFormat[clmPartsFormat, i].SetReadOnly(item.IsAdminFormat);
            }
            dgvPartsFormat.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCells);
            if (SelectedFormat == null)
            {
                dgvPartsFormat.ClearSelection();
            }

            Draw();
        }

        /// <summary>
        /// スレッド[Editorの値をインスタンスに保存]
        /// </summary>
        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            // CommentInfos is replaced with a fresh list built from the grid rows in order, so the
            // grid is the source for every comment entry.
            EditedAttribute.Name = txtAttributeName.Text;
            var infoList = new List<DataAttributeCommentInfo>();
            for (int i = 0; i < dgv.RowCount; i++)
            {
                var info = new DataAttributeCommentInfo()
                {
                    Comment = dgv[clmComment, i].Value?.ToString() ?? "",
                    MatchingType = dgv[clmMatch, i].AsCombo().SelectedItem<DataAttributeMatchingType>(),
                };
                infoList.Add(info);
            }
            EditedAttribute.CommentInfos = infoList;
            for (int i = 0; i < CurrentFormatList.Count; i++)
            {
                // This relies on the grid rows matching CurrentFormatList index for index, which
                // ConfigToCtl sets up.
                CurrentFormatList[i].NoFormat = dgvPartsFormat[clmPartsFormat, i].Value.ToString();
            }
        }

        /// <summary>
        /// スレッド[Editorをバリデート]
        /// </summary>
        private void editor_Validate(object sender, EventArgs e)
        {
            // Only a non-empty TargetComments is changed, by uppercasing it; for example "ab1"
            // becomes "AB1".
            if (EditedAttribute.TargetComments.IsNullOrEmpty())
            {
                return;
            }
            EditedAttribute.TargetComments = EditedAttribute.TargetComments.ToUpper();
        }

        /// <summary>
        /// データ属性編集画面を表示します
        /// </summary>
        public static (bool isOk, DataAttributeInfo attributeInfo, List<PartsNoFormat> formatList)
            Show(List<DataAttributeInfo> dbList, List<PartsNoFormat> formatList, bool isEdit = false, DataAttributeInfo src = null)
        {
            // 編集したい属性を返します。
            var form = new DataAttributeEditForm
            {
                IsEdit = isEdit,
                SrcAttributeInfo = src ?? new DataAttributeInfo() { ID = int.MinValue + 1, TargetComments = "" },
                DbAttributeList = dbList // 同じIDの属性を変更させないためにすべての属性を取得したい
            };
            // With a null src the form edits a new attribute with ID int.MinValue + 1 and empty
            // TargetComments; no format list is set, so both format lists stay empty.
            if (src != null)
            {
                form.SetFormatList(GetPartsNoFormat(formatList, src));
            }

            // EditedAttribute and CurrentFormatList are returned whatever the result, so callers
            // must check isOk before using them.
            return (form.ShowDialogAndDispose().IsOk(), form.EditedAttribute, form.CurrentFormatList);
        }

        private static List<PartsNoFormat> GetPartsNoFormat(List<PartsNoFormat> formatList, DataAttributeInfo info)
        {
            // Only attributes where IsMyAttribute is true get formats. An all-data attribute gets
            // the formats with no attribute IDs; any other gets those whose AttributeIdList
            // contains its ID, so for ID 5 a format with [5, 7] is included and one with [7] is
            // not.
            if (info.IsMyAttribute.Not())
            {
                return new List<PartsNoFormat>();
            }
            if (info.IsAllData())
            {
                return formatList.Where(x => x.AttributeIdList.IsNullOrEmpty()).ToList();
            }

            return formatList.Where(x => x.AttributeIdList.Contains(info.ID)).ToList();
        }

        /// <summary>
        /// リソース文字列を取得します
        /// </summary>
        static string ResStr(int no)
        {
            // Strings are looked up by this form's section name and a number.
            return Program.ResStr.Get("DataAttributeEditForm", no);
        }

        /// <summary>
        /// フォーマット追加ボタンクリック時に呼ばれる
        /// </summary>
        private void btnFormatAdd_Click(object sender, EventArgs e)
        {
            // The new format starts without a NoFormat, which ConfigToCtl shows as an empty cell.
            var format = new PartsNoFormat();
            CurrentFormatList.Add(format);
            editor.Update(false);
        }

        /// <summary>
        /// フォーマットの削除ボタンクリック時に呼ばれる
        /// </summary>
        private void btnFormatRemove_Click(object sender, EventArgs e)
        {
            // 管理者権限のフォーマットかどうか
            if (SelectedFormat.IsAdminFormat)
            {
                // Admin formats always stay in the list.
                MsgBox.Show(ResStr(21));
                return;
            }

            // SelectedFormat is cleared so that ConfigToCtl clears the grid selection and Draw
            // disables the remove button.
            CurrentFormatList.Remove(SelectedFormat);
            SelectedFormat = null;
            editor.Update(false);
        }

        /// <summary>
        /// スレッド[セルの編集とバリデーションの実行が終了した]コントロールの値を取得する
        /// </summary>
        private void dgvPartsFormat_CellValidated(object sender, DataGridViewCellEventArgs e)
        {
            editor.Update();
        }

        /// <summary>
        /// スレッド[選択状態が変更された]選択状態を取得する
        /// </summary>
        private void dgvPartsFormat_SelectionChanged(object sender, EventArgs e)
        {
            // With nothing selected only Draw runs, which disables btnFormatRemove so it cannot
            // act on a null format.
            if (dgvPartsFormat.SelectedRows.Count <= 0)
            {
                SelectedFormat = null;
                Draw();
                return;
            }
            // The Tag is the PartsNoFormat stored by ConfigToCtl, so SelectedFormat refers to the
            // same item held in CurrentFormatList.
            SelectedFormat = dgvPartsFormat.SelectedRows[0].TagOrDefault<PartsNoFormat>();
            editor.Update();
        }

        #endregion

    }
}
