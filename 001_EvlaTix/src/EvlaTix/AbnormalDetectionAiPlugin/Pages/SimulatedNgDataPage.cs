/*
 * Edits the simulated NG data settings in Seq's common config as one page of a learning wizard.
 * Flow binds the enabled toggle and the creation count box to those settings. Both controls'
 * change events, and moving forward, call OnCtlChange(true). Captions come from resources after
 * InitializeComponent.
 */
using Ralvero.Common.UI;
using System.Windows.Forms;
using EvlaTix.KMLib.Controls;

namespace EvlaTix.AbnormalDetectionAiPlugin.Pages
{
    internal partial class SimulatedNgDataPage : CommonLearningPageBase
    {
        /// <summary>
        /// コンストラクタ
        /// </summary>
        public SimulatedNgDataPage()
        {
            InitializeComponent();
            Gui.Init(this);

            // Runs after InitializeComponent so the resource texts replace the designer captions.
            blnEnabled.FalseText = ResStr(1);
            blnEnabled.TrueText = ResStr(2);
            label4.Text = ResStr(3);
            label2.Text = ResStr(4);
            label1.Text = ResStr(5);
        }

        public override bool CanUsePrevButton { get { return true; } }
        public override bool CanUseNextButton { get { return true; } }

        public override void GoForward()
        {
            // Reports the control state before navigating, as the change handlers do.
            OnCtlChange(true);
            this.NavigateNext();
        }

        protected override EditorFlow<ICommonLearningSeq> Flow
        {
            get
            {
                // Each read of Flow builds a new flow against the current Seq.
                EditorFlow<ICommonLearningSeq> flow = new EditorFlow<ICommonLearningSeq>(Seq);
                flow.Add(blnEnabled, x => x.CommonConfig.SimulatedNgData.Enabled);
                flow.Add(x =>
                {
                    // Shows the count row only while Enabled is true.
                    pnlCreationCount.Visible = x.CommonConfig.SimulatedNgData.Enabled;
                });
                // Binds the count together with CreationCountRange.
                flow.Add<int>(numCreationCount, x => x.CommonConfig.SimulatedNgData.CreationCount, x => x.CommonConfig.SimulatedNgData.CreationCountRange);

                return flow;
            }
        }

        /// <summary>
        /// Ctlプロパティの変更が行われた時
        /// </summary>
        /// <param name="sender">イベントの発生源</param>
        /// <param name="e">イベントデータを格納している EventArgs</param>
        private void ctl_CtlChange(object sender, System.EventArgs e)
        {
            OnCtlChange(true);
        }

        #region リソース文字列取得
        /// <summary>
        /// リソース文字列取得
        /// </summary>
        /// <param name="no">リソースNO</param>
        /// <returns>リソース文字列</returns>
        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get("SimulatedNgDataPage", no);
        }
        #endregion
    }
}
