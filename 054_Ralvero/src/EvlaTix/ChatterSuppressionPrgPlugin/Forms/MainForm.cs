/*
 * Hosts a three-step wizard driven by the MainSeq passed in. On Load the condition panel is set up
 * from it, and the navigation frame opens its first page. After each navigation the step header
 * and the condition panel are redrawn for the current page's step. When OpenConfig is enabled, a
 * check runs once the form is shown and can close the form at once.
 */
using Ralvero.Common.Data;
using EvlaTix.ChatterSuppressionPrgPlugin.Ctrls;
using EvlaTix.KMLib.Controls;

using System.Collections.Generic;
using System.Windows.Forms;

namespace EvlaTix.ChatterSuppressionPrgPlugin.Forms
{
    internal partial class MainForm : KMLib.Forms.MdiChildFormBase
    {
        private MainSeq Seq { get; }

        public MainForm(MainSeq seq)
        {
            InitializeComponent();

            if (ViewerPluginBase.Program.IsDesignMode)
                return;

            EvlaTix.KMLib.Controls.Gui.Init(this);
            Ralvero.Common.UI.ControlMixIn.ChangeFont(this);
            Ralvero.Common.UI.ControlMixIn.RefreshTabIndex(this);

            ConfigTitle = ResStr(4);
            Text = ResStr(5);

            hStepLabels2.Names = new List<string>() { ResStr(1), ResStr(2), ResStr(3) };
            hStepLabels2.MaxNo = 3;

            Seq = seq;
        }

        private void MainForm_Load(object sender, System.EventArgs e)
        {
            ctrlConditionView.Init(Seq);

            navigationFrame.Navigate(Seq.GetFirstPage());
        }

        public override string MenuId => ViewerPlugin.MenuId;

        private void MainForm_Shown(object sender, System.EventArgs e)
        {
            if (Seq.OpenConfig.Enabled.Not())
                return;

            // 最初の画面ではフォームを閉じることがあるので実施
            if (Seq.ConfirmBeforeSetConditionsPage(Seq.CurrentMcInfo).Not())
            {
                Close();
            }
        }

        private void navigationFrame_Navigated(object sender, System.EventArgs e)
        {
            Draw();
        }

        /// <summary>
        /// Pages that implement IStepPage get OnNavigating called with the page from the event
        /// args; other pages are ignored.
        /// </summary>
        private void navigationFrame_Navigating(object sender, Ralvero.Common.UI.NavigationFrame.NavigatingEventArgs e)
        {
            ((e.Page as IStepPage))?.OnNavigating();
        }

        public void Draw()
        {
            // Maps the page type to step 1, 2 or 3 for the header. Any other page type throws
            // NotSupportedException, so a new page type needs its own case here.
            hStepLabels2.No = navigationFrame.CurrentPage switch
            {
                McProcessSelectPage _ => 1,
                SetConditionsPage _ => 2,
                Results.ResultCtrl _ => 3,
                _ => throw new System.NotSupportedException()
            };

            ctrlConditionView.Draw(hStepLabels2.No);
        }
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get("MainForm", no);
    }
}
