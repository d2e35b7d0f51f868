using System;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMVL.ChipFragmentationPrgs;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.ChipFragParamAutoTunePlugin.Forms
{
    /// <summary>
    /// The auto-tune wizard's screen: the sequence's pages in a navigation frame, with Back and Next
    /// below. The tune's polling stops when the screen closes.
    /// </summary>
    public class ChipFragAutoTuneForm : KMLib.Forms.MdiChildFormBase
    {
        readonly NavigationFrame navigationFrame = new NavigationFrame { Dock = DockStyle.Fill, Name = "navigationFrame" };
        readonly KmButton btnPrev = new KmButton { Dock = DockStyle.Left, Width = 120, Name = "btnPrev" };
        readonly KmButton btnNext = new KmButton { Dock = DockStyle.Right, Width = 120, Name = "btnNext" };
        readonly Timer timer = new Timer { Interval = 500 };

        public ChipFragAutoTuneForm()
        {
            ConfigPanelVisible = false;
            ToolPanelVisible = false;
            pnlMain.Controls.Add(navigationFrame);
            pnlBottom.Height = 45;
            pnlBottom.Controls.Add(btnPrev);
            pnlBottom.Controls.Add(btnNext);
            Width = 900;
            Height = 760;
            if (Program.IsDesignMode) return;

            Gui.Init(this);
            ChangeFont(this);
            Text = ResStr(1);
            btnPrev.Text = ResStr(2);
            btnNext.Text = ResStr(3);
            navigationFrame.Navigating += (s, e) => (e.Page as StepCtrlBase)?.OnNavigating(Seq);
            navigationFrame.Navigated += (s, e) => Draw();
            btnPrev.Click += (s, e) => (navigationFrame.CurrentPage as KmNavigationPage)?.GoBack();
            btnNext.Click += (s, e) => (navigationFrame.CurrentPage as KmNavigationPage)?.GoForward();
            timer.Tick += (s, e) => Draw();
            Load += (s, e) =>
            {
                navigationFrame.Navigate(Seq.GetFirstPage());
                timer.Start();
            };
            FormClosing += ChipFragAutoTuneForm_FormClosing;
        }

        public override string MenuId => ViewerPlugin.MenuId;

        public ChipFragAutoTuneSeq Seq { get; set; }

        void Draw()
        {
            var page = navigationFrame.CurrentPage as StepCtrlBase;
            btnPrev.Enabled = page?.CanUsePrevButton ?? false;
            btnNext.Enabled = page?.CanUseNextButton ?? false;
            if (page != null) Text = ResStr(1) + "  -  " + ResStr(3 + page.StepNo);
        }

        void ChipFragAutoTuneForm_FormClosing(object sender, FormClosingEventArgs e)
        {
            // A running tune is aborted (after asking) before the screen goes; its polling stops.
            if (e.CloseReason == CloseReason.UserClosing && Seq.CheckAndTermAutoTune().Not())
            {
                e.Cancel = true;
                return;
            }
            timer.Stop();
            (navigationFrame.CurrentPage as Ctrls.AutoTuneExecuteCtrl)?.Term();
            Seq.Term();
        }

        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ChipFragAutoTuneForm), no);
    }
}
