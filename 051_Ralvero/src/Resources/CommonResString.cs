using System.Resources;

namespace EvlaTix.VibrationStabilityLimitLine.Resources
{
    /// <summary>The plug-in's string table (CommonResString.resx), read by ViewerPlugin.ResStr</summary>
    internal static class CommonResString
    {
        internal static ResourceManager ResourceManager { get; } =
            new ResourceManager("EvlaTix.VibrationStabilityLimitLine.Resources.CommonResString", typeof(CommonResString).Assembly);
    }
}
