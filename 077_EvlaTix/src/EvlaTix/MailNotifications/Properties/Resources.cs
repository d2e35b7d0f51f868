using System.Drawing;
using System.Resources;

namespace EvlaTix.MailNotifications.Properties
{
    /// <summary>The plug-in's images (Resources.resx: a blank placeholder, the picture is not in the tree)</summary>
    internal static class Resources
    {
        internal static ResourceManager ResourceManager { get; } = new ResourceManager("EvlaTix.MailNotifications.Properties.Resources", typeof(Resources).Assembly);

        internal static Bitmap MailNotification => (Bitmap)ResourceManager.GetObject(nameof(MailNotification));
    }
}
