namespace EvlaTix.CuttingForceToolLifeStudy.Properties {
    /// <summary>The plug-in's icons (blank placeholders: the pictures are not in the tree)</summary>
    internal class Resources {
        private static global::System.Resources.ResourceManager resourceMan;
        private static global::System.Globalization.CultureInfo resourceCulture;

        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (resourceMan == null)
                    resourceMan = new global::System.Resources.ResourceManager("EvlaTix.CuttingForceToolLifeStudy.Properties.Resources", typeof(Resources).Assembly);
                return resourceMan;
            }
        }

        internal static System.Drawing.Bitmap CutForceStydy {
            get { return ((System.Drawing.Bitmap)(ResourceManager.GetObject("CutForceStydy", resourceCulture))); }
        }
    }
}
