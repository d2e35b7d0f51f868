/*
 * Shows a dialog for setting tool life values, switching between a direct-entry control and a copy
 * control through a boolean box bound to Seq.IsDirect. On load both child controls are initialized
 * from Seq, the editor is updated, and the copy control is drawn and scrolled to Seq.CopyTo. The
 * editor's ConfigToCtl and CtlToConfig events route to the direct control and to Flow, and every
 * toggle or direct-control change calls editor.Update. Write updates the editor, calls
 * Seq.WriteToolLife and closes with OK.
 */
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;
using System;
using System.Windows.Forms;

namespace EvlaTix.ToolLifeMonitor.Forms
{
    /// <summary>
    /// 寿命の値設定フォーム
    /// </summary>
    internal partial class ToolLifeValueEditForm : KmDialogBase
    {
        /// <summary>
        /// Must be assigned before the form loads, because the Load handler passes it on without a
        /// null check.
        /// </summary>
        internal ToolLifeValueEditSeq Seq { get; set; }

        public ToolLifeValueEditForm()
        {
            InitializeComponent();

            // デザイン時に色が変わらないようにするためにここに記述していることに注意
            if (Program.IsDesignMode) return;

            Gui.Init(this);
            this.ChangeFont();
            this.RefreshTabIndex();
            btnWrite.Text = ResStr(1); //'書き込み'
            btnCancel.Text = ResStr(2);
            bolDirect.FalseText = ResStr(3); // '寿命をコピー'
            bolDirect.TrueText = ResStr(4); // '直接指定'

            this.Text = ResStr(5); // '寿命の値設定'
        }

        /// <summary>
        /// A new binding set is built on each access from the current Seq. It shows the direct
        /// control when IsDirect holds and the copy control when its negation does.
        /// </summary>
        EditorFlow<ToolLifeValueEditSeq> Flow => new EditorFlow<ToolLifeValueEditSeq>(Seq)
        {
            { bolDirect, x => x.IsDirect },
            x => toolLifeValueDirectCtrl.Visible = x.IsDirect,
            x => toolLifeValueCopyCtrl.Visible = Ralvero.Common.Data.BoolMixIn.Not(x.IsDirect),
        };
        #region イベント
        private void ToolLifeValueConfigForm_Load(object sender, EventArgs e)
        {
            toolLifeValueDirectCtrl.Init(Seq);
            toolLifeValueCopyCtrl.Init(Seq);
            editor.Update(false);
            toolLifeValueCopyCtrl.Draw();
            toolLifeValueCopyCtrl.ScrollTo(Seq.CopyTo);
        }
        private void btnCancel_Click(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.Cancel;
        }

        private void btnOk_Click(object sender, EventArgs e)
        {
            // The editor is updated first so that values from the controls can reach Seq before
            // the write.
            editor.Update();
            Seq.WriteToolLife();
            this.DialogResult = DialogResult.OK;
        }
        private void ctrl_Change(object sender, EventArgs e)
        {
            editor.Update();
        }

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            toolLifeValueDirectCtrl.ConfigToCtl();
            Flow.ConfigToCtl();
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            toolLifeValueDirectCtrl.CtlToConfig();
            Flow.CtlToConfig();
        }
        private void editor_Validate(object sender, EventArgs e)
        {
        }
        #endregion
        #region 内部処理
        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get(nameof(ToolLifeValueEditForm), no);
        }
        #endregion
    }
}
