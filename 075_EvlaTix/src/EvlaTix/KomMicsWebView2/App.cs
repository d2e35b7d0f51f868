using Ralvero.Valvario.KMC.Plugin;

namespace EvlaTix.KomMicsWebView2
{
    /// <summary>What the library's screens use of the viewer: its server, errors and design-time check</summary>
    internal static class App
    {
        public static IWebService Service => KMLib.Plugin.PluginHost.Service;
        public static bool IsDesignMode => KMLib.App.IsDesignMode;
        public static void ThrowException(string msg) => KMLib.App.ThrowException(msg);
    }
}
