namespace EvlaTix.AndonPlugin.Properties
{
    /// <summary>The plug-in's icons (Properties/Resources.resx; blank placeholders)</summary>
    internal class Resources
    {
        private static global::System.Resources.ResourceManager resourceMan;

        internal static global::System.Resources.ResourceManager ResourceManager
            => resourceMan ?? (resourceMan = new global::System.Resources.ResourceManager("EvlaTix.AndonPlugin.Properties.Resources", typeof(Resources).Assembly));

        internal static System.Drawing.Bitmap Andon => (System.Drawing.Bitmap)ResourceManager.GetObject(nameof(Andon));
        internal static System.Drawing.Bitmap EnOceanSensorData => (System.Drawing.Bitmap)ResourceManager.GetObject(nameof(EnOceanSensorData));
        internal static System.Drawing.Bitmap Select20 => (System.Drawing.Bitmap)ResourceManager.GetObject(nameof(Select20));
    }
}
