namespace EvlaTix.RemoteDesktopPlugin.Properties
{
    /// <summary>The plug-in's images (Properties/Resources.resx)</summary>
    internal class Resources
    {
        static System.Resources.ResourceManager resourceMan;

        internal static System.Resources.ResourceManager ResourceManager =>
            resourceMan ?? (resourceMan = new System.Resources.ResourceManager("EvlaTix.RemoteDesktopPlugin.Properties.Resources", typeof(Resources).Assembly));

        internal static System.Drawing.Bitmap RemoteDesktop => (System.Drawing.Bitmap)ResourceManager.GetObject("RemoteDesktop");
    }
}
