using System;
using System.Drawing;
using System.IO;
using System.Runtime.Serialization;
using System.Text;

namespace EvlaTix.KMV
{
    /// <summary>The photo history's helpers: the memoizers' keys, the grid's thumbnails and the cancel of a closed dialog</summary>
    public static class HistoryDataPhotoMixIn
    {
        /// <summary>The object written by the DataContractSerializer (equal members give equal text)</summary>
        public static string ToStringByDataContractSerializer<T>(this T obj)
        {
            using (var stream = new MemoryStream())
            {
                new DataContractSerializer(typeof(T)).WriteObject(stream, obj);
                return Encoding.UTF8.GetString(stream.ToArray());
            }
        }

        /// <summary>A copy shrunk to fit the size, keeping its aspect ratio</summary>
        public static Bitmap ToSmallSize(this Bitmap image, Size size)
        {
            var scale = Math.Min(1.0, Math.Min((double)size.Width / image.Width, (double)size.Height / image.Height));
            return new Bitmap(image, Math.Max(1, (int)(image.Width * scale)), Math.Max(1, (int)(image.Height * scale)));
        }

        /// <summary>The value; a null one (a dialog closed without a choice) cancels the job</summary>
        public static T IfNullThenCancel<T>(this T value) where T : class => value ?? throw new OperationCanceledException();
    }
}
