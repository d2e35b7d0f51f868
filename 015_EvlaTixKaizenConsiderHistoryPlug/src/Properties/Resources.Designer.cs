namespace EvlaTix.KaizenConsiderHistoryPlugin.Properties {
    /// <summary>The plug-in's images (blank placeholders)</summary>
    internal class Resources {
        private static global::System.Resources.ResourceManager resourceMan;
        private static global::System.Globalization.CultureInfo resourceCulture;
        internal static global::System.Resources.ResourceManager ResourceManager =>
            resourceMan ??= new global::System.Resources.ResourceManager("EvlaTix.KaizenConsiderHistoryPlugin.Properties.Resources", typeof(Resources).Assembly);
        internal static System.Drawing.Bitmap Cancel15 => (System.Drawing.Bitmap)ResourceManager.GetObject("Cancel15", resourceCulture);
        internal static System.Drawing.Bitmap Excel20 => (System.Drawing.Bitmap)ResourceManager.GetObject("Excel20", resourceCulture);
        internal static System.Drawing.Bitmap KaizenConsiderHistory => (System.Drawing.Bitmap)ResourceManager.GetObject("KaizenConsiderHistory", resourceCulture);
        internal static System.Drawing.Bitmap Refresh24 => (System.Drawing.Bitmap)ResourceManager.GetObject("Refresh24", resourceCulture);
        internal static System.Drawing.Bitmap Select20 => (System.Drawing.Bitmap)ResourceManager.GetObject("Select20", resourceCulture);
    }
}
