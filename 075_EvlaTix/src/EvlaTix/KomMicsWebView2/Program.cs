using System.IO;
using System.Reflection;
using System.Resources;
using EvlaTix.KMLib.Configs;
using Microsoft.Web.WebView2.Core;
using Ralvero.Common;
using Ralvero.Common.Data;

namespace EvlaTix.KomMicsWebView2
{
    /// <summary>The library's front: its string table, the proxy the viewer hands on, the browser's setup, errors and log</summary>
    internal static class Program
    {
        /// <summary>The library's string table (Resources/CommonResString.resx)</summary>
        public static ResString ResStr { get; } = new ResString(new ResourceManager("EvlaTix.KomMicsWebView2.Resources.CommonResString", typeof(Program).Assembly));

        /// <summary>The viewer's proxy setting (ViewerPlugin.SetProxyConfig)</summary>
        public static ProxyConfig ProxyConfig { get; set; } = new ProxyConfig();

        /// <summary>The proxy's address as the browser asks for its credentials</summary>
        public static string GetProxyHttp() => $"http://{ProxyConfig.Address}:{ProxyConfig.Port}";

        /// <summary>The browser's data folder under the viewer's temporary folder, through the proxy when one is set</summary>
        public static CoreWebView2Environment CreateWebView2Option()
        {
            var options = ProxyConfig.IsValid ? new CoreWebView2EnvironmentOptions { AdditionalBrowserArguments = "--proxy-server=" + GetProxyHttp() } : null;
            return CoreWebView2Environment.CreateAsync(null, Path.Combine(KMLib.App.TempDir, "WebView2"), options).Result;
        }

        public static void SetErr(System.Exception ex) => ViewerPluginBase.Program.SetErr(ex);
        public static void AddLog(MethodInfoLite method, string msg, bool err = false) => ViewerPluginBase.Program.AddLog(method, msg, err);
    }
}
