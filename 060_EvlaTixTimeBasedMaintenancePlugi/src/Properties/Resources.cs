using System.Drawing;
using System.Resources;

namespace EvlaTix.TimeBasedMaintenancePlugin.Properties
{
    /// <summary>The plug-in's images (Resources.resx: blank placeholders, the pictures are not in the tree)</summary>
    internal static class Resources
    {
        internal static ResourceManager ResourceManager { get; } = new ResourceManager("EvlaTix.TimeBasedMaintenancePlugin.Properties.Resources", typeof(Resources).Assembly);

        internal static Bitmap TimeBasedMaintenance => (Bitmap)ResourceManager.GetObject(nameof(TimeBasedMaintenance));

        internal static Bitmap LoggerConfig_Menu => (Bitmap)ResourceManager.GetObject(nameof(LoggerConfig_Menu));
    }
}
