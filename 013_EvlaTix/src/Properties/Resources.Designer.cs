namespace EvlaTix.PotentialTransitionPlugin.Properties {
    /// <summary>The plug-in's icons (blank placeholders: the pictures are not in the tree)</summary>
    internal class Resources {
        private static global::System.Resources.ResourceManager resourceMan;

        internal static global::System.Resources.ResourceManager ResourceManager =>
            resourceMan ??= new global::System.Resources.ResourceManager("EvlaTix.PotentialTransitionPlugin.Properties.Resources", typeof(Resources).Assembly);

        internal static System.Drawing.Bitmap PotentialTransition => (System.Drawing.Bitmap)ResourceManager.GetObject("PotentialTransition");
        internal static System.Drawing.Bitmap Excel20 => (System.Drawing.Bitmap)ResourceManager.GetObject("Excel20");
        internal static System.Drawing.Bitmap Refresh24 => (System.Drawing.Bitmap)ResourceManager.GetObject("Refresh24");
    }
}
