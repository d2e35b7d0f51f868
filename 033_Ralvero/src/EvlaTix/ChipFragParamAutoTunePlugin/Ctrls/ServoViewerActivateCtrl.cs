/*
 * Shows a wizard step, number 4, that only displays an image and lets the user always press Next,
 * which navigates to AutoTuneExecuteCtrl.
 */
using Ralvero.Common.UI;
using EvlaTix.ViewerPluginBase;
using System;

namespace EvlaTix.ChipFragParamAutoTunePlugin.Ctrls
{
    public partial class ServoViewerActivateCtrl : KMVL.ChipFragmentationPrgs.StepCtrlBase
    {
        public ServoViewerActivateCtrl()
        {
            InitializeComponent();

            // In design mode the constructor stops here, so the GUI setup and resource lookup
            // below are skipped.
            if (Program.IsDesignMode) return;

            KMLib.Controls.Gui.Init(this);
            this.ChangeFont();
            this.RefreshTabIndex();

            // Replaces the literal message set in InitializeComponent with resource entry 1.
            CtrlDetailMsg = ResStr(1);
        }

        public override bool CanUseNextButton { get { return true; } }

        public override int StepNo { get { return 4; } }

        public override void Init()
        {
        }

        public override void GoForward()
        {
            // Any exception from navigation is shown in an error box instead of propagating.
            try
            {
                NavigationFrame.Navigate(new AutoTuneExecuteCtrl());
            }
            catch (Exception ex)
            {
                Program.ShowErrMsgBox(ex, MsgBoxButtons.OK);
            }
        }

        protected override void DrawInner()
        {
        }

        private static string ResStr(int no)
        {
            // Entries are looked up by this control's class name plus the number.
            return ViewerPlugin.ResStr.Get("ServoViewerActivateCtrl", no);
        }

        private void ServoViewerActivateCtrl_Load(object sender, EventArgs e)
        {
        }
    }
}
