using System.Collections.Generic;
using System.Drawing;
using System.Linq;

namespace EvlaTix.KMLib
{
    /// <summary>
    /// A machine's own photo. No server operation or file in the tree names where the photos are kept, so there is
    /// none yet: GetImage answers null and the callers show the machine type's picture instead.
    /// </summary>
    public class McImage
    {
        public Bitmap GetImage(string mcId, bool useReadCache) => null;

        /// <summary>Each machine's photo (null where it has none)</summary>
        public List<(string mcId, Bitmap image)> GetImages(IEnumerable<string> mcIds) => mcIds.Select(x => (x, GetImage(x, true))).ToList();

        /// <summary>Each machine's photo by its id (null where it has none)</summary>
        public Dictionary<string, Bitmap> GetImages(List<string> mcIds, bool useReadCache) => mcIds.Distinct().ToDictionary(x => x, x => GetImage(x, useReadCache));

        /// <summary>A picture as a WPF image (null for none)</summary>
        public static System.Windows.Media.Imaging.BitmapImage ToBitmapImage(Bitmap bitmap)
        {
            if (bitmap == null) return null;
            var image = new System.Windows.Media.Imaging.BitmapImage();
            var stream = new System.IO.MemoryStream();
            bitmap.Save(stream, System.Drawing.Imaging.ImageFormat.Png);
            stream.Position = 0;
            image.BeginInit();
            image.StreamSource = stream;
            image.CacheOption = System.Windows.Media.Imaging.BitmapCacheOption.OnLoad;
            image.EndInit();
            image.Freeze();
            return image;
        }
    }
}

namespace EvlaTix.KMLib
{
    public static class McImageMixIn
    {
        /// <summary>The picture as a WPF image (null for none)</summary>
        public static System.Windows.Media.Imaging.BitmapImage TryConvertFrom(this Bitmap bitmap) => McImage.ToBitmapImage(bitmap);
    }
}
