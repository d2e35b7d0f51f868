/*
 * Builds the wizard page where the user narrows the target data for multi-auto learning, offering
 * an operation-type choice, a delay-exclusion toggle and a value filter editor. The Flow property
 * binds these controls to Config and hides the operation-type and value-filter sections when
 * Config says they are unsupported. Every control change, and GoForward, goes through
 * OnCtlChange(true).
 */
using System;
using System.Windows.Forms;

namespace EvlaTix.AbnormalDetectionAiPlugin.Pages
{
	/// <summary>
	/// FilterForMultiAutoPage について
	/// </summary>
	internal partial class FilterForMultiAutoPage : MultiAutoLearningPageBase
	{
        /// <summary>
        /// コンストラクタ
        /// </summary>
        public FilterForMultiAutoPage()
        {
            InitializeComponent();

            // InitializeComponent runs first so the designer still gets the controls; design mode
            // then stops before Gui.Init and the resource texts.
            if (EvlaTix.ViewerPluginBase.Program.IsDesignMode)
            {
                return;
            }

            EvlaTix.KMLib.Controls.Gui.Init(this);

            // Designer placeholder texts are replaced by resources 1 to 8 of this page.
            this.blnExcludeDelay.FalseText = ResStr(1);
            this.blnExcludeDelay.TrueText = ResStr(2);
            this.label4.Text = ResStr(3);
            this.rdoIncludeAll.Text = ResStr(4);
            this.rdoIncludeFastFeed.Text = ResStr(5);
            this.rdoCutOnly.Text = ResStr(6);
            this.label1.Text = ResStr(7);
            this.label2.Text = ResStr(8);
        }

        /// <summary>
        /// Navigate用可否
        /// </summary>
        public override bool CanUsePrevButton
        {
            get
            {
                return true;
            }
        }

        /// <summary>
        /// Navigate用可否
        /// </summary>
        public override bool CanUseNextButton
        {
            get
            {
                return true;
            }
        }

        /// <summary>
        /// Navigate用
        /// </summary>
        public override void GoForward()
        {
            // Reports a change the same way the control handlers do, then moves to the next page.
            base.OnCtlChange(true);

            this.NavigateNext();
        }

        #region フロー
        
		/// <summary>
		/// フローの取得
		/// </summary>
		protected override Ralvero.Common.UI.EditorFlow<AbnormalDetectionAiPlugin.MultiAutoLearningSeq> Flow
		{
			get
			{
                var flow = new Ralvero.Common.UI.EditorFlow<AbnormalDetectionAiPlugin.MultiAutoLearningSeq>(Seq);

                flow.Add(() =>
                {
                    this.pnlOperationTypeSelect.Visible =this.Config.OperationTypeSelectSupport;
                });

                flow.AddConfigToCtl(() =>
                {
                    // Two flags map to three radios, with IncludeAllOperationType taking priority:
                    // both false checks rdoCutOnly, IncludeFastFeed alone checks
                    // rdoIncludeFastFeed, and IncludeAllOperationType true checks rdoIncludeAll
                    // whatever IncludeFastFeed holds.
                    this.rdoCutOnly.Checked = !this.Config.IncludeFastFeed && !this.Config.IncludeAllOperationType;
                    this.rdoIncludeFastFeed.Checked = this.Config.IncludeFastFeed && !this.Config.IncludeAllOperationType;
                    this.rdoIncludeAll.Checked = this.Config.IncludeAllOperationType;
                });

                flow.AddCtlToConfig(() =>
                {
                    // Choosing rdoIncludeAll sets both flags true, so loading them back checks
                    // rdoIncludeAll again.
                    this.Config.IncludeFastFeed = this.rdoIncludeFastFeed.Checked || this.rdoIncludeAll.Checked;
                    this.Config.IncludeAllOperationType = this.rdoIncludeAll.Checked;
                });
                
                //  除外するかどうか
                flow.Add(this.blnExcludeDelay, x => x.Config.ExcludeDelayValue);


                //値でのフィルタ
                flow.Add(() =>
                {
                    this.pnlValueFilter.Visible = this.Config.ValueFilterSupport;
                });

                flow.Add(() =>
                {
                    // The editor gets the Config.ValueFilter object before the two UpdateCtl
                    // steps: false when loading from config, true when writing back.
                    this.valueFilterEditer.Config = Config.ValueFilter;
                });

                flow.AddConfigToCtl(() =>
                {
                    this.valueFilterEditer.UpdateCtl(false);
                });

                flow.AddCtlToConfig(() =>
                {
                    this.valueFilterEditer.UpdateCtl(true);
                });

                return flow;
            }
		}
        #endregion

        
        /// <summary>
        /// コントロールが変更されたとき
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ctl_CtlChange(object sender, EventArgs e)
        {
            // Shared by the radio buttons, blnExcludeDelay and valueFilterEditer through the
            // designer wiring.
            OnCtlChange(true);
        }


        #region リソース
        static private string ResStr(int no)
        {
            return EvlaTix.AbnormalDetectionAiPlugin.ViewerPlugin.ResStr.Get("FilterForMultiAutoPage", no);
        }
        #endregion

    }
}
