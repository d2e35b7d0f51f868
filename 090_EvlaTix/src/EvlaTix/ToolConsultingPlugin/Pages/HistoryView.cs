/*
 * Shows one proposal history entry: a proposal panel, an arrow and a trial panel side by side
 * under a date caption. Init stores the history, initializes both panels from it and then calls
 * Draw. Draw sets trial visibility and the date, then redraws both panels.
 */
using EvlaTix.KMLib;
using EvlaTix.KMLib.ToolConsultings;
using System.Windows.Forms;

namespace EvlaTix.ToolConsultingPlugin.Pages
{
	internal partial class HistoryView : UserControl
	{
        private ToolConsultingProposalHistory History { get; set; } = new ToolConsultingProposalHistory();

        #region HistoryView
        public HistoryView()
		{
			InitializeComponent();
        }

        public void Init(ConsultingSeq seq, ToolConsultingItemInfo item, ToolConsultingProposalHistory history)
        {
            History = history;

            proposalInfoView.Init(seq, item, history);
            trialInfoView.Init(seq, item, history);

            Draw();
        }
        

        public void Draw()
        {
            // When the trial state is None, the arrow and the trial panel are hidden, leaving only
            // the proposal. The auto-sized inner panel then narrows, which ContentWidth reports.
            pnlArrow2.Visible = trialInfoView.Visible = History.Trial.State != ToolConsultingTrialState.None;

            capDate.Text = History.UpdateDateStr;

            proposalInfoView.Draw();
            trialInfoView.Draw();
        }

        public int ContentWidth
        {
            get
            {
                return pnlInner.Width;
            }
        }
        #endregion
    }
}
