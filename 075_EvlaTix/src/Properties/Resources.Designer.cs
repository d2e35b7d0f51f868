namespace EvlaTix.KomMicsWebView2.Properties
{
    /// <summary>The library's images (Properties/Resources.resx)</summary>
    internal class Resources
    {
        static System.Resources.ResourceManager resourceMan;

        internal static System.Resources.ResourceManager ResourceManager =>
            resourceMan ?? (resourceMan = new System.Resources.ResourceManager("EvlaTix.KomMicsWebView2.Properties.Resources", typeof(Resources).Assembly));

        internal static System.Drawing.Icon Setting => (System.Drawing.Icon)ResourceManager.GetObject("Setting");
    }
}
