using System;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.AbnormalDetectionAiPlugin.Pages;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.ShareConfigs;

namespace EvlaTix.AbnormalDetectionAiPlugin.Results.Forms
{
    /// <summary>
    /// The AI result viewer: «Select» picks a learning result, «Share» writes its share file, «Back» leaves a page the shown one opened; the page of its state fills the form (none picked:
    /// EmptyPage, learning: RunningPage, failed: FailedPage, finished: ResultPage).
    /// </summary>
    internal class ResultForm : MdiChildFormBase
    {
        ResultSeq Seq { get; }

        readonly NavigationFrame navigationFrame = new NavigationFrame { Dock = DockStyle.Fill, Name = "navigationFrame" };
        readonly KmButton btnSelect = new KmButton { Name = "btnSelect", Dock = DockStyle.Left, Width = 160 };
        readonly KmButton btnBack = new KmButton { Name = "btnBack", Dock = DockStyle.Left, Width = 120, Visible = false };
        readonly KmButton btnShare = new KmButton { Name = "btnShare", Dock = DockStyle.Right, Width = 160 };
        readonly Label lblName = new Label { Name = "lblName", Dock = DockStyle.Fill, TextAlign = System.Drawing.ContentAlignment.MiddleLeft };

        public override string MenuId => ViewerPlugin.ResultMenuId;

        public ResultForm(ResultSeq seq)
        {
            Seq = seq;
            Text = ResStr(1);
            btnSelect.Text = ResStr(2);
            btnSelect.Click += (s, e) => Skin.ExceptionMsg(Seq.Select);
            btnShare.Text = ResStr(3);
            btnShare.Click += (s, e) => Skin.ExceptionMsg(() => Seq.ShareConfig().OutputShareConfig());
            btnBack.Text = ResStr(4);
            btnBack.Click += (s, e) => ((PageBase)navigationFrame.CurrentPage).GoBack();
            navigationFrame.Navigated += (s, e) =>
            {
                var page = (PageBase)navigationFrame.CurrentPage;
                btnBack.Visible = navigationFrame.CanGoBack && page.CanUsePrevButton;
                // A page the shown one opens (an item's detail) shows the same learning
                if (page is ResultPageBase { Seq: null } opened) { opened.Seq = Seq; opened.Draw(); }
            };
            ConfigPanelVisible = false;
            pnlTool.Controls.Add(lblName);
            pnlTool.Controls.Add(btnBack);
            pnlTool.Controls.Add(btnSelect);
            pnlTool.Controls.Add(btnShare);
            pnlMain.Controls.Add(navigationFrame);
            Size = new System.Drawing.Size(1200, 800);
            Gui.Init(this);
        }

        /// <summary>Shows the page of the result's state</summary>
        public void Draw()
        {
            var result = Seq.Result;
            btnShare.Enabled = result.Valid;
            lblName.Text = result.Valid ? $"  {result.Info.Name} {result.Info.No}  {result.Info.DisplayName}" : "";
            ResultPageBase page =
                result.Valid.Not() ? new EmptyPage() :
                result.Info.IsFailed ? new FailedPage() :
                result.Info.IsBusy ? new RunningPage() :
                new ResultPage();
            page.Seq = Seq;
            page.Dock = DockStyle.Fill;
            navigationFrame.Navigate(page);
            navigationFrame.ClearBack();
            btnBack.Visible = false;
            page.Draw();
        }

        /// <summary>Enables the tool buttons (the result page disables them while it works)</summary>
        public void SetChildControlsEnabled(bool enabled)
        {
            btnSelect.Enabled = enabled;
            btnShare.Enabled = enabled && Seq.Result.Valid;
        }

        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ResultForm), no);
    }
}
