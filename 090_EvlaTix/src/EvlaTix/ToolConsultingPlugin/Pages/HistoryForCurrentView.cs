/*
 * Shows one current-state history entry. Init stores the history and passes it, with seq and item,
 * to the embedded info view, then calls Draw. Draw puts the entry's update date in the caption and
 * redraws that view.
 */
using System.Windows.Forms;

using Ralvero.Common.UI;
using EvlaTix.KMLib.ToolConsultings;
using EvlaTix.KMLib;

namespace EvlaTix.ToolConsultingPlugin.Pages
{
	internal partial class HistoryForCurrentView : UserControl
	{
        private ToolConsultingCurrentHistory History { get; set; } = new ToolConsultingCurrentHistory();

        #region HistoryViewForCurrent
        public HistoryForCurrentView()
		{
			InitializeComponent();
        }

        public void Init(ConsultingSeq seq, ToolConsultingItemInfo item, ToolConsultingCurrentHistory history)
        {
            // Stored before Draw runs, so the caption shows this entry's date rather than the
            // empty default's.
            History = history;

            curretInfoView.Init(seq, item, history);

            Draw();
        }


        public void Draw()
        {
            capDate.Text = History.UpdateDateStr;

            curretInfoView.Draw();
        }

        /// <summary>
        /// The inner panel grows and shrinks with its docked children, so this is narrower than the
        /// 2700-wide control.
        /// </summary>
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
