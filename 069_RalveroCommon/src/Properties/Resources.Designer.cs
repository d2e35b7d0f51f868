using System.Drawing;
using System.Globalization;
using System.Resources;

namespace Ralvero.Common.Properties
{
    /// <summary>The library's images (Properties/Resources.resx)</summary>
    internal class Resources
    {
        private static ResourceManager resourceMan;
        private static CultureInfo resourceCulture;

        internal static ResourceManager ResourceManager =>
            resourceMan ??= new ResourceManager("Ralvero.Common.Properties.Resources", typeof(Resources).Assembly);

        internal static CultureInfo Culture
        {
            get => resourceCulture;
            set => resourceCulture = value;
        }

        internal static Bitmap Led_Blue => (Bitmap)ResourceManager.GetObject("Led_Blue", resourceCulture);

        internal static Bitmap Led_Gray => (Bitmap)ResourceManager.GetObject("Led_Gray", resourceCulture);

        internal static Bitmap Led_Green => (Bitmap)ResourceManager.GetObject("Led_Green", resourceCulture);

        internal static Bitmap Led_Red => (Bitmap)ResourceManager.GetObject("Led_Red", resourceCulture);

        internal static Bitmap Led_Yellow => (Bitmap)ResourceManager.GetObject("Led_Yellow", resourceCulture);

        internal static Bitmap pinOn16 => (Bitmap)ResourceManager.GetObject("pinOn16", resourceCulture);

        internal static Bitmap delete_w => (Bitmap)ResourceManager.GetObject("delete_w", resourceCulture);
    }
}
