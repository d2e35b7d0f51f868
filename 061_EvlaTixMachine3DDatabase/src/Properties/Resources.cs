namespace EvlaTix.Machine3DDatabase.Properties
{
    /// <summary>The plug-in's images (Properties/Resources.resx; blank placeholders)</summary>
    internal static class Resources
    {
        internal static global::System.Resources.ResourceManager ResourceManager { get; } =
            new global::System.Resources.ResourceManager("EvlaTix.Machine3DDatabase.Properties.Resources", typeof(Resources).Assembly);

        internal static System.Drawing.Bitmap setubi3d_64 => (System.Drawing.Bitmap)ResourceManager.GetObject("setubi3d_64");
        internal static System.Drawing.Bitmap Excel20 => (System.Drawing.Bitmap)ResourceManager.GetObject("Excel20");
    }
}
