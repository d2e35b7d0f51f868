using System.Drawing;
using System.Resources;

namespace EvlaTix.TransferRobotArmLinkPlugin
{
    /// <summary>The names the code reads as Resources.X: the string table and the grid's arrow images</summary>
    internal static class Resources
    {
        /// <summary>The plug-in's string table (Resources/CommonResString.resx)</summary>
        internal static class CommonResString
        {
            internal static ResourceManager ResourceManager { get; } = new ResourceManager("EvlaTix.TransferRobotArmLinkPlugin.Resources.CommonResString", typeof(CommonResString).Assembly);
        }

        internal static Bitmap UpArrow20 => (Bitmap)Properties.Resources.Manager.GetObject(nameof(UpArrow20));
        internal static Bitmap DownArrow20 => (Bitmap)Properties.Resources.Manager.GetObject(nameof(DownArrow20));
    }
}
