/*
 * A wizard page that cannot step back. It lets the user choose the target machine, shows whether
 * its AI driver is installed, and shows the auto-learning state. The Flow lambda reads Config and
 * Seq to fill the labels. Both buttons change Seq and then call OnCtlChange(false).
 */
using System;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.UI;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Controls;
using GalleVio;
using static Ralvero.Common.Data.Skin;
using MachineInfo = EvlaTix.KMLib.MachineInfo;
using EvlaTix.KMLib;
using System.Drawing;
using GalleVio.Ai;
using Action = System.Action;

namespace EvlaTix.AbnormalDetectionAiPlugin.Pages
{
    internal partial class McPage : AutoLearningPageBase
    {
        public McPage()
        {
            InitializeComponent();
            Gui.Init(this);
            // Resource strings 4 to 8 replace the designer's placeholder texts after Gui.Init has
            // run.
            label4.Text = ResStr(4);
            btnMc.Text = ResStr(5);
            label1.Text = ResStr(6);
            label2.Text = ResStr(7);
            toolTip.SetToolTip(kmButton1, ResStr(8));
        }

        public override bool CanUsePrevButton => false;
        public override bool CanUseNextButton => true;

        public override void GoForward()
        {
            OnCtlChange(true);
            // The machine id is validated against Seq after OnCtlChange(true) and before moving to
            // the next page.
            Config.ValidateMcId(Seq);
            NavigateNext();
        }

        protected override EditorFlow<AutoLearningSeq> Flow => new EditorFlow<AutoLearningSeq>(Seq)
        {
            () =>
            {
                var mc = this.Config.GetMc(Seq);
                lblMc.Text = mc.McStr("\n") ?? "";
                // The label stays empty unless the machine id is valid; otherwise it shows
                // ResStr(1) when the driver is installed and ResStr(2) when it is not.
                lblInstall.Text = !mc.ValidMcId ? "" : (mc.AiDriverInstalled ? ResStr(1) : ResStr(2));
                lblInstall.ForeColor = Gui.GetJudgeColor(mc?.AiDriverInstalled ?? false).Blend(Color.White, 0.5);
                var stateStr = "";
                if (!Seq.Info.McId.IsNullOrEmpty())
                {
                    stateStr = Seq.Info.State.Name();
                    // A progress suffix is added only while creation is requested or running, e.g.
                    // completed 2 of 5 processes.
                    if (Seq.Info.State.EqualsAny(AutoLearningState.CreateRequested, AutoLearningState.Creating))
                    {
                        stateStr += ResStr(3).Fmt(Seq.Info.CompletedProcessInfos.Count, Seq.Info.AllProcessInfos.Count);
                    }
                }
                lblState.Text = stateStr;
            },
        };

        private void btnMc_Click(object sender, EventArgs e)
        {
            Seq.SelectMc(this);
            OnCtlChange(false);
        }


        protected override void OnNavigatingInner()
        {
        }

        private void McAndDatePage_Load(object sender, EventArgs e)
        {
            if (Config.McId.IsNullOrEmpty())
            {
                // With no machine chosen yet, the click runs back on the UI thread via
                // BeginInvoke. The form is redrawn and 0.1 s passes before the selection opens.
                Async(() =>
                {
                    BeginInvoke(new Action(() =>
                    {
                        this.FindForm()?.Refresh();
                        0.1.Sec().Sleep();
                        btnMc.PerformClick();
                    }));
                });
            }
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(McPage), no);

        private void kmButton1_Click(object sender, EventArgs e)
        {
            Seq.RefreshInfo();
            OnCtlChange(false);
        }
    }
}
