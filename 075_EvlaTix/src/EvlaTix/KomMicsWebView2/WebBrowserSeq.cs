using System.Drawing;
using System.Windows.Forms;
using EvlaTix.ViewerPluginBase.FuncArgses;
using Microsoft.Web.WebView2.Core;

namespace EvlaTix.KomMicsWebView2
{
    /// <summary>A web page the viewer asks to show (ShowWeb): its address and title, shown once it has loaded</summary>
    internal class WebBrowserSeq : WebBrowserFormSeqBase
    {
        readonly ShowWebArgs Args;
        readonly UserControl ToolBar;

        public WebBrowserSeq(ShowWebArgs args)
        {
            Args = args;
            HomeUrl = args.Url;
            if (args.ToolBarCustomControl != null)
            {
                ToolBar = new UserControl { Height = args.ToolBarCustomControl.Height };
                args.ToolBarCustomControl.Dock = DockStyle.Fill;
                ToolBar.Controls.Add(args.ToolBarCustomControl);
            }
        }

        public override string MenuId => "";
        public override string TitleText => Args.Title;
        public override Icon Icon => Args.FormIcon;
        public override bool DisableToolPanel => Args.DisableToolPanel;
        public override bool NavigationVisible => Args.NavigationVisible;
        public override UserControl ToolBarCustomControl => ToolBar;

        public override void ShowHome() => Navigate(HomeUrl);

        public override void OnDocumentCompleted(CoreWebView2NavigationCompletedEventArgs e)
        {
            if (e.IsSuccess) WebBrowserVisible = true;
            else ErrorMessage = string.Format(Program.ResStr.Get(nameof(WebBrowserSeq), 1), Url.AbsoluteUri);
        }
    }
}
