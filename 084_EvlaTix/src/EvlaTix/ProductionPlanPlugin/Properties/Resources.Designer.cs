namespace EvlaTix.ProductionPlanPlugin.Properties {
    /// <summary>
    ///   The plug-in's images (menu and button icons), read from its embedded resources.
    /// </summary>
    internal class Resources {
        private static global::System.Resources.ResourceManager resourceMan;

        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    resourceMan = new global::System.Resources.ResourceManager("EvlaTix.ProductionPlanPlugin.Properties.Resources", typeof(Resources).Assembly);
                }
                return resourceMan;
            }
        }

        private static System.Drawing.Bitmap Get(string name) => (System.Drawing.Bitmap)ResourceManager.GetObject(name);

        internal static System.Drawing.Bitmap Cancel15 => Get(nameof(Cancel15));
        internal static System.Drawing.Bitmap File1D => Get(nameof(File1D));
        internal static System.Drawing.Bitmap File2D => Get(nameof(File2D));
        internal static System.Drawing.Bitmap Ok15 => Get(nameof(Ok15));
        internal static System.Drawing.Bitmap Print1D => Get(nameof(Print1D));
        internal static System.Drawing.Bitmap Print2D => Get(nameof(Print2D));
        internal static System.Drawing.Bitmap Refresh24 => Get(nameof(Refresh24));
        internal static System.Drawing.Bitmap Scheduler => Get(nameof(Scheduler));
        internal static System.Drawing.Bitmap Window => Get(nameof(Window));
        internal static System.Drawing.Bitmap WindowClose => Get(nameof(WindowClose));
    }
}
