namespace EvlaTix.ToolLifeMonitor.Properties {
    /// <summary>The plug-in's icons (blank placeholders: the pictures are not in the tree)</summary>
    internal class Resources {
        private static global::System.Resources.ResourceManager resourceMan;

        internal static global::System.Resources.ResourceManager ResourceManager =>
            resourceMan ??= new global::System.Resources.ResourceManager("EvlaTix.ToolLifeMonitor.Properties.Resources", typeof(Resources).Assembly);

        internal static System.Drawing.Bitmap ToolLifeMonitor => (System.Drawing.Bitmap)ResourceManager.GetObject("ToolLifeMonitor");
        internal static System.Drawing.Bitmap ArrowLeft48 => (System.Drawing.Bitmap)ResourceManager.GetObject("ArrowLeft48");
    }
}
