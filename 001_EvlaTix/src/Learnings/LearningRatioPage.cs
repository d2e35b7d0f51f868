using System.Windows.Forms;
using Ralvero.Common.UI;
using EvlaTix.AbnormalDetectionAiPlugin.Learnings;

namespace EvlaTix.AbnormalDetectionAiPlugin.Pages
{
    /// <summary>The share of the OK data that the learning uses (the rest is for inference), dragged on LearningRatioView</summary>
    internal class LearningRatioPage : CommonLearningPageBase
    {
        readonly LearningRatioView ratioView = new LearningRatioView { Name = "ratioView", Dock = DockStyle.Fill, SplitterEabled = true };

        public LearningRatioPage()
        {
            ratioView.RatioChanged += (s, e) => OnCtlChange();
            pnlMain.Controls.Add(ratioView);
        }

        public override bool CanUseNextButton => true;

        public override void GoForward()
        {
            OnCtlChange();
            NavigateNext();
        }

        protected override EditorFlow<ICommonLearningSeq> Flow
        {
            get
            {
                var flow = new EditorFlow<ICommonLearningSeq>(Seq);
                flow.Add(() => ratioView.Ratio = Seq.CommonConfig.LearningRatio * 100, () => Seq.CommonConfig.LearningRatio = ratioView.Ratio / 100);
                flow.AddConfigToCtl(() =>
                {
                    ratioView.OkCount = (Seq as LearningSeq)?.Config.OkItemKeys.Count ?? 0;
                    ratioView.NgCount = (Seq as LearningSeq)?.Config.NgItemKeys.Count ?? 0;
                    ratioView.Draw();
                });
                return flow;
            }
        }
    }
}
