/*
 * Shows the log number held in the sequence configuration and lets the user pick another. Each
 * read of Flow builds fresh refresh steps: label text from Seq.Config.LogNoStr, button enabled per
 * Config.LogNoSupport. Clicking calls Seq.SelectLogNo, then OnCtlChange(false).
 */
using System;
using System.Windows.Forms;

namespace EvlaTix.AbnormalDetectionAiPlugin.Pages
{
    internal partial class LogNoPage : LearningPageBase
    {
        public LogNoPage()
        {
            InitializeComponent();
            KMLib.Controls.Gui.Init(this);

            // Designer placeholder texts are replaced with the string resources under "LogNoPage",
            // entries 1 to 3.
            this.btnLogNo.Text = ResStr(1);
            this.label3.Text = ResStr(2);
            this.label2.Text = ResStr(3);
        }

        public override bool CanUsePrevButton { get { return true; } }
        public override bool CanUseNextButton { get { return true; } }


        public override void GoForward()
        {
            // OnCtlChange(true) runs before NavigateNext, unlike the click handler's false.
            this.OnCtlChange(true);
            NavigateNext();
        }

        protected override Ralvero.Common.UI.EditorFlow<LearningSeq> Flow
        {
            get
            {
                var flow = new Ralvero.Common.UI.EditorFlow<LearningSeq>(this.Seq);

                flow.Add(() => { this.lblLogNo.Text = this.Seq.Config.LogNoStr; });
                flow.Add(() => { this.btnLogNo.Enabled = Config.LogNoSupport; });

                return flow;
            }
        }

        private void btnLogNo_Click(object sender, EventArgs e)
        {
            this.Seq.SelectLogNo(this);
            this.OnCtlChange(false);
        }



        #region

        static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get("LogNoPage", no);
        }

        #endregion
    }
}
