using System;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.AbnormalDetectionAiPlugin.Pages;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;

namespace EvlaTix.AbnormalDetectionAiPlugin
{
    /// <summary>
    /// The learning wizard: the page header's steps above, the page in the middle, «Back» / «Next» below. It starts on StartPage;
    /// «Next» (or a page's own NavigateNext) goes to the sequence's next page that applies now, «Back» to the page before.
    /// </summary>
    internal class LearningForm : MdiChildFormBase
    {
        LearningSeq Seq { get; }

        /// <summary>Made when the form loads: its WPF step labels (an ElementHost) are not needed by a sequence that is never shown</summary>
        PageHeader pageHeader;
        readonly NavigationFrame navigationFrame = new NavigationFrame { Dock = DockStyle.Fill, Name = "navigationFrame" };
        readonly Panel pnlButtons = new Panel { Dock = DockStyle.Bottom, Height = 44, Name = "pnlButtons" };
        readonly KmButton btnPrev = new KmButton { Name = "btnPrev", Dock = DockStyle.Left, Width = 160 };
        readonly KmButton btnNext = new KmButton { Name = "btnNext", Dock = DockStyle.Right, Width = 160 };

        public override string MenuId => ViewerPlugin.LearningMenuId;

        public LearningForm(LearningSeq seq)
        {
            Seq = seq;
            Text = ViewerPlugin.ResStr.Get(nameof(ViewerPlugin), 1);
            btnPrev.Text = "<";
            btnNext.Text = ">";
            btnPrev.Click += (s, e) => Skin.ExceptionMsg(() => { (CurrentPage?.GoBack()).GetValueOrDefault(); Draw(); });
            btnNext.Click += (s, e) => Skin.ExceptionMsg(() => CurrentPage?.GoForward());
            ConfigPanelVisible = false;
            pnlButtons.Controls.Add(btnPrev);
            pnlButtons.Controls.Add(btnNext);
            pnlMain.Controls.Add(navigationFrame);
            pnlMain.Controls.Add(pnlButtons);
            Size = new System.Drawing.Size(1200, 900);
            Gui.Init(this);
            HandSeq(navigationFrame, seq);
            navigationFrame.Navigated += (s, e) => Draw();
            Show(new StartPage());
        }

        protected override void OnLoad(EventArgs e)
        {
            base.OnLoad(e);
            pageHeader = new PageHeader { Dock = DockStyle.Top, Name = "pageHeader" };
            pnlMain.Controls.Add(pageHeader);
            pageHeader.Init(false);
            Draw();
        }

        public PageBase CurrentPage => navigationFrame.CurrentPage as PageBase;

        /// <summary>Shows the process page straight away, as when the start page's «Process» was chosen</summary>
        public void NavigateFromStartToProcess()
        {
            (CurrentPage as StartPage)?.NavigateToProcess();
        }

        /// <summary>Hands the sequence to each page the frame is about to show</summary>
        public static void HandSeq(NavigationFrame frame, LearningSeq seq)
        {
            frame.Navigating += (s, e) =>
            {
                if (e.Page is LearningPageBase<LearningSeq> learningPage) { learningPage.OnNavigating(seq); }
                if (e.Page is CommonLearningPageBase commonPage) { commonPage.OnNavigating(seq); }
            };
        }

        void Show(PageBase page)
        {
            navigationFrame.Navigate(page);
        }

        void DrawHeader(PageBase page) => pageHeader.Draw(page);

        /// <summary>Draws the page header, the buttons and the page</summary>
        public void Draw()
        {
            var page = CurrentPage;
            if (page == null) { return; }
            if (pageHeader != null) { DrawHeader(page); }
            btnPrev.Visible = page.CanUsePrevButton && navigationFrame.CanGoBack;
            btnNext.Visible = page.CanUseNextButton;
            page.Draw();
        }
    }
}
