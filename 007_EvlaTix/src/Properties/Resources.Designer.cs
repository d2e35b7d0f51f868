namespace EvlaTix.EnOceanSensorDataPlugin.Properties {
    /// <summary>The plug-in's icons (blank placeholders: the pictures are not in the tree)</summary>
    internal class Resources {
        private static global::System.Resources.ResourceManager resourceMan;
        private static global::System.Globalization.CultureInfo resourceCulture;

        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (resourceMan == null)
                    resourceMan = new global::System.Resources.ResourceManager("EvlaTix.EnOceanSensorDataPlugin.Properties.Resources", typeof(Resources).Assembly);
                return resourceMan;
            }
        }

        internal static System.Drawing.Bitmap EnOceanSensorData {
            get { return ((System.Drawing.Bitmap)(ResourceManager.GetObject("EnOceanSensorData", resourceCulture))); }
        }

        internal static System.Drawing.Bitmap Excel20 {
            get { return ((System.Drawing.Bitmap)(ResourceManager.GetObject("Excel20", resourceCulture))); }
        }

        internal static System.Drawing.Bitmap Refresh24 {
            get { return ((System.Drawing.Bitmap)(ResourceManager.GetObject("Refresh24", resourceCulture))); }
        }

        internal static System.Drawing.Bitmap left {
            get { return ((System.Drawing.Bitmap)(ResourceManager.GetObject("left", resourceCulture))); }
        }

        internal static System.Drawing.Bitmap right {
            get { return ((System.Drawing.Bitmap)(ResourceManager.GetObject("right", resourceCulture))); }
        }
    }
}
