/*
 * Bridges System.Drawing and OpenCvSharp for image code: it converts points, sizes, rectangles,
 * colours, matrices and bitmaps both ways, and adds geometry, channel-extraction and drawing
 * helpers on IplImage. Many size and transform helpers convert to the System.Drawing type, call an
 * extension there and convert back. Images can also be written to and read from a small binary
 * format: ToByteList writes a header and optionally compressed pixel data, and the List<byte>
 * ToIplImage reads it back. The translucent drawing helpers share one scheme: draw on a clone,
 * then blend the clone back into the original with Cv.AddWeighted. The Name methods give a display
 * label for each enum value.
 */
using System;
using System.Collections.Generic;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.Linq;
using Ionic.Zlib;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.IA;

namespace OpenCvSharp
{
    public static class OpenCvSharpMixIn
    {
        /// <summary>
        /// Converts through the library's BitmapConverter with no pixel-format handling; the public
        /// ToIplImage(Bitmap) wraps this and adds format special cases.
        /// </summary>
        internal static IplImage ToIplImageNative(this System.Drawing.Bitmap bmp)
        {
            return OpenCvSharp.Extensions.BitmapConverter.ToIplImage(bmp);
        }

        public static System.Drawing.Bitmap ToBitmap(this IplImage img)
        {
            return OpenCvSharp.Extensions.BitmapConverter.ToBitmap(img);
        }

        /// <summary>
        /// Clips a rectangle to range, treating both far edges as inclusive pixels. The origin is
        /// bounded to [range.X, range.X + range.Width] and the far edge to [new origin, range.X +
        /// range.Width - 1]. Width and height are rebuilt as edge minus origin plus one, so the
        /// original right and bottom are read before X and Y are overwritten.
        /// </summary>
        public static CvRect ToBetween(this CvRect rect, CvRect range)
        {
            int right = rect.Right;
            int bottom = rect.Bottom;
            rect.X = rect.X.ToBetween(range.X, range.X + range.Width);
            rect.Y = rect.Y.ToBetween(range.Y, range.Y + range.Height);
            int r = right.ToBetween(rect.X, range.X + range.Width - 1);
            int b = bottom.ToBetween(rect.Y, range.Y + range.Height - 1);
            return new CvRect(rect.X, rect.Y, r - rect.X + 1, b - rect.Y + 1);
        }

        /// <summary>
        /// Runs once, before the first use of any member of this class.
        /// </summary>
        static OpenCvSharpMixIn()
        {
            GalneLix.Initialize();
        }

        public static IplImage CreateImage(this CvSize size, BitDepth depth, int channels) => Cv.CreateImage(size, depth, channels);

        public static CvPoint ToCvPoint(this System.Drawing.Point pt)
        {
            return new CvPoint(pt.X, pt.Y);
        }

        public static CvPoint2D32f ToCvPoint2D32f(this System.Drawing.Point pt)
        {
            return new CvPoint2D32f(pt.X, pt.Y);
        }

        public static CvPoint2D32f ToCvPoint2D32f(this System.Drawing.PointF pt)
        {
            return new CvPoint2D32f(pt.X, pt.Y);
        }

        public static CvPoint2D32f ToCvPoint2D32f(this CvPoint pt)
        {
            return new CvPoint2D32f(pt.X, pt.Y);
        }

        public static CvSize ToCvSize(this System.Drawing.Size size)
        {
            return new CvSize(size.Width, size.Height);
        }

        public static CvSize2D32f ToCvSize2D32f(this System.Drawing.Size size)
        {
            return new CvSize2D32f(size.Width, size.Height);
        }

        public static CvRect ToCvRect(this System.Drawing.Rectangle rect)
        {
            return new CvRect(rect.Location.ToCvPoint(), rect.Size.ToCvSize());
        }

        public static System.Drawing.Point ToPoint(this CvPoint pt)
        {
            return new System.Drawing.Point(pt.X, pt.Y);
        }

        /// <summary>
        /// Builds a zero-size rectangle located at the point.
        /// </summary>
        public static CvRect ToCvRect(this CvPoint pt)
        {
            return new CvRect(pt.X, pt.Y, 0, 0);
        }

        public static System.Drawing.PointF ToPointF(this CvPoint pt)
        {
            return new System.Drawing.PointF(pt.X, pt.Y);
        }

        public static System.Drawing.Size ToSize(this CvSize size)
        {
            return new System.Drawing.Size(size.Width, size.Height);
        }

        public static System.Drawing.SizeF ToSizeF(this CvSize size)
        {
            return new System.Drawing.SizeF(size.Width, size.Height);
        }

        public static System.Drawing.SizeF ToSizeF(this CvSize2D32f size)
        {
            return new System.Drawing.SizeF(size.Width, size.Height);
        }

        public static CvRect ToCvRect(this CvSize size)
        {
            return new CvRect(0, 0, size.Width, size.Height);
        }

        /// <summary>
        /// Uses integer halving, so a 5x5 size gives (2, 2). CenterF keeps the fraction and gives
        /// (2.5, 2.5).
        /// </summary>
        public static CvPoint Center(this CvSize size)
        {
            return new CvPoint(size.Width / 2, size.Height / 2);
        }

        /// <summary>
        /// Goes through System.Drawing.Rectangle and its GetCenter extension, so the rounding is
        /// whatever that extension does.
        /// </summary>
        public static CvPoint Center(this CvRect rect)
        {
            return rect.ToRect().GetCenter().ToCvPoint();
        }

        public static CvPoint2D32f CenterF(this CvSize size)
        {
            return new CvPoint2D32f(size.Width / 2f, size.Height / 2f);
        }

        public static System.Drawing.Rectangle ToRect(this CvRect rect)
        {
            return new System.Drawing.Rectangle(rect.Location.ToPoint(), rect.Size.ToSize());
        }

        public static CvSize2D32f ToCvSize2D32f(this System.Drawing.SizeF size)
        {
            return new CvSize2D32f(size.Width, size.Height);
        }

        public static System.Drawing.PointF ToPointF(this CvPoint2D32f pt)
        {
            return new System.Drawing.PointF(pt.X, pt.Y);
        }

        public static CvColor ToCvColor(this System.Drawing.Color color)
        {
            return new CvColor(color.R, color.G, color.B);
        }

        /// <summary>
        /// The result is always fully opaque because no alpha is taken from CvColor.
        /// </summary>
        public static System.Drawing.Color ToColor(this CvColor color)
        {
            return System.Drawing.Color.FromArgb(color.R, color.G, color.B);
        }

        /// <summary>
        /// Treats the width and height as an x and y shift.
        /// </summary>
        public static CvMat GetOffsetMatrix(CvSize offset)
        {
            return GetOffsetMatrix(offset.ToCvPoint());
        }

        /// <summary>
        /// Builds a pure translation: an offset of (3, 4) gives the affine matrix [[1, 0, 3], [0,
        /// 1, 4]]. The GDI+ Matrix is only used to compose the transform; ToCvMat converts it.
        /// </summary>
        public static CvMat GetOffsetMatrix(this CvPoint offset)
        {
            Matrix mat = new Matrix();
            mat.Translate(offset.X, offset.Y);
            return mat.ToCvMat();
        }

        /// <summary>
        /// GDI+ Matrix.Elements holds [m11, m12, m21, m22, dx, dy] for row vectors. OpenCV's 2x3
        /// affine matrix is the transpose of the linear part plus a translation column, so row 0
        /// gets m11, m21, dx and row 1 gets m12, m22, dy.
        /// </summary>
        public static CvMat ToCvMat(this Matrix mat)
        {
            return new CvMat(2, 3, MatrixType.F32C1)
            {
                [0, 0] = mat.Elements[0],
                [0, 1] = mat.Elements[2],
                [0, 2] = mat.Elements[4],
                [1, 0] = mat.Elements[1],
                [1, 1] = mat.Elements[3],
                [1, 2] = mat.Elements[5]
            };
        }

        public static void MoveOffset(this CvArr src, CvArr dst, CvSize offset)
        {
            MoveOffset(src, dst, offset.ToCvPoint());
        }

        /// <summary>
        /// Shifts the contents of src into dst with WarpAffine's default interpolation and flags;
        /// pixels shifted in from outside src follow those defaults. The temporary matrix is
        /// disposed even if the warp throws.
        /// </summary>
        public static void MoveOffset(this CvArr src, CvArr dst, CvPoint offset)
        {
            CvMat mat = null;
            try
            {
                mat = GetOffsetMatrix(offset);
                Cv.WarpAffine(src, dst, mat);
            }
            finally
            {
                mat?.Dispose();
            }
        }

        /// <summary>
        /// Uses nearest-neighbour sampling, so integer offsets copy pixels exactly. FillOutliers is
        /// added only on request, so dst pixels that map outside src are filled instead of left as
        /// they were.
        /// </summary>
        public static void MoveOffset(this CvArr src, CvArr dst, CvPoint offset, bool fillOutliers)
        {
            using (var mat = GetOffsetMatrix(offset))
            {
                Interpolation flags = Interpolation.NearestNeighbor;
                if (fillOutliers)
                {
                    flags = flags | Interpolation.FillOutliers;
                }
                Cv.WarpAffine(src, dst, mat, flags);
            }
        }

        /// <summary>
        /// Rotates by angle degrees about the exact centre (fractional for even sizes), at scale 1,
        /// into a new image of the same size, depth and channels. Corners rotated outside the frame
        /// are cut off. The caller owns the returned image; the rotation matrix is released here.
        /// </summary>
        public static IplImage RotateAtCenter(this IplImage img, double angle)
        {
            CvMat mat = null;
            try
            {
                Cv._2DRotationMatrix(img.Size.CenterF(), angle, 1, out mat);
                var dst = new IplImage(img.Size, img.Depth, img.ElemChannels);
                Cv.WarpAffine(img, dst, mat);
                return dst;
            }
            finally
            {
                mat?.Dispose();
            }
        }

        /// <summary>
        /// Wraps the matrix in an IplImage with Cv.GetImage, rotates that, and disposes the wrapper
        /// afterwards. The returned image is a separate allocation owned by the caller.
        /// </summary>
        public static IplImage RotateAtCenter(this CvMat img, double angle)
        {
            IplImage i = null;
            try
            {
                i = Cv.GetImage(img);
                return RotateAtCenter(i, angle);
            }
            finally
            {
                i?.Dispose();
            }
        }

        public static CvSize GetDif(this CvSize size1, CvSize size2)
        {
            return size1.ToSize().GetDif(size2.ToSize()).ToCvSize();
        }

        public static CvSize GetDif(this CvSize size1, int value)
        {
            return size1.ToSize().GetDif(value).ToCvSize();
        }

        public static CvSize GetOffset(this CvSize size1, CvSize size2)
        {
            return size1.ToSize().GetOffset(size2.ToSize()).ToCvSize();
        }

        public static CvSize GetOffset(this CvSize size1, int value)
        {
            return size1.ToSize().GetOffset(value).ToCvSize();
        }

        public static CvSize GetAbs(this CvSize size)
        {
            return size.ToSize().GetAbs().ToCvSize();
        }

        public static CvSize Multiply(this CvSize size, float value)
        {
            return size.ToSize().Multiply(value).ToCvSize();
        }

        public static CvSize Divide(this CvSize size, float value)
        {
            return size.ToSize().Divide(value).ToCvSize();
        }

        public static CvPoint ToCvPoint(this CvSize size)
        {
            return new CvPoint(size.Width, size.Height);
        }

        public static CvPoint Transform(this CvPoint pt, Matrix mat)
        {
            return pt.ToPoint().Transform(mat).ToCvPoint();
        }

        public static CvPoint2D32f Transform(this CvPoint2D32f pt, Matrix mat)
        {
            return pt.ToPointF().Transform(mat).ToCvPoint2D32f();
        }

        public static CvSize Transform(this CvSize size, Matrix mat)
        {
            return size.ToSize().Transform(mat).ToCvSize();
        }

        public static CvSize2D32f Transform(this CvSize2D32f size, Matrix mat)
        {
            return size.ToSizeF().Transform(mat).ToCvSize2D32f();
        }

        /// <summary>
        /// Squares the standard deviation from AvgSdv, passing it through the CvScalar-to-double
        /// conversions; the mean is computed and discarded.
        /// </summary>
        public static CvScalar Variance(this CvArr img)
        {
            CvScalar avg, sdv;
            img.AvgSdv(out avg, out sdv);
            return (CvScalar)((double)sdv * (double)sdv);
        }

        /// <summary>
        /// Adds all four scalar components, including ones an image with fewer channels does not
        /// use.
        /// </summary>
        public static double Sum(this CvScalar scalar)
        {
            double total = 0;
            for (int i = 0; i < 4; i++)
            {
                total += scalar[i];
            }
            return total;
        }

        /// <summary>
        /// Returns a new single-channel image that the caller owns. Temporaries registered with
        /// dis.Add are handed to Skin.Dispose, and ret is not registered, so it outlives the call.
        /// A single-channel source is cloned whatever the type. H, S and V split HSV channels 0, 1
        /// and 2. R, G and B split BGR channels 2, 1 and 0. X, Y and Z use weighted sums. An
        /// unknown type returns null.
        /// </summary>
        public static IplImage GetGrayImg(this IplImage src, GrayType type)
        {
            return Skin.Dispose<IplImage>((dis) =>
            {
                if (src.ElemChannels == 1)
                {
                    return src.Clone();
                }
                IplImage ret, tmp2;
                switch (type)
                {
                    case GrayType.V:
                        tmp2 = dis.Add(Cv.CreateImage(src.Size, src.Depth, 3));
                        Cv.CvtColor(src, tmp2, ColorConversion.BgrToHsv);
                        ret = Cv.CreateImage(src.Size, src.Depth, 1);
                        Cv.Split(tmp2, null, null, ret, null);
                        break;

                    case GrayType.H:
                        tmp2 = dis.Add(Cv.CreateImage(src.Size, src.Depth, 3));
                        Cv.CvtColor(src, tmp2, ColorConversion.BgrToHsv);
                        ret = Cv.CreateImage(src.Size, src.Depth, 1);
                        Cv.Split(tmp2, ret, null, null, null);
                        break;

                    case GrayType.S:
                        tmp2 = dis.Add(Cv.CreateImage(src.Size, src.Depth, 3));
                        Cv.CvtColor(src, tmp2, ColorConversion.BgrToHsv);
                        ret = Cv.CreateImage(tmp2.Size, tmp2.Depth, 1);
                        Cv.Split(tmp2, null, ret, null, null);
                        break;

                    case GrayType.R:
                        ret = Cv.CreateImage(src.Size, src.Depth, 1);
                        Cv.Split(src, null, null, ret, null);
                        break;

                    case GrayType.G:
                        ret = Cv.CreateImage(src.Size, src.Depth, 1);
                        Cv.Split(src, null, ret, null, null);
                        break;

                    case GrayType.B:
                        ret = Cv.CreateImage(src.Size, src.Depth, 1);
                        Cv.Split(src, ret, null, null, null);
                        break;

                    case GrayType.X:
                        // The three weights are applied to the red, green and blue channels in
                        // that order by the private overload.
                        return src.GetGrayImg(0.478, 0.299, 0.175);

                    case GrayType.Y:
                        return src.GetGrayImg(0.263, 0.655, 0.081);

                    case GrayType.Z:
                        return src.GetGrayImg(0.02, 0.16, 0.908);

                    default:
                        return null;
                }
                return ret;
            });
        }

        /// <summary>
        /// Computes kR*R + kG*G + kB*B per pixel. Split puts BGR channel 0 in tateG, 1 in tateR and
        /// 2 in dows, so kR scales channel 2, kG channel 1 and kB channel 0. Each MulAddS adds one
        /// scaled plane to ret, which starts at zero. For Y, a pixel with B=100, G=200, R=50 gives
        /// 0.263*50 + 0.655*200 + 0.081*100 = 152.25 before storage at the image depth.
        /// </summary>
        private static IplImage GetGrayImg(this IplImage src, double kR, double kG, double kB)
        {
            return Skin.Dispose<IplImage>((dis) =>
            {
                IplImage dows = dis.Add(Cv.CreateImage(src.Size, src.Depth, 1));
                IplImage tateR = dis.Add(Cv.CreateImage(src.Size, src.Depth, 1));
                IplImage tateG = dis.Add(Cv.CreateImage(src.Size, src.Depth, 1));
                try
                {
                    Cv.Split(src, tateG, tateR, dows, null);
                    IplImage ret = dows.NewZeroImg();
                    CvScalar rate = new CvScalar(kR);
                    dows.MulAddS(rate, ret, ret);
                    rate = new CvScalar(kG);
                    tateR.MulAddS(rate, ret, ret);
                    rate = new CvScalar(kB);
                    tateG.MulAddS(rate, ret, ret);
                    return ret;
                }
                catch
                {
                    // Logs all four sizes before rethrowing, so a mismatch between the source and
                    // the single-channel buffers shows in the log.
                    Log.Add($"{src.Size} {tateG.Size} {tateR.Size} {dows.Size}", false);
                    throw;
                }
            });
        }

        /// <summary>
        /// Makes a new image with the same size, depth and channel count, cleared to zero; the
        /// caller owns it.
        /// </summary>
        public static IplImage NewZeroImg(this IplImage baseImg)
        {
            IplImage ret = Cv.CreateImage(baseImg.Size, baseImg.Depth, baseImg.ElemChannels);
            ret.Zero();
            return ret;
        }

        /// <summary>
        /// Always returns an image with at most three channels. The lock is on the bitmap object,
        /// so conversions of the same Bitmap instance run one at a time. 32bpp ARGB is first copied
        /// to 32bpp RGB and converted natively. 24bpp RGB, already in BGR byte order, is copied raw
        /// into a new U8 three-channel image. Other formats go straight to the native converter.
        /// </summary>
        public static unsafe IplImage ToIplImage(this System.Drawing.Bitmap bmp)
        {
            IplImage ipl;
            lock (bmp)
            {
                if (bmp.PixelFormat == System.Drawing.Imaging.PixelFormat.Format32bppArgb)
                {
                    using (var bmpRgb = bmp.Copy(PixelFormat.Format32bppRgb))
                    {
                        ipl = bmpRgb.ToIplImageNative();
                    }
                }
                else if (bmp.PixelFormat == PixelFormat.Format24bppRgb)
                {
                    ipl = Cv.CreateImage(bmp.Size.ToCvSize(), BitDepth.U8, 3);
                    byte* p1 = ipl.ImageDataPtr;
                    // The bits stay locked read-only only for the copy and are always unlocked,
                    // even if the copy throws.
                    BitmapData bmpDat = bmp.LockBits(bmp.GetRect(), System.Drawing.Imaging.ImageLockMode.ReadOnly, bmp.PixelFormat);
                    try
                    {
                        // Copies exactly ImageSize bytes, row padding included, from the first
                        // scanline into the image buffer, staging through a managed array. The
                        // bitmap rows are taken as laid out in memory.
                        var bytes = new byte[ipl.ImageSize];
                        System.Runtime.InteropServices.Marshal.Copy(bmpDat.Scan0, bytes, 0, bytes.Length);
                        System.Runtime.InteropServices.Marshal.Copy(bytes, 0, (IntPtr)p1, bytes.Length);
                    }
                    finally
                    {
                        bmp.UnlockBits(bmpDat);
                    }
                }
                else
                {
                    ipl = bmp.ToIplImageNative();
                }
            }

            // Drops a fourth channel: channels 0, 1 and 2 are split into r, g and b and merged
            // back in the same order. The four-channel image and the planes are disposed, and the
            // merged copy replaces ipl.
            if (ipl.NChannels >= 4)
            {
                IplImage b = Cv.CreateImage(ipl.Size, ipl.Depth, 1);
                IplImage g = Cv.CreateImage(ipl.Size, ipl.Depth, 1);
                IplImage r = Cv.CreateImage(ipl.Size, ipl.Depth, 1);
                ipl.Split(r, g, b, null);
                ipl.Dispose();
                GC.Collect();
                var ret = Cv.CreateImage(b.Size, b.Depth, 3);
                ret.Merge(r, g, b, null);
                r.Dispose();
                g.Dispose();
                b.Dispose();
                ipl = ret;
            }
            return ipl;
        }

        /// <summary>
        /// Serialises the image as little-endian-on-this-platform int32 fields: version, width,
        /// height, channels, depth, then, for version 3 only, the raw byte count, then the pixel
        /// bytes. Version 3 means compressed at BestSpeed and version 1 means raw; version 2 is
        /// read but not produced here. Raw bytes include row padding because the full ImageSize is
        /// copied. A null image gives an empty list, which the reader turns back into null.
        /// </summary>
        internal static unsafe List<byte> ToByteList(this IplImage img, bool compress = true)
        {
            try
            {
                if (img == null)
                {
                    return new List<byte>();
                }
                byte* p = img.ImageDataPtr;
                byte[] bytes = new byte[img.ImageSize];
                int uncompressedCount = bytes.Length;
                System.Runtime.InteropServices.Marshal.Copy((IntPtr)p, bytes, 0, bytes.Length);
                int compressVer = (compress) ? 3 : 1;
                if (compressVer >= 2)
                {
                    bytes = bytes.Compress(CompressionLevel.BestSpeed);
                }
                // Pre-sizes the list for the payload plus header room.
                List<byte> list = new List<byte>(bytes.Length + 24 + 4 * 8);
                list.AddRange(BitConverter.GetBytes(compressVer));
                list.AddRange(BitConverter.GetBytes(img.Width));
                list.AddRange(BitConverter.GetBytes(img.Height));
                list.AddRange(BitConverter.GetBytes(img.NChannels));
                list.AddRange(BitConverter.GetBytes((int)img.Depth));
                if (compressVer >= 3)
                {
                    list.AddRange(BitConverter.GetBytes(uncompressedCount));
                }
                list.AddRange(bytes);
                return list;
            }
            catch (Exception org)
            {
                Log.Add(org);
                // A failure on a disposed image is logged and then replaced with a clearer
                // message; other failures are rethrown unchanged.
                if (img != null && img.IsDisposed)
                {
                    throw new Exception("Image is disposed");
                }
                throw;
            }
        }

        /// <summary>
        /// Reads the format written by ToByteList. An empty list or a version above 3 returns null.
        /// The header is 20 bytes, or 24 when version 3 adds the uncompressed length, so payload
        /// starts at index 20 or 24. Version 3 decompresses with the stored length, version 2
        /// without it, and version 1 uses the payload as is. The result is rebuilt with the stored
        /// width, height, depth and channels.
        /// </summary>
        internal static IplImage ToIplImage(this List<byte> bytes)
        {
            if (bytes.Count <= 0)
            {
                return null;
            }

            int ver = BitConverter.ToInt32(bytes.GetRange(0, 4).ToArray(), 0);
            if (ver > 3)
            {
                return null;
            }
            int w = BitConverter.ToInt32(bytes.GetRange(4, 4).ToArray(), 0);
            int h = BitConverter.ToInt32(bytes.GetRange(8, 4).ToArray(), 0);
            int chs = BitConverter.ToInt32(bytes.GetRange(12, 4).ToArray(), 0);
            BitDepth bitDepth = (BitDepth)BitConverter.ToInt32(bytes.GetRange(16, 4).ToArray(), 0);
            int uncompressedCount = 0;
            if (ver >= 3)
            {
                uncompressedCount = BitConverter.ToInt32(bytes.GetRange(20, 4).ToArray(), 0);
            }
            int index = 20;
            if (ver >= 3)
            {
                index += 4;
            }
            byte[] newBytes = bytes.GetRangeByIndex(index, bytes.LastIndex()).ToArray();
            if (ver >= 3)
            {
                newBytes = newBytes.Decompress(uncompressedCount);
            }
            else if (ver >= 2)
            {
                newBytes = newBytes.Decompress();
            }
            return newBytes.ToIplImage(w, h, bitDepth, chs);
        }

        /// <summary>
        /// Allocates a new image and copies bytes into its buffer from the start. A payload longer
        /// than ImageSize is logged and gives null, with the image freed. A shorter one is
        /// accepted, and the remaining buffer bytes are not written.
        /// </summary>
        public static unsafe IplImage ToIplImage(this byte[] bytes, int width, int height, BitDepth depth, int channels)
        {
            GC.Collect();
            IplImage ret = Cv.CreateImage(new CvSize(width, height), depth, channels);
            byte* dPtr = ret.ImageDataPtr;
            if (ret.ImageSize < bytes.Length)
            {
                Log.Add($"ToIplImage Image Size Error  img.ImageSize={ret.ImageSize} bytes.Length={bytes.Length}", true);
                ret.Dispose();
                return null;
            }
            System.Runtime.InteropServices.Marshal.Copy(bytes, 0, (IntPtr)dPtr, bytes.Length);
            return ret;
        }

        public static void SaveBinaly(this IplImage img, string filePath)
        {
            img.SaveBinaly(filePath, false);
        }

        /// <summary>
        /// speedFirst skips compression, so the file is written as version 1; otherwise it is
        /// version 3.
        /// </summary>
        public static void SaveBinaly(this IplImage img, string filePath, bool speedFirst)
        {
            var list = img.ToByteList(!speedFirst);
            System.IO.File.WriteAllBytes(filePath, list.ToArray());
        }

        /// <summary>
        /// Returns null for an empty file or an unsupported version, as the List&lt;byte&gt;
        /// ToIplImage reader does.
        /// </summary>
        public static IplImage LoadBinaly(string filePath)
        {
            var list = new List<byte>(System.IO.File.ReadAllBytes(filePath));
            return list.ToIplImage();
        }

        public static double LongLength(this CvBox2D value)
        {
            return Math.Max(value.Size.Width, value.Size.Height);
        }

        public static double ShortLength(this CvBox2D value)
        {
            return Math.Min(value.Size.Width, value.Size.Height);
        }

        /// <summary>
        /// Get2D takes row then column, hence (y, x). The BGR scalar is reversed, so the array is
        /// [R, G, B].
        /// </summary>
        public static double[] GetRgbArray(this IplImage image, int x, int y)
        {
            CvScalar s = image.Get2D(y, x);
            return new double[] { s.Val2, s.Val1, s.Val0, };
        }

        /// <summary>
        /// values must hold at least three items in R, G, B order; they are stored as a BGR scalar
        /// at row y, column x.
        /// </summary>
        public static void SetRgb(this IplImage image, int x, int y, IList<double> values)
        {
            CvScalar s = new CvScalar(values[2], values[1], values[0]);
            image.Set2D(y, x, s);
        }

        /// <summary>
        /// The intermediate Bitmap is disposed once the ImageSource has been made.
        /// </summary>
        public static System.Windows.Media.ImageSource ToImageSource(this IplImage image)
        {
            using (var bmp = image.ToBitmap())
            {
                return bmp.ToImageSource();
            }
        }

        /// <summary>
        /// Pairs each rectangle with the colour at the same index, using only as many as the
        /// shorter list allows. It then groups the indexes by colour, so each distinct colour is
        /// drawn, and for translucent colours blended, in a single pass.
        /// </summary>
        internal static void DrawRectsWithAlpha(this IplImage img, IList<CvRect> rects, IList<System.Drawing.Color> colors, int lineWidth)
        {
            foreach (var x in rects.Count.ToUnder(colors.Count).Times().GroupBy(i => colors[i]))
            {
                img.DrawRectsWithAlpha(x.Select(i => rects[i]).ToList(), x.Key, lineWidth);
            }
        }

        /// <summary>
        /// Alpha 0 draws nothing and alpha 255 draws straight onto img. Any other alpha draws every
        /// rectangle on a clone, then blends clone*a + img*(1 - a) back into img. Untouched pixels
        /// are equal in both, so only the lines change. With alpha 128, a = 0.502, so lines end up
        /// about half their colour and half the background.
        /// </summary>
        internal static void DrawRectsWithAlpha(this IplImage img, IList<CvRect> rects, System.Drawing.Color color, int lineWidth)
        {
            if (color.A == 0)
            {
                return;
            }
            else if (color.A == 255)
            {
                foreach (var i in rects.Indexes())
                {
                    img.DrawRect(rects[i], color.ToCvColor(), lineWidth);
                }
            }
            else
            {
                IplImage img2 = img.Clone();
                try
                {
                    foreach (var i in rects.Indexes())
                    {
                        img2.DrawRect(rects[i], color.ToCvColor(), lineWidth);
                    }
                    double alphaPer = color.A.ToDbl() / 255d;
                    Cv.AddWeighted(img2, alphaPer, img, 1 - alphaPer, 0, img);
                }
                finally
                {
                    img2?.Dispose();
                }
            }
        }

        /// <summary>
        /// Uses the shortest of the four lists to decide how many rotated rectangles are drawn. It
        /// groups them by colour the same way as the CvRect overload.
        /// </summary>
        internal static void DrawRectsWithAlpha(this IplImage img, IList<CvPoint> centers, IList<CvSize> sizes, IList<double> angles, IList<System.Drawing.Color> colors, int lineWidth)
        {
            foreach (var x in centers.Count.ToUnder(sizes.Count).ToUnder(angles.Count).ToUnder(colors.Count).Times().GroupBy(i => colors[i]))
            {
                img.DrawRectsWithAlpha(x.Select(i => centers[i]).ToList(), x.Select(i => sizes[i]).ToList(), x.Select(i => angles[i]).ToList(), x.Key, lineWidth);
            }
        }

        /// <summary>
        /// Same alpha scheme as the CvRect overload. Here sizes and angles are read at each index
        /// of centers, so they must be at least as long as centers.
        /// </summary>
        internal static void DrawRectsWithAlpha(this IplImage img, IList<CvPoint> centers, IList<CvSize> sizes, IList<double> angles, System.Drawing.Color color, int lineWidth)
        {
            if (color.A == 0)
            {
                return;
            }
            else if (color.A == 255)
            {
                foreach (var i in centers.Indexes())
                {
                    img.DrawRect(centers[i], sizes[i], angles[i], color.ToCvColor(), lineWidth);
                }
            }
            else
            {
                IplImage img2 = img.Clone();
                try
                {
                    foreach (var i in centers.Indexes())
                    {
                        img2.DrawRect(centers[i], sizes[i], angles[i], color.ToCvColor(), lineWidth);
                    }
                    double alphaPer = color.A.ToDbl() / 255d;
                    Cv.AddWeighted(img2, alphaPer, img, 1 - alphaPer, 0, img);
                }
                finally
                {
                    img2?.Dispose();
                }
            }
        }

        /// <summary>
        /// Corners use integer half sizes, so an odd width of 5 spans 4 pixels. The angle is
        /// negated before GDI+ RotateAt about the centre, so a positive angle turns the other way
        /// from GDI+'s own direction. The rotated corners are then drawn as one closed polygon; a
        /// negative lineWidth fills it instead.
        /// </summary>
        public static void DrawRect(this IplImage image, CvPoint center, CvSize size, double angle, CvColor color, int lineWidth)
        {
            CvPoint[] pts = new CvPoint[]
            {
                new CvPoint(center.X - size.Width / 2, center.Y - size.Height / 2),
                new CvPoint(center.X + size.Width / 2, center.Y - size.Height / 2),
                new CvPoint(center.X + size.Width / 2, center.Y + size.Height / 2),
                new CvPoint(center.X - size.Width / 2, center.Y + size.Height / 2),
            };
            System.Drawing.Drawing2D.Matrix mat = new System.Drawing.Drawing2D.Matrix();
            mat.RotateAt(angle.ToFloat() * -1f, center.ToPoint());
            pts = pts.ToArray(x => x.Transform(mat));
            mat.Dispose();
            image.DrawOrFillPolyLine(new CvPoint[][] { pts }, isClosed: true, color: color, thickness: lineWidth, lineType: LineType.Link8, shift: 0);
        }

        /// <summary>
        /// Any thickness of zero or more draws outlines through the CvArr DrawPolyLine overload. A
        /// negative thickness fills the polygons and ignores isClosed.
        /// </summary>
        public static void DrawOrFillPolyLine(this IplImage image, CvPoint[][] pts, bool isClosed, CvScalar color, int thickness = 1, LineType lineType = LineType.Link8, int shift = 0)
        {
            if (thickness >= 0)
            {
                CvArr arr = image;
                arr.DrawPolyLine(pts, isClosed, color, thickness, lineType, shift);
            }
            else
            {
                image.FillPoly(pts, color, lineType, shift);
            }
        }

        /// <summary>
        /// Returns the Japanese display label for each smoothing type; any value not listed reaches
        /// Exception().
        /// </summary>
        public static string Name(this SmoothType type)
        {
            return type.Switch()
                .Case<string>(SmoothType.BlurNoScale, "ブラー(スケーリング無し)")
                .Case(SmoothType.Blur, "ブラー")
                .Case(SmoothType.Gaussian, "ガウシアン")
                .Case(SmoothType.Median, "メディアン")
                .Case(SmoothType.Bilateral, "バイラテラル")
                .Exception();
        }

        /// <summary>
        /// Labels each gray extraction mode handled by GetGrayImg, in the same order as its switch.
        /// </summary>
        public static string Name(this GrayType type)
        {
            return type.Switch()
                .Case<string>(GrayType.V, "V:明度")
                .Case(GrayType.H, "H:色相")
                .Case(GrayType.S, "S:彩度")
                .Case(GrayType.R, "R:赤")
                .Case(GrayType.G, "G:緑")
                .Case(GrayType.B, "B:青")
                .Case(GrayType.X, "三刺激値X")
                .Case(GrayType.Y, "三刺激値Y(輝度)")
                .Case(GrayType.Z, "三刺激値Z")
                .Exception();
        }

        public static string Name(this ElementShape shape)
        {
            return shape.Switch()
                .Case<string>(ElementShape.Rect, "矩形")
                .Case(ElementShape.Cross, "十字")
                .Case(ElementShape.Ellipse, "楕円")
                .Case(ElementShape.Custom, "ユーザ定義")
                .Exception();
        }

        public static string Name(this UnshadeResultType type)
        {
            return type.Switch()
                .Case<string>(UnshadeResultType.Black, "暗検出")
                .Case(UnshadeResultType.White, "明検出")
                .Case(UnshadeResultType.Both, "明暗検出")
                .Exception();
        }

        public static string Name(this ContourSortItem item)
        {
            return item.Switch()
                .Case<string>(ContourSortItem.None, "ソート無し")
                .Case(ContourSortItem.Area, "面積")
                .Case(ContourSortItem.Roundness, "円形度")
                .Case(ContourSortItem.Volume, "体積")
                .Exception();
        }

        /// <summary>
        /// Pairs contours, colours and offsets by index, using as many as the shortest list allows.
        /// Groups by colour so each colour is drawn, and blended if translucent, once.
        /// </summary>
        internal static void DrawContoursWithAlpha(this IplImage img, IList<CvSeq<CvPoint>> contours, IList<System.Drawing.Color> colors, int contourLevel, int thickness, LineType lineType, IList<CvPoint> offsets)
        {
            foreach (var x in contours.Count.ToUnder(colors.Count).ToUnder(offsets.Count).Times().GroupBy(i => colors[i]))
            {
                img.DrawContoursWithAlpha(x.Select(i => contours[i]).ToList(), x.Key, contourLevel, thickness, lineType, x.Select(i => offsets[i]).ToList());
            }
        }

        /// <summary>
        /// Same alpha scheme as DrawRectsWithAlpha. Null contours are skipped, each contour is
        /// shifted by the offset at its own index, and outer edges and holes are drawn in the same
        /// colour.
        /// </summary>
        internal static void DrawContoursWithAlpha(this IplImage img, IList<CvSeq<CvPoint>> contours, System.Drawing.Color color, int contourLevel, int thickness, LineType lineType, IList<CvPoint> offsets)
        {
            if (color.A == 0)
            {
                return;
            }
            else if (color.A == 255)
            {
                foreach (var i in contours.Indexes())
                {
                    if (contours[i] != null)
                    {
                        img.DrawContours(contours[i], color.ToCvColor(), color.ToCvColor(), contourLevel, thickness, lineType, offsets[i]);
                    }
                }
            }
            else
            {
                IplImage img2 = img.Clone();
                try
                {
                    foreach (var i in contours.Indexes())
                    {
                        if (contours[i] != null)
                        {
                            img2.DrawContours(contours[i], color.ToCvColor(), color.ToCvColor(), contourLevel, thickness, lineType, offsets[i]);
                        }
                    }
                    double alphaPer = color.A.ToDbl() / 255d;
                    Cv.AddWeighted(img2, alphaPer, img, 1 - alphaPer, 0, img);
                }
                finally
                {
                    img2?.Dispose();
                }
            }
        }
    }
}
