/*
 * Lets the user edit the name and material of one parts-number record in a modal dialog and hands
 * back the edited copy. Show clones the caller's record into PartsNumSrc, and Load clones that
 * again into EditedNums, so only EditedNums changes while the dialog is open. The editor component
 * moves values between EditedNums and the text boxes through its ConfigToCtl, CtlToConfig and
 * Validate handlers. OK passes only if both fields pass the character check, and Cancel asks for
 * confirmation when name or material differ from the source.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using System.Text.RegularExpressions;

using EvlaTix.ViewerPluginBase;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using GalleVio;
using GalleVio.SqlServerModel;


namespace EvlaTix.Parts3DDatabase.Forms
{
    /// <summary>
    /// 部品情報編集フォーム
    /// </summary>
    public partial class PartsInfoEditForm : KmDialogBase
    {
        #region フィールド

        // DbManagerから、キャッシュしてるものを利用するか否か迷うけど、
        // よく考えたら、このフォームは、DbManagerから、ダイアログリザルトが「OK」の時しか更新処理しないから、
        // アンドゥされたものは、渡して欲しくないので、コピーして、投げる。

        private List<WorkMaterial> WorkMaterials { get; set; } = new List<WorkMaterial>();

        /// <summary>
        /// Negated character class: a match means the text holds at least one character other than
        /// A–Z, 0–9, period, hyphen, space, comma, slash or apostrophe.
        /// </summary>
        readonly string RegexStr = "[^A-Z0-9\\.\\- \\,\\/\\']";
        #endregion

        #region プロパティ

        /// <summary>
        /// DbManagerが持ってるのそのまま返す
        /// </summary>
        private List<WorkMaterialCategory> WorkMaterialCategory => Program.Viewer.DbManager.WorkMaterialCategorys;

        /// <summary>
        /// 表示用部品番号情報
        /// </summary>
        private PartsNums PartsNumSrc { get; set; } = new PartsNums();


        /// <summary>
        /// 変更後の部品番号情報
        /// </summary>
        private PartsNums EditedNums { get; set; }
        #endregion

        #region 公開メソッド

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public PartsInfoEditForm()
        {
            InitializeComponent();

            // ビューアデザインモードのときは中処理を止める
            if (Program.IsDesignMode)
            {
                // Returning here skips Gui and resource setup, so the designer shows the texts set
                // in InitializeComponent.
                return;
            }

            // スタイルの適用
            this.ChangeFont();
            Gui.Init(this);

            // デザイナで設定できない個所だけ設定
            this.txtPartsNum.ForeColor = Gui.TextColor;
            // These texts come from the plugin's string resources and replace the texts set in
            // InitializeComponent.
            this.btnCancel.Text = ResStr(4);
            this.label1.Text = ResStr(5);
            this.label2.Text = ResStr(6);
            this.label3.Text = ResStr(7);

            // フォームテキスト更新
            this.Text = ResStr(8);
        }


        #region 静的メソッド

        /// <summary>
        /// <para>品番情報編集ダイアログを開く</para>
        /// <para type="description">修正後の工程番号情報とDialogResultがOKかCancelかを返す</para>
        /// <para type="description">内部処理として、クローンを渡す</para>
        /// </summary>
        /// <param name="owner"></param>
        /// <param name="num"></param>
        /// <param name="workMaterials"></param>
        /// <returns></returns>
        public static (bool Result, PartsNums Edited) Show(Form owner, PartsNums num, List<WorkMaterial> workMaterials)
        {
            // クローンを作って渡す
            var clone = num.Clone<PartsNums>();

            // ダイアログ作成
            var f = new PartsInfoEditForm
            {
                // 設定
                PartsNumSrc = clone,
                WorkMaterials = workMaterials
            };

            // OKが押されたかどうかと、編集後のものを返す。
            var result = (f.ShowDialogAndDispose(owner).IsOk(), f.EditedNums);

            // The returned record is the second clone made in Load, so the caller's num is never
            // modified, whether the result is OK or Cancel.
            return result;
        }
        #endregion
        #endregion

        #region イベント

        private void btnCancel_Click(object sender, EventArgs e)
        {
            // Only name and material are compared; when either differs and the user does not
            // confirm, the dialog stays open.
            var edited = PartsNumSrc.InfoEdited(this.EditedNums);
            if (edited && MsgBox.Show(ResStr(1), ResStr(2), MsgBoxButtons.OkCancel).IsNotOk())
            {
                return;
            }

            this.DialogResult = DialogResult.Cancel;
        }

        private void btnMatMenu_Click(object sender, EventArgs e)
        {

            // Case-insensitive lookup of the current material code; when nothing matches, the
            // selector opens with a null preselection.
            var mat = this.WorkMaterials.FirstOrDefault(x => x.MaterialCode.EqualsIgnoreCase(EditedNums.PartsMaterial));


            var args = new WorkMaterialSelectArgs
            {
                SelectItems = this.WorkMaterials,
                SelectedMaterialList = (mat != null) ? new List<WorkMaterial>() { mat } : null,
                Categories = this.WorkMaterialCategory,
            };

            // A null result means nothing was chosen, so the material stays as it was.
            var selected = WorkMaterialFunc.SelectWorkMaterial(this, args);
            if (selected != null)
            {
                EditedNums.PartsMaterial = selected.MaterialCode;
            }

            // 画面反映
            editor.Update(false);
        }

        private void btnOk_Click(object sender, EventArgs e)
        {
            // バリデートチェック
            if (IsValidMateAndName().Not())
            {
                MsgBox.Show(ResStr(3));
                return;
            }


            this.DialogResult = DialogResult.OK;
        }

        /// <summary>
        /// Wired to the Validated events of the name and material boxes, so the editor refreshes
        /// once focus leaves either box.
        /// </summary>
        private void ctrl_change(object sender, EventArgs e) => editor.Update();


        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            // The part number box is read-only, so CtlToConfig copies back only name and material.
            this.txtPartsNum.Text = EditedNums.PartsNum;
            this.txtPartsName.Text = EditedNums.PartsName;
            this.txtMaterial.Text = EditedNums.PartsMaterial;
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            this.EditedNums.PartsName = this.txtPartsName.Text;
            this.EditedNums.PartsMaterial = this.txtMaterial.Text;
        }

        private void editor_Validate(object sender, EventArgs e)
        {
            // Uppercases both fields, e.g. 'sus304' becomes 'SUS304', which the uppercase-only
            // pattern in IsValidMateAndName accepts.
            this.EditedNums.PartsName = this.EditedNums.PartsName.ToUpper();
            this.EditedNums.PartsMaterial = this.EditedNums.PartsMaterial.ToUpper();
        }


        /// <summary>
        /// バリデートチェック、材料コードとパーツ名が、半角英大文字・数字に付加記号：「.,-/' 」で使って構成するパターン
        /// </summary>
        /// <returns></returns>
        private bool IsValidMateAndName()
        {
            // 入力材料名に、使用できない文字を含んでいるか判定
            var mW = Regex.Match(EditedNums.PartsMaterial, RegexStr);
            // Example: 'A-1/2' has no match and passes, while 'A_1' matches at '_' and fails; an
            // empty string has no match and passes.
            if (mW.Success)
            {
                return false;
            }


            // 入力パーツ名に、使用できない文字を含んでいるかを判定
            var mP = Regex.Match(EditedNums.PartsName, RegexStr);
            if (mP.Success)
            {
                return false;
            }

            return true;
        }

        private void PartsInfoEditForm_Load(object sender, EventArgs e)
        {
            // A fresh clone keeps PartsNumSrc unchanged, so Cancel can compare the original
            // against the edits.
            this.EditedNums = PartsNumSrc.Clone<PartsNums>();
            editor.Update(false);
        }

        #endregion


        #region ローカルメソッド

        /// <summary>
        /// Resource strings are looked up by this form's class name and the given number.
        /// </summary>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(PartsInfoEditForm), no);

        #endregion

    }
}
