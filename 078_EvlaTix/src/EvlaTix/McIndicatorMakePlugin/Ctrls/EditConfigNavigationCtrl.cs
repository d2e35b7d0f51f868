/*
 * Hosts a navigation frame that steps through the pages for editing a config held by the sequence
 * object. Init must supply the sequence before StartEdit or CancelEdit, since both go through Seq.
 * StartEdit begins the edit, picks the first page (condition selection for a new config, otherwise
 * a page from the sequence) and makes it the root of the history. Each navigation hands Seq to the
 * incoming step page and raises OnNavigated.
 */
using System;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.McIndicators;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.McIndicatorMakePlugin.Ctrls
{
    public partial class EditConfigNavigationCtrl : UserControl
	{
        public McIndicatorMakeSeq Seq { get; private set; }

        /// <summary>
        /// The empty default handler lets the event be raised without a null check.
        /// </summary>
        public event EventHandler<EventArgs> OnNavigated = delegate { };

        public Control CurrentPage { get { return navigationFrame.CurrentPage; } }

        public EditConfigNavigationCtrl()
		{
			InitializeComponent();
            if(Program.IsDesignMode) return;
			Gui.Init(this);

			this.ChangeFont();
            this.RefreshTabIndex();
        }

        public void Init(McIndicatorMakeSeq seq)
        {
            Seq = seq;
        }

        public void StartEdit(McIndicatorManageConfig config = null)
        {
            Seq.StartEdit(config);

            StepCtrlBase initPage = null;
            try
            {
                // If building the first page throws, the edit already started is cancelled before
                // rethrowing, so the sequence is not left mid-edit.
                initPage = Seq.IsNewConfig ? new SelectConditionStepCtrl() : Seq.GetEditConfigStepCtrl();
            }
            catch
            {
                Seq.CancelEdit();
                throw;
            }
            NavigateToInit(initPage);
        }

        public bool CancelEdit()
        {
            // When the sequence refuses to cancel, the current page stays and false is returned.
            if (Seq.CancelEdit().Not()) return false;

            NavigateToBlank();
            return true;
        }

        void NavigateToInit(KmNavigationPage init)
        {
            navigationFrame.Navigate(init);
            // Clearing the back history after navigating makes this page the first one, so there
            // is nothing to go back to.
            navigationFrame.ClearBack();
            OnNavigated(this, EventArgs.Empty);
        }

        void NavigateToBlank()
        {
            NavigateToInit(new KmNavigationPage());
        }

		/// <summary>
		/// Pages that are not StepCtrlBase, such as the blank page, receive nothing.
		/// </summary>
		private void navigationFrame_Navigating(object sender, NavigationFrame.NavigatingEventArgs e)
		{
			(e.Page as StepCtrlBase)?.OnNavigating(Seq);
		}

		private void navigationFrame_Navigated(object sender, EventArgs e)
		{
            OnNavigated(this, EventArgs.Empty);
		}
	}
}
