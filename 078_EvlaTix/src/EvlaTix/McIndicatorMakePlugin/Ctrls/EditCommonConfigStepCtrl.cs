/*
 * A wizard step, number 3, for editing the configuration that the sequence object Seq holds. The
 * back button is enabled and the next button is not, so the step ends only through save. Init
 * snapshots the current config into SrcConfig and then hands the same EditedConfig object to the
 * edit control. Save flushes pending edits, checks the config and stores it, then finishes the
 * sequence and moves to a blank view.
 */
using System;
using System.Windows.Forms;
using Ralvero.Common;
using Cfg = EvlaTix.KMLib.McIndicators.McIndicatorManageConfig;
using Commands = EvlaTix.KMLib.McIndicators.McIndicatorManegeCommands;
using EvlaTix.KMLib.McIndicators;
using EvlaTix.KMLib.Controls;
using Ralvero.Common.UI;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.McIndicatorMakePlugin.Ctrls
{
    public partial class EditCommonConfigStepCtrl : StepCtrlBase
    {
        /// <summary>
        /// Read through Seq on every access, so it always reflects the object Seq currently holds.
        /// </summary>
        Cfg EditedConfig => Seq.EditedConfig;
        /// <summary>
        /// Created once per control; Init refills its contents with CopyFrom rather than replacing
        /// the instance.
        /// </summary>
        Cfg SrcConfig { get; } = new Cfg();


        public EditCommonConfigStepCtrl()
        {
            InitializeComponent();
            // In the designer, return early so the runtime-only setup below is skipped.
            if (Program.IsDesignMode) return;
            Gui.Init(this);
            ControlMixIn.ChangeFont(this);
            this.RefreshTabIndex();

            label1.Text = ResStr(1);
            btnSave.Text = ResStr(2);

        }

        public override int StepNo => 3;

        public override bool CanUsePrevButton => true;
        public override bool CanUseNextButton => false;

        public override bool CheckGoBack()
        {
            // Pushes pending edits into the config and then always returns true, so going back is
            // never blocked.
            ctrlEditCommonConfig.ctrl_Change();
            return true;
        }

        public override void Init()
        {
            SrcConfig.CopyFrom(EditedConfig);

            ctrlEditCommonConfig.Init(EditedConfig);
        }

        private void ctrl_Change(object sender, EventArgs e)
        {
            ctrlEditCommonConfig.ctrl_Change(sender, e);
        }

        private void btnSave_Click(object sender, EventArgs e)
        {
            try
            {
                ctrlEditCommonConfig.EndCtrlEdit();
                ctrlEditCommonConfig.ctrl_Change();
                Seq.CheckEditedCommonConfig(EditedConfig);
                // If AddOrUpdate returns false, the step stays open without completing or
                // navigating. Any exception from these steps is shown in an error box and also
                // stops the sequence here.
                if (!Seq.AddOrUpdate(EditedConfig)) return;
                Seq.CompleteEdit();
                NavigateToBlank();

            }
            catch (Exception ex)
            {
                Program.ShowErrMsgBox(ex, MsgBoxButtons.OK);
            }
        }


        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get(nameof(EditCommonConfigStepCtrl), no);
        }

    }
}
