/*
 * Asks whether to enable tool life reset and offers three choices. Both YES buttons close the
 * dialog with DialogResult.Yes and differ only in IsTimeLimitEnabled, so a caller needs both
 * values to tell them apart. NO leaves the property unchanged. All texts come from numbered
 * resource strings, and the timed option's texts are then filled with
 * ToolMonitorSeq.ToolLifeResetEnabledMinutes.
 */
using System;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;

namespace EvlaTix.ToolLifeMonitor.Forms
{
    public partial class ToolLifeResetEnabledForm : KmDialogBase
    {
        #region プロパティ

        /// <summary>
        /// 時間制限の有効化
        /// </summary>
        public bool IsTimeLimitEnabled { get; set; } = true;

        #endregion

        #region コンストラクタ

        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <remarks>
        /// デフォルトコンストラクタ。
        /// </remarks>
        public ToolLifeResetEnabledForm()
        {
            // Must run first, because every later line works on controls that it creates.
            InitializeComponent();

            Gui.Init(this);
            this.ChangeFont();
            this.RefreshTabIndex();

            // The resource texts replace the designer texts, so the formatting below must come
            // after these assignments or it would be overwritten.
            label1.Text = ResStr(1);
            lblYes.Text = ResStr(2);
            btnYes.Text = ResStr(3);
            btnYes2.Text = ResStr(4);
            label5.Text = ResStr(5);
            this.Text = ResStr(6);

            // Fills the minute count into the placeholder of the text just loaded.
            btnYes.Text = StringMixIn.FormatStr(btnYes.Text, ToolMonitorSeq.ToolLifeResetEnabledMinutes);
            lblYes.Text = StringMixIn.FormatStr(lblYes.Text, ToolMonitorSeq.ToolLifeResetEnabledMinutes);
        }

        #endregion

        #region メソッド

        #region Yesボタン クリック

        /// <summary>
        /// Yesボタン クリック
        /// </summary>
        /// <param name="sender">イベントハンドラ</param>
        /// <param name="e">引数</param>
        private void btnYes_Click(object sender, EventArgs e)
        {
            // Set explicitly because the property is public and may have been changed before the
            // dialog was shown.
            IsTimeLimitEnabled = true;
            this.Close(System.Windows.Forms.DialogResult.Yes);
        }

        #endregion

        #region ボタン クリック

        /// <summary>
        /// ボタン クリック
        /// </summary>
        /// <param name="sender">イベントハンドラ</param>
        /// <param name="e">引数</param>
        private void btnNo_Click(object sender, EventArgs e)
        {
            // IsTimeLimitEnabled keeps whatever value it had, so it carries no meaning on a No
            // result.
            this.Close(System.Windows.Forms.DialogResult.No);
        }

        #endregion

        #region Yes2ボタン クリック

        /// <summary>
        /// Yes2ボタン クリック
        /// </summary>
        /// <param name="sender">イベントハンドラ</param>
        /// <param name="e">引数</param>
        private void btnYes2_Click(object sender, EventArgs e)
        {
            // The untimed choice returns the same DialogResult as btnYes; only this flag
            // distinguishes it.
            IsTimeLimitEnabled = false;
            this.Close(System.Windows.Forms.DialogResult.Yes);
        }

        #endregion

        #region ResStr

        /// <summary>
        /// リソース文字列の取得
        /// </summary>
        /// <param name="no">No</param>
        /// <returns>表示文字列</returns>
        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get(nameof(ToolLifeResetEnabledForm), no);
        }

        #endregion

        #endregion
    }
}
