/*
 * Serves as the base for the wizard's step pages, setting their colors, showing a detail header
 * label and holding the shared McIndicatorMakeSeq. OnNavigating is the entry point: it stores the
 * sequence, then calls the overridable Init, then Draw. Because Seq is set first, a subclass can
 * use it inside Init. Navigate moves the frame to the next step, and NavigateToBlank shows an
 * empty page and clears the back history.
 */
using Ralvero.Common;
using EvlaTix.KMLib.Controls;
using System.Windows.Forms;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.McIndicatorMakePlugin.Ctrls
{
    public partial class StepCtrlBase : KmNavigationPage
    {
        public StepCtrlBase()
        {
            InitializeComponent();
            // Colors come from Gui at runtime only, so the designer skips them.
            if (Program.IsDesignMode)
            {
                return;
            }
            this.pnlMain.BackColor = Gui.BackColor;
            this.BackColor = Gui.DarkBackColor;
        }

        public override bool IsLargeArea
        {
            get
            {
                return true;
            }
        }

        /// <summary>
        /// ウィザード管理クラス
        /// </summary>
        protected McIndicatorMakeSeq Seq { get; set; }

        public override bool CanUsePrevButton
        {
            get
            {
                // Back stays disabled until OnNavigating has supplied a sequence.
                if (Seq == null)
                {
                    return false;
                }
                return true;
            }
        }

        /// <summary>
        /// ウィザードの詳細説明
        /// </summary>
        public string CtrlDetailMsg
        {
            get { return _lblDetail.Text; }
            set { _lblDetail.Text = value; }
        }

        public bool DetailVisible
        {
            get { return _lblDetail.Visible; }
            set { _lblDetail.Visible = value; }
        }

        /// <summary>
        /// どのステップか
        /// </summary>
        public virtual int StepNo
        {
            // Subclasses override this to report their position in the wizard.
            get { return 1; }
        }


        /// <summary>
        /// 呼び出しタイミング：遷移直後
        /// </summary>
        /// <param name="seq">実行制御</param>
        public void OnNavigating(McIndicatorMakeSeq seq)
        {
            // Seq must be assigned before Init, because overrides read the config through it.
            Seq = seq;
            Init();
            Draw();
        }

        /// <summary>
        /// Empty by default, so steps that need no setup can leave it alone.
        /// </summary>
        public virtual void Init()
        {

        }

        /// <summary>
        /// Viewの切替
        /// </summary>
        /// <param name="next"></param>
        protected void Navigate(StepCtrlBase next)
        {
            this.NavigationFrame.Navigate(next);
        }

        /// <summary>
        /// 空のViewに切り替え、戻り履歴を消去する
        /// </summary>
        protected void NavigateToBlank()
        {
            this.NavigationFrame.Navigate(new KmNavigationPage());
            // Clearing history after the blank page means Back cannot return to any earlier step.
            this.NavigationFrame.ClearBack();
        }
    }
}
