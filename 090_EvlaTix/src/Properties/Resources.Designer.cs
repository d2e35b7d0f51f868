namespace EvlaTix.ToolConsultingPlugin.Properties {
    /// <summary>The plug-in's icons (blank placeholders: the pictures are not in the tree)</summary>
    internal class Resources {
        private static global::System.Resources.ResourceManager resourceMan;

        internal static global::System.Resources.ResourceManager ResourceManager =>
            resourceMan ??= new global::System.Resources.ResourceManager("EvlaTix.ToolConsultingPlugin.Properties.Resources", typeof(Resources).Assembly);

        internal static System.Drawing.Bitmap Add20 => (System.Drawing.Bitmap)ResourceManager.GetObject("Add20");
        internal static System.Drawing.Bitmap ArrowBottom24Blue => (System.Drawing.Bitmap)ResourceManager.GetObject("ArrowBottom24Blue");
        internal static System.Drawing.Bitmap ArrowRight24Blue => (System.Drawing.Bitmap)ResourceManager.GetObject("ArrowRight24Blue");
        internal static System.Drawing.Bitmap Cancel20 => (System.Drawing.Bitmap)ResourceManager.GetObject("Cancel20");
        internal static System.Drawing.Bitmap Excel20 => (System.Drawing.Bitmap)ResourceManager.GetObject("Excel20");
        internal static System.Drawing.Bitmap Mails20 => (System.Drawing.Bitmap)ResourceManager.GetObject("Mails20");
        internal static System.Drawing.Bitmap Ok20 => (System.Drawing.Bitmap)ResourceManager.GetObject("Ok20");
        internal static System.Drawing.Bitmap Refresh20 => (System.Drawing.Bitmap)ResourceManager.GetObject("Refresh20");
        internal static System.Drawing.Bitmap Remove20 => (System.Drawing.Bitmap)ResourceManager.GetObject("Remove20");
        internal static System.Drawing.Bitmap Select20 => (System.Drawing.Bitmap)ResourceManager.GetObject("Select20");
        internal static System.Drawing.Bitmap ToolConsulting => (System.Drawing.Bitmap)ResourceManager.GetObject("ToolConsulting");
        internal static System.Drawing.Bitmap Delete20 => (System.Drawing.Bitmap)ResourceManager.GetObject("Delete20");
        internal static System.Drawing.Bitmap Tools => (System.Drawing.Bitmap)ResourceManager.GetObject("Tools");
    }
}
