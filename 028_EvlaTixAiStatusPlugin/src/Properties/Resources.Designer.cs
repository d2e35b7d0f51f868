namespace EvlaTix.AiStatusPlugin.Properties {
    /// <summary>The plug-in's icons (blank placeholders: the pictures are not in the tree)</summary>
    internal class Resources {
        private static global::System.Resources.ResourceManager resourceMan;

        internal static global::System.Resources.ResourceManager ResourceManager =>
            resourceMan ??= new global::System.Resources.ResourceManager("EvlaTix.AiStatusPlugin.Properties.Resources", typeof(Resources).Assembly);

        internal static System.Drawing.Bitmap AiStatus => (System.Drawing.Bitmap)ResourceManager.GetObject("AiStatus");
        internal static System.Drawing.Bitmap Refresh24 => (System.Drawing.Bitmap)ResourceManager.GetObject("Refresh24");
        internal static System.Drawing.Bitmap Select20 => (System.Drawing.Bitmap)ResourceManager.GetObject("Select20");
        internal static System.Drawing.Bitmap Excel20 => (System.Drawing.Bitmap)ResourceManager.GetObject("Excel20");
    }
}
