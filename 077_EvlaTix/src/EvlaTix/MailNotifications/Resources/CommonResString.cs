using System.Resources;

namespace EvlaTix.MailNotifications.Resources
{
    /// <summary>The plug-in's string table (CommonResString.resx), read through ViewerPlugin.ResStr</summary>
    internal static class CommonResString
    {
        internal static ResourceManager ResourceManager { get; } = new ResourceManager("EvlaTix.MailNotifications.Resources.CommonResString", typeof(CommonResString).Assembly);
    }
}
