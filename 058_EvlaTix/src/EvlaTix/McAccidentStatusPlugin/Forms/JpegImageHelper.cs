/*
 * Makes thumbnails from JPEG bytes and shrinks image files into JPEG bytes under a byte limit.
 * GetLimitedJpegBytes loads a file and encodes it as JPEG. If that is over limitBytes, it scales
 * the image so both sides fit limitSize, then lowers the JPEG quality until the result fits. Both
 * paths scale through ResizeKeepAspect.
 */
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;
namespace EvlaTix.McAccidentStatusPlugin.Forms
{
	internal static class JpegImageHelper
	{
		public static Bitmap GetThumb(this byte[] jpgBytes, int size)
		{
			// The Bitmap is fully drawn before the stream and source image are disposed, so it
			// stays usable; the caller owns it and must dispose it.
			using (var ms = new MemoryStream(jpgBytes))
			using (var img = System.Drawing.Image.FromStream(ms))
			{
				return ResizeKeepAspect(img, size);
			}
		}
		public static byte[] GetLimitedJpegBytes(this string inputPath, int limitBytes, int limitSize)
		{
			Image? img = null;
			Image? resized = null;

			try
			{
				img = System.Drawing.Image.FromFile(inputPath);
				// The limit is checked against a default JPEG encoding of the loaded image, so a
				// non-JPEG input also comes back as JPEG bytes.
				var originalBytes = ImageToJpeg(img);

				// If already under the limit, no conversion is needed: Do not resize or jpeg encode it: Return as-is.
				if (originalBytes.Length <= limitBytes)
				{
					return originalBytes;
				}

				//size control (only when width/height are out of bound)
				var useImg = img;
				if (img.Width > limitSize || img.Height > limitSize)
				{
					resized = ResizeKeepAspect(img, limitSize);
					useImg = resized;
				}

				var final = EncJpegUnderSize(useImg, limitBytes);
				ViewerPluginBase.Program.AddLog($"{Ralvero.Common.Data.Current.MethodName} converted ({img.Width}x{img.Height},{originalBytes.Length}) -> ({useImg.Width}x{useImg.Height},{final.bytes.Length},{final.quality}) : {inputPath}", false);
				return final.bytes;
			}
			finally
			{
				// resized stays null when no scaling was needed; otherwise it is a separate bitmap
				// from img, so each is disposed here.
				img?.Dispose();
				resized?.Dispose();
			}
		}

		// To byte array(JPEG)
		private static byte[] ImageToJpeg(Image src)
		{
			using var ms = new MemoryStream();
			src.Save(ms, ImageFormat.Jpeg);
			return ms.ToArray();
		}

		private static Bitmap ResizeKeepAspect(Image src, int size)
		{
			var w = src.Width;
			var h = src.Height;

			// The smaller ratio makes both sides fit: 4000x3000 with size 1600 gives min(0.4,
			// 0.533) = 0.4, so the result is 1600x1200.
			var scale = ValueTupleMixIn.Min<double>(((double)size / w, (double)size / h));
			// The cast truncates, so each side is kept at least 1 pixel for a very thin image.
			var nw = System.Math.Max(1, (int)(w * scale));
			var nh = System.Math.Max(1, (int)(h * scale));

			var dst = new System.Drawing.Bitmap(nw, nh);
			using (var g = Graphics.FromImage(dst))
			{
				g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic;
				g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality;
				g.PixelOffsetMode = System.Drawing.Drawing2D.PixelOffsetMode.HighQuality;
				g.DrawImage(src, 0, 0, nw, nh);
			}
			return dst;
		}

		private static (byte[] bytes, int quality) EncJpegUnderSize(Image image, int maxBytes)
		{
			(byte[] BufBytes, int quality) = (default, default);
			Range<int> qualityRange = new(10, 90, 5);
			// Qualities are tried from highest to lowest, and the first encoding at or under
			// maxBytes is returned.
			foreach (var q in qualityRange.GetValues().OrderByDescending(x => x))
			{
				(BufBytes, quality) = (ImageToJpegWithQuality(image, q), q);
				if (BufBytes.Length <= maxBytes) { return (BufBytes, quality); }
			}
			// When no quality fits, the last, lowest-quality encoding is returned even though it
			// is over maxBytes.
			return (BufBytes, quality);
		}

		private static byte[] ImageToJpegWithQuality(Image image, int quality)
		{
			var jpgEncoder = ImageCodecInfo.GetImageEncoders().FirstOrDefault(c => c.FormatID == ImageFormat.Jpeg.Guid);
			if (jpgEncoder == null) ViewerPluginBase.Program.ThrowException("JPEG encoder not found.");

			using var p = new EncoderParameters(1);
			p.Param[0] = new EncoderParameter(Encoder.Quality, quality);

			var ms = new MemoryStream();
			image.Save(ms, jpgEncoder, p);
			return ms.ToArray();
		}
	}
}
