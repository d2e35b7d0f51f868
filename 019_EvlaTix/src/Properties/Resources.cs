using System.Drawing;
using System.Resources;

namespace EvlaTix.TransferRobotArmLinkPlugin.Properties
{
    /// <summary>The plug-in's images (Properties/Resources.resx: blank placeholders)</summary>
    internal static class Resources
    {
        internal static readonly ResourceManager Manager = new ResourceManager("EvlaTix.TransferRobotArmLinkPlugin.Properties.Resources", typeof(Resources).Assembly);

        internal static Bitmap TransferLinkConfigMenu => (Bitmap)Manager.GetObject(nameof(TransferLinkConfigMenu));
        internal static Bitmap edit => (Bitmap)Manager.GetObject(nameof(edit));
    }
}
