using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;

namespace EvlaTix.AbnormalDetectionAiPlugin.Pages
{
    /// <summary>The wizard's last page: «Learn» starts the learning as it is set (the sequence's Learn)</summary>
    internal class SettingEndPage : CommonLearningPageBase
    {
        readonly Label lblMessage = new Label { Name = "lblMessage", Dock = DockStyle.Top, Height = 60, TextAlign = System.Drawing.ContentAlignment.MiddleCenter };
        readonly KmButton btnLearn = new KmButton { Name = "btnLearn", Dock = DockStyle.Top, Height = 60 };

        public SettingEndPage()
        {
            lblMessage.Text = ResStr(1);
            btnLearn.Text = ResStr(2);
            btnLearn.Click += (s, e) => Skin.ExceptionMsg(Seq.Learn);
            pnlMain.Controls.Add(btnLearn);
            pnlMain.Controls.Add(lblMessage);
        }

        public override bool CanUseNextButton => false;

        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(SettingEndPage), no);
    }
}
