// Stand-in for OpenCvSharp 2 (no registry serves it): OpenCvSharp.Extensions' conversions between
// System.Drawing bitmaps and images, copying the pixels row by row.
extern alias cv4;
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.Runtime.InteropServices;
using Cv4 = cv4::OpenCvSharp;

namespace OpenCvSharp.Extensions
{
    public static class BitmapConverter
    {
        /// <summary>An 8-bit image: 1 channel from an indexed bitmap (its palette indexes), 4 from one with alpha, else 3 (BGR)</summary>
        public static IplImage ToIplImage(Bitmap src)
        {
            int channels;
            PixelFormat format;
            if (src.PixelFormat == PixelFormat.Format8bppIndexed) { channels = 1; format = PixelFormat.Format8bppIndexed; }
            else if (Image.IsAlphaPixelFormat(src.PixelFormat)) { channels = 4; format = PixelFormat.Format32bppArgb; }
            else { channels = 3; format = PixelFormat.Format24bppRgb; }
            var img = new IplImage(new CvSize(src.Width, src.Height), BitDepth.U8, channels);
            var data = src.LockBits(new Rectangle(0, 0, src.Width, src.Height), ImageLockMode.ReadOnly, format);
            try {
                var row = new byte[src.Width * channels];
                for (int y = 0; y < src.Height; y++) {
                    Marshal.Copy(data.Scan0 + y * data.Stride, row, 0, row.Length);
                    Marshal.Copy(row, 0, img.Full.Ptr(y), row.Length);
                }
            } finally { src.UnlockBits(data); }
            return img;
        }

        /// <summary>A bitmap of an 8-bit image: 1 channel as 8-bit grey, 3 as 24-bit, 4 as 32-bit ARGB</summary>
        public static Bitmap ToBitmap(IplImage src)
        {
            var m = src.Mat;
            if (m.Depth() != 0) throw new NotSupportedException("ToBitmap takes 8-bit images only");
            int channels = m.Channels();
            var format = channels == 1 ? PixelFormat.Format8bppIndexed : channels == 3 ? PixelFormat.Format24bppRgb : PixelFormat.Format32bppArgb;
            var bmp = new Bitmap(m.Cols, m.Rows, format);
            if (channels == 1) {
                var pal = bmp.Palette;
                for (int i = 0; i < 256; i++) pal.Entries[i] = Color.FromArgb(i, i, i);
                bmp.Palette = pal;
            }
            var data = bmp.LockBits(new Rectangle(0, 0, m.Cols, m.Rows), ImageLockMode.WriteOnly, format);
            try {
                var row = new byte[m.Cols * channels];
                for (int y = 0; y < m.Rows; y++) {
                    Marshal.Copy(m.Ptr(y), row, 0, row.Length);
                    Marshal.Copy(row, 0, data.Scan0 + y * data.Stride, row.Length);
                }
            } finally { bmp.UnlockBits(data); }
            return bmp;
        }

    }
}
