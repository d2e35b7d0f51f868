using EvlaTix.KMLib.Plugin;

namespace EvlaTix.KML
{
    /// <summary>
    /// The viewer's data access as plug-ins call it, for what IViewerDbManager cannot declare (this assembly's
    /// Config; EvlaTix.KML references KMLib): the machine's logger config read from the server, as the viewer's
    /// DbManager does.
    /// </summary>
    public static class ViewerDbManagerMixIn
    {
        /// <summary>The machine's logger config; false and an empty config when the server has none for it</summary>
        public static (bool Ret, Config config) ReadLoggerConfig(this IViewerDbManager dbManager, string mcId)
        {
            var config = new Config();
            var bytes = PluginHost.Service.GetLoggerConfig(new GalleVio.EdgeDevices.GetLoggerConfigArgs { McId = mcId });
            if (bytes == null || bytes.Length == 0) return (false, config);
            config.FromConfigBytes(bytes);
            return (true, config);
        }

        /// <summary>The machine's logger config, as the viewer's ReadLoggerConfig gives it</summary>
        public static (bool Ret, Config config) ReadLoggerConfig(this IViewer viewer, string mcId) => viewer.DbManager.ReadLoggerConfig(mcId);
    }
}
