/*
 * Step 2 of the editing sequence, where the process data and program lines to aggregate are
 * chosen, with nearly all the work passed to the embedded selection control. Init snapshots the
 * edited config into SrcConfig and initializes the selection control under a progress display.
 * Going back flushes the pending input, while going forward also validates it before moving to the
 * common-config step.
 */
using System;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.McIndicators;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.McIndicatorMakePlugin.Ctrls
{
	public partial class EditProcessDataConfigStepCtrl : StepCtrlBase
	{
        /// <summary>
        /// Snapshot of the edited config taken in Init; it is filled by CopyFrom and never
        /// reassigned.
        /// </summary>
        readonly McIndicatorManageConfig SrcConfig = new McIndicatorManageConfig();

        /// <summary>
        /// Read through Seq on every access, so Seq must be set before Init or GoForward runs.
        /// </summary>
        private McIndicatorManageConfig EditedConfig { get { return Seq.EditedConfig; } }

        public EditProcessDataConfigStepCtrl()
		{
			InitializeComponent();
            if (Program.IsDesignMode) return;
			Gui.Init(this);

			this.ChangeFont();
			this.RefreshTabIndex();

			label1.Text = ResStr(2);
		}

        public override int StepNo { get { return 2; } }

        public override bool CanUsePrevButton { get { return Seq.IsNewConfig; } }
        public override bool CanUseNextButton { get { return true; } }

        public override bool CheckGoBack()
        {
            // Pending input is pushed into the config before leaving, and going back is never
            // refused.
            ctrl_Change(null, null);
            return true;
        }

        public override void GoForward()
        {
            try
            {
                ctrl_Change(null, null);

                // A failed check returns here, so the page stays and no navigation happens.
                if (!ctrlSelectProcessData.ConfigCheck()) return;

                ctrlSelectProcessData.UpdateControlStateForced(true);

                ctrlSelectProcessData.SetCtrlSpans();

                Seq.CheckEditedDataConfig(EditedConfig);
                ctrlSelectProcessData.DrawAndValidateCodes();
                Navigate(new EditCommonConfigStepCtrl());
            }
            catch (Exception ex)
            {
                // Any exception from these steps, including the sequence check, ends up in an
                // error box and the page stays.
                Program.ShowErrMsgBox(ex);
            }
        }

        protected override void DrawInner()
		{
			if (Program.IsDesignMode) return;

            ctrlSelectProcessData.Draw();
		}

        public override void Init()
		{
            Ralvero.Common.Data.Skin.Progress(ResStr(1), delegate()
			{
                SrcConfig.CopyFrom(EditedConfig);

                ctrlSelectProcessData.Init(Seq, EditedConfig);
			});
		}

        private void ctrl_Change(object sender, EventArgs e)
        {
            ctrlSelectProcessData.Ctrl_Change(sender, e);
        }

        /// <summary>
        /// Strings are looked up by this class name and a number: 1 is the progress text and 2 the
        /// heading.
        /// </summary>
        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get("EditProcessDataConfigStepCtrl", no);
        }
	}
}
