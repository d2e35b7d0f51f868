/*
 * A dialog that edits one InHouseAppInfo. EditorFlow pairs the five text boxes and the picture box
 * with AppInfo's properties, and the editor component's ConfigToCtl and CtlToConfig events call
 * into that flow. A text box firing Validated, or either image button, asks the editor to update.
 * OK checks the required fields in AppInfo, asks for confirmation, and only then closes with
 * DialogResult.OK.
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

namespace EvlaTix.InHouseAppEditorPlugin
{

    /// <summary>
    /// 社内アプリ編集画面です。
    /// </summary>
    public partial class EditForm : KmDialogBase
    {
        #region フィールド

        /// <summary>
        /// The control-to-AppInfo bindings. It is assigned only outside design mode, after all
        /// captions are localized.
        /// </summary>
        private readonly EditorFlow<InHouseAppInfo> _flow;

        #endregion
        #region プロパティ

        /// <summary>
        /// 社内アプリを取得します。
        /// </summary>
        public InHouseAppInfo AppInfo { get; } = new InHouseAppInfo();
        
        #endregion
        #region コンストラクタ

        /// <summary>
        /// 社内アプリ編集画面を生成します。
        /// </summary>
        public EditForm()
        {
            InitializeComponent();
            // In design mode the constructor stops here, skipping font setup, localized text and
            // the flow bindings.
            if (Program.IsDesignMode) return;

            Gui.Init(this);
            this.ChangeFont();
            this.RefreshTabIndex();

            // Overwrites the designer's placeholder texts with resource strings 5 to 18; numbers 1
            // to 4 are used by btnOk_Click.
            btnCancel.Text = ResStr(5);
            caption1.Text = ResStr(6);
            caption2.Text = ResStr(7);
            label2.Text = ResStr(8);
            label1.Text = ResStr(9);
            label3.Text = ResStr(10);
            label4.Text = ResStr(11);
            caption3.Text = ResStr(12);
            caption4.Text = ResStr(13);
            label7.Text = ResStr(14);
            btmDeleteImage.Text = ResStr(15);
            label8.Text = ResStr(16);
            btmSetImage.Text = ResStr(17);

            Text = ResStr(18);  // 社内アプリ編集

            _flow = new EditorFlow<InHouseAppInfo>(AppInfo);
            // The using disposes whatever image was shown before, once the new one is assigned; a
            // null old image is allowed, so the first call is fine.
            _flow.AddConfigToCtl(() =>
            {
                // picImage.Image に AppInfo へのリンクを設定すると、キャッシュの対象となってしまう。
                // Image をコピーして画像を表示すると、picImage.Image にリンクが設定されなくなるため、キャッシュの対象から外れる。
                using (picImage.Image)
                    picImage.Image = AppInfo.Image;
            });
            // Each Add ties one text box to one AppInfo property, so the values move in both
            // directions through the flow.
            _flow.Add(txtUrl, x => x.Url);
            _flow.Add(txtAppNameJp, x => x.AppNameJp);
            _flow.Add(txtAppNameEn, x => x.AppNameEn);
            _flow.Add(txtSummaryJp, x => x.SummaryJp);
            _flow.Add(txtSummaryEn, x => x.SummaryEn);
        }

        #endregion
        #region イベントハンドラ

        private void EditForm_Load(object sender, EventArgs e)
        {
            // Runs one editor update on load so the controls show AppInfo's starting values.
            editor.Update(false);
        }

        #endregion
        #region メソッド

        private void Draw()
        {
        }

        #endregion
        #region イベントハンドラ

        private void btmSetImage_Click(object sender, EventArgs e)
        {
            var files = Utils.SelectReadFile(this, new[] { "png", "jpeg", "jpg", "bmp", "gif" }, Environment.SpecialFolder.DesktopDirectory.Path() + @"\", true);
            // If no path comes back, the current image is left untouched.
            if (files.IsNullOrWhiteSpace())
                return;
            // The bitmap is disposed when this block ends, right after SetImage and the refresh,
            // so anything that keeps it must take its own copy.
            using (var image = new System.Drawing.Bitmap(files))
            {
                AppInfo.SetImage(image);
                editor.Update(false);
            }
        }

        private void btmDeleteImage_Click(object sender, EventArgs e)
        {
            // Null clears the stored image; the refresh then empties the picture box.
            AppInfo.SetImage(null);
            editor.Update(false);
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.Cancel;
        }

        private void btnOk_Click(object sender, EventArgs e)
        {
            var nameerr = new List<string>() { };
            // The check reads AppInfo, not the text boxes, so it relies on typed text having
            // reached AppInfo through the Validated hook. With both empty, the message lists the
            // name and "URL" joined by ", ".
            if (AppInfo.AppNameJp.IsNullOrWhiteSpace())
                nameerr.Add(ResStr(1));  // 日本語名
            if (AppInfo.Url.IsNullOrWhiteSpace())
                nameerr.Add(@"URL");
            if (nameerr.Any())
            {
                MsgBox.Show(string.Format(ResStr(2), nameerr.JoinStr(@", ")));  // 入力必須項目：{0}
                return;
            }

            // If the user cancels the confirmation, DialogResult stays unset and the dialog
            // remains open.
            if (MsgBox.Show(string.Format(ResStr(3)), ResStr(4), MsgBoxButtons.OKCancel).IsOk())  // 社内アプリマスタに登録しますか？, 社内アプリ：登録+
                DialogResult = DialogResult.OK;
        }

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            _flow.ConfigToCtl();
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            _flow.CtlToConfig();
        }

        private void editor_AfterUpdate(object sender, EventArgs e)
        {
            Draw();
        }

        // [Validate]以外で反映タイミングを取るときは、画像表示まで遅れるのは構わない（ユーザーのタイプ中に画像を更新すると画像表示が追従できず残像（？）が尾を引くことの方が見た目上NG）。
        private void ctl_Change(object sender, EventArgs e) => editor.Update();

        #endregion
        #region privateメソッド

        /// <summary>
        /// リソースを取得します。
        /// </summary>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(EditForm), no);

        /// <summary>
        ///　使用されているリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">
        /// マネージ リソースを破棄する場合は true を指定し、破棄しない場合は false を指定します。
        /// </param>
        protected override void Dispose(bool disposing)
        {
            // Disposes the designer container, which owns the editor component.
            if (disposing && (components != null))
                components.Dispose();

            base.Dispose(disposing);
        }

        #endregion
    }
}
