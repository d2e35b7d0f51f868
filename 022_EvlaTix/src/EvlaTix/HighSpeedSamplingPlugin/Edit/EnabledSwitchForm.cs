/*
 * A dialog for switching three flags on the Detail of a high-speed sampling setting. On Load,
 * ItemSrc is copied into EditItem and the editor is refreshed; editor_ConfigToCtl fills the
 * BoolBoxes from EditItem.Detail, and editor_CtlToConfig writes them back. Save passes the edited
 * detail, turned into a setting with McInfo, to MenuSeq.CheckOtherMeasSetting together with
 * Seq.DbSettings. On a conflict the user must confirm, and the returned tags are then disabled
 * through Seq. Seq must be set before Save, because Save reads Seq.DbSettings.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.SqlServerModel;

namespace EvlaTix.HighSpeedSamplingPlugin.Edit
{
    public partial class EnabledSwitchForm : KmDialogBase
    {
        private LinerPanel linerPanel1;
        private KmButton btnSave;
        private Panel panel1;
        private KmButton btnCancel;
        private LinerPanel linerPanel2;
        private Label label1;
        private LinerPanel linerPanel4;
        private Label label3;
        private LinerPanel linerPanel3;
        private BoolBox bolThresholdEnabled;
        private Label label2;
        private BoolBox bolMeasEnabled;
        /// <summary>
        /// Working copy that the controls edit; the code here only reads ItemSrc, so callers get
        /// the result from EditItem after OK.
        /// </summary>
        public HighSpeedSamplingSetting EditItem { get; set; } = new HighSpeedSamplingSetting();
        public HighSpeedSamplingSetting ItemSrc { get; set; }
        private Editor editor;
        private LinerPanel linerPanel5;
        private BoolBox bolMacroValueFeedback;
        private Label label4;
        internal EditSeq Seq { get; set; }
        public MachineInfo McInfo { get; set; }

        public EnabledSwitchForm()
        {
            InitializeComponent();

            // In design mode the constructor stops after building the controls, so the designer
            // texts stay as they are.
            if (Program.IsDesignMode)
            {
                return;
            }
            Gui.Init(this);
            ControlMixIn.ChangeFont(this);

            ControlMixIn.RefreshTabIndex(this);

            // The designer texts are replaced by resource strings numbered 3 to 15 in this class's
            // table.
            btnSave.Text = ResStr(3);
            btnCancel.Text = ResStr(4);

            //測定設定
            this.bolMeasEnabled.FalseText = ResStr(5);
            this.bolMeasEnabled.TrueText = ResStr(6);
            this.label1.Text = ResStr(7);

            //閾値判定
            this.bolThresholdEnabled.FalseText = ResStr(8);
            this.bolThresholdEnabled.TrueText = ResStr(9);
            this.label2.Text = ResStr(10);
            this.label3.Text = ResStr(11);
            this.bolMacroValueFeedback.FalseText = ResStr(12);
            this.bolMacroValueFeedback.TrueText = ResStr(13);
            this.label4.Text = ResStr(14);
            this.Text = ResStr(15);
        }

        /// <summary>
        /// Only the Validated events of bolMeasEnabled and bolThresholdEnabled are wired here; the
        /// bolMacroValueFeedback value is picked up by the Update in Save.
        /// </summary>
        private void ctrl_Change(object sender, EventArgs e)
        {
            this.editor.Update();
        }

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            this.bolMeasEnabled.Value = this.EditItem.Detail.IsEnabled;
            this.bolThresholdEnabled.Value = this.EditItem.Detail.IsEnabledThreshold;
            this.bolMacroValueFeedback.Value = this.EditItem.Detail.IsEnabledMacroValueFeedback;
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            this.EditItem.Detail.IsEnabled = this.bolMeasEnabled.Value;
            this.EditItem.Detail.IsEnabledThreshold = this.bolThresholdEnabled.Value;
            this.EditItem.Detail.IsEnabledMacroValueFeedback = this.bolMacroValueFeedback.Value;
        }

        private void btnSave_Click(object sender, EventArgs e)
        {
            // Pulls the current control values into EditItem.Detail, so the check sees what is on
            // screen.
            this.editor.Update();

            (bool isOk, var tags) = HighSpeedSamplingPlugin.Menu.MenuSeq.CheckOtherMeasSetting(
                    HighSpeedSamplingSetting.FromDetail(this.EditItem.Detail, this.McInfo), this.Seq.DbSettings);
            
            if (!isOk)
            {
                // If the user declines, the dialog stays open and nothing is disabled; if not, the
                // conflicting settings are disabled before closing with OK.
                if (MsgBox.Show(ResStr(1), ResStr(2), MsgBoxButtons.OkCancel).IsNotOk())
                {
                    return;
                }

                this.Seq.DisableMeasConfig(tags);
            }

            this.DialogResult = DialogResult.OK;
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.Cancel;
        }

        private void EnabledSwitchForm_Load(object sender, EventArgs e)
        {
            this.EditItem.CopyFrom(this.ItemSrc);
            // Runs after the copy, so the editor works from the source's values.
            editor.Update(false);
        }

        private static string ResStr(int no) =>
            ViewerPlugin.ResStr.Get(nameof(EnabledSwitchForm), no);
    }
}
