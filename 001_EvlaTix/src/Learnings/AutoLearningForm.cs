using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.AbnormalDetectionAiPlugin.Pages;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;

namespace EvlaTix.AbnormalDetectionAiPlugin
{
    /// <summary>
    /// A machine's auto learning (WinForms only, without the wizard's WPF step labels): the page in the middle, «Back» /
    /// «Next» below. It starts on the machine page; each page goes on to the sequence's next page that applies now.
    /// </summary>
    internal class AutoLearningForm : MdiChildFormBase
    {
        readonly NavigationFrame navigationFrame = new NavigationFrame { Dock = DockStyle.Fill, Name = "navigationFrame" };
        readonly Panel pnlButtons = new Panel { Dock = DockStyle.Bottom, Height = 44, Name = "pnlButtons" };
        readonly KmButton btnPrev = new KmButton { Name = "btnPrev", Dock = DockStyle.Left, Width = 160, Text = "<" };
        readonly KmButton btnNext = new KmButton { Name = "btnNext", Dock = DockStyle.Right, Width = 160, Text = ">" };

        public override string MenuId => ViewerPlugin.AutoLearningMenuId;

        public AutoLearningForm(AutoLearningSeq seq)
        {
            Text = ViewerPlugin.ResStr.Get(nameof(ViewerPlugin), 5);
            btnPrev.Click += (s, e) => Skin.ExceptionMsg(() => { (CurrentPage?.GoBack()).GetValueOrDefault(); Draw(); });
            btnNext.Click += (s, e) => Skin.ExceptionMsg(() => CurrentPage?.GoForward());
            ConfigPanelVisible = false;
            pnlButtons.Controls.Add(btnPrev);
            pnlButtons.Controls.Add(btnNext);
            pnlMain.Controls.Add(navigationFrame);
            pnlMain.Controls.Add(pnlButtons);
            Size = new System.Drawing.Size(1000, 800);
            Gui.Init(this);
            navigationFrame.Navigating += (s, e) =>
            {
                (e.Page as AutoLearningPageBase)?.OnNavigating(seq);
                (e.Page as CommonLearningPageBase)?.OnNavigating(seq);
            };
            navigationFrame.Navigated += (s, e) => Draw();
            navigationFrame.Navigate(new McPage());
        }

        public PageBase CurrentPage => navigationFrame.CurrentPage as PageBase;

        /// <summary>Draws the buttons and the page</summary>
        public void Draw()
        {
            var page = CurrentPage;
            if (page == null) { return; }
            btnPrev.Visible = page.CanUsePrevButton && navigationFrame.CanGoBack;
            btnNext.Visible = page.CanUseNextButton;
            page.Draw();
        }
    }
}
