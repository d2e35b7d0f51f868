using System.Resources;

namespace EvlaTix.KMLL.Properties
{
    /// <summary>The library's data files (Resources.resx)</summary>
    internal static class Resources
    {
        internal static ResourceManager ResourceManager { get; } = new ResourceManager("EvlaTix.KMLL.Properties.Resources", typeof(Resources).Assembly);

        /// <summary>
        /// The transfer robot's process data that the link reads (one line an item: function, type, address,
        /// English name, Japanese name, description)
        /// </summary>
        internal static string ProcessDataList => ResourceManager.GetString(nameof(ProcessDataList));
    }
}
