using System;
using System.Collections.Generic;
using System.Drawing;

namespace EvlaTix.RemoteCameraPlugin
{
    /// <summary>What the image anomaly AI's pages call on their cached images</summary>
    internal static class ImageMixIn
    {
        /// <summary>Frees the images and empties the list</summary>
        public static void ClearAndDispose<T>(this List<T> images) where T : IDisposable
        {
            foreach (var image in images) image?.Dispose();
            images.Clear();
        }

        /// <summary>A copy of the image's part inside the rectangle (the whole image where the rectangle is empty)</summary>
        public static Bitmap Resize(this Bitmap image, Rectangle rect)
        {
            rect.Intersect(new Rectangle(Point.Empty, image.Size));
            return rect.Width > 0 && rect.Height > 0 ? image.Clone(rect, image.PixelFormat) : new Bitmap(image);
        }

        /// <summary>func's value made from the object, which is disposed after</summary>
        public static TResult DisposeAfter<T, TResult>(this T obj, Func<T, TResult> func) where T : IDisposable
        {
            try { return func(obj); } finally { obj?.Dispose(); }
        }
    }
}
