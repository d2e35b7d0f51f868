using EvlaTix.KMLib.Configs;
using EvlaTix.ViewerPluginBase;
using EvlaTix.ViewerPluginBase.FuncArgses;
using Ralvero.Common.Data;

namespace EvlaTix.KomMicsWebView2
{
    /// <summary>
    /// The viewer's web pages (its manuals, the remote view, ShowWeb of the plug-ins) opened in the browser screen
    /// as the viewer's child windows, through the proxy the viewer sets.
    /// </summary>
    public class WebViewerPlugin : ViewerPluginBase.ViewerPluginBase
    {
        public override string Name => GetType().GetAssemblyName();

        public override bool Init() => true;
        public override bool Term() => true;

        public override void ShowWeb(string url, string title) => ShowWeb(new ShowWebArgs { Url = url, Title = title });

        public override IWebBrowserFormSeq ShowWeb(ShowWebArgs args)
        {
            var seq = new WebBrowserSeq(args);
            ViewerPluginBase.Program.Viewer.AddChildForm(new WebBrowserForm(seq));
            return seq;
        }

        public override void SetProxyConfig(ProxyConfig proxyConfig) => Program.ProxyConfig = proxyConfig;
    }
}
