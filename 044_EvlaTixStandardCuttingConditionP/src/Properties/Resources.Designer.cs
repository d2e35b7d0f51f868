namespace EvlaTix.StandardCuttingConditionPlugin.Properties {
    /// <summary>
    ///   The plug-in's images (its menu icons), read from its embedded resources.
    /// </summary>
    internal class Resources {
        private static global::System.Resources.ResourceManager resourceMan;

        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    resourceMan = new global::System.Resources.ResourceManager("EvlaTix.StandardCuttingConditionPlugin.Properties.Resources", typeof(Resources).Assembly);
                }
                return resourceMan;
            }
        }

        internal static System.Drawing.Bitmap StdCutCondition => (System.Drawing.Bitmap)ResourceManager.GetObject("StdCutCondition");

        internal static System.Drawing.Bitmap StdCutConditionDestination => (System.Drawing.Bitmap)ResourceManager.GetObject("StdCutConditionDestination");
    }
}
