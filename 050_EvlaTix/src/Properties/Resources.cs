namespace EvlaTix.McProgramHistoryPlugin.Properties {
    /// <summary>The plug-in's images (blank placeholders)</summary>
    internal class Resources {
        private static global::System.Resources.ResourceManager resourceMan;
        private static global::System.Globalization.CultureInfo resourceCulture;
        internal static global::System.Resources.ResourceManager ResourceManager =>
            resourceMan ??= new global::System.Resources.ResourceManager("EvlaTix.McProgramHistoryPlugin.Properties.Resources", typeof(Resources).Assembly);
        internal static System.Drawing.Bitmap McProgramHistory => (System.Drawing.Bitmap)ResourceManager.GetObject("McProgramHistory", resourceCulture);
        internal static System.Drawing.Bitmap ProcessData => (System.Drawing.Bitmap)ResourceManager.GetObject("ProcessData", resourceCulture);
        internal static System.Drawing.Bitmap Excel => (System.Drawing.Bitmap)ResourceManager.GetObject("Excel", resourceCulture);
    }
}
