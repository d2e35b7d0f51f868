namespace EvlaTix.AbnormalDetectionAiPlugin.Properties {
    /// <summary>The plug-in's icons (blank placeholders: the pictures are not in the tree)</summary>
    internal class Resources {
        private static global::System.Resources.ResourceManager resourceMan;

        internal static global::System.Resources.ResourceManager ResourceManager =>
            resourceMan ??= new global::System.Resources.ResourceManager("EvlaTix.AbnormalDetectionAiPlugin.Properties.Resources", typeof(Resources).Assembly);

        internal static System.Drawing.Bitmap AutoLearning => (System.Drawing.Bitmap)ResourceManager.GetObject("AutoLearning");
        internal static System.Drawing.Bitmap Cancel15 => (System.Drawing.Bitmap)ResourceManager.GetObject("Cancel15");
        internal static System.Drawing.Bitmap Learning => (System.Drawing.Bitmap)ResourceManager.GetObject("Learning");
        internal static System.Drawing.Bitmap ProcessData => (System.Drawing.Bitmap)ResourceManager.GetObject("ProcessData");
        internal static System.Drawing.Bitmap Refresh20 => (System.Drawing.Bitmap)ResourceManager.GetObject("Refresh20");
        internal static System.Drawing.Bitmap Reset15 => (System.Drawing.Bitmap)ResourceManager.GetObject("Reset15");
        internal static System.Drawing.Bitmap Result => (System.Drawing.Bitmap)ResourceManager.GetObject("Result");
        internal static System.Drawing.Bitmap ResultDetail => (System.Drawing.Bitmap)ResourceManager.GetObject("ResultDetail");
    }
}
