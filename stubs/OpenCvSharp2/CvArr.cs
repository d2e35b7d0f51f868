// Stand-in for OpenCvSharp 2 (no registry serves it): its arrays (CvArr, IplImage, CvMat), each
// holding an OpenCvSharp4 Mat that the operations hand on to.
extern alias cv4;
using System;
using Cv4 = cv4::OpenCvSharp;

namespace OpenCvSharp
{
    public abstract class DisposableCvObject : IDisposable
    {
        public bool IsDisposed { get; private set; }
        public void Dispose() { if (IsDisposed) return; IsDisposed = true; DisposeManaged(); }
        protected virtual void DisposeManaged() { }
    }

    /// <summary>An array (image or matrix) over an OpenCvSharp4 Mat; a set ROI narrows what operations see</summary>
    public abstract partial class CvArr : DisposableCvObject
    {
        internal Cv4.Mat Full;
        internal Cv4.Rect? Roi;

        /// <summary>The Mat operations work on: the ROI's part of the whole, or the whole</summary>
        internal Cv4.Mat Mat => Roi.HasValue ? new Cv4.Mat(Full, Roi.Value) : Full;

        protected CvArr(Cv4.Mat mat) { Full = mat; }

        protected override void DisposeManaged() { Full?.Dispose(); }

        public int ElemChannels => Full.Channels();
        public int ElemType => Full.Type().Value;
        public int Dims => Full.Dims;
        public IntPtr DataPtr => Full.Data;
        public CvSize GetSize() { var m = Mat; return new CvSize(m.Cols, m.Rows); }

        /// <summary>An element as a scalar (one value a channel), a row-major index over the ROI</summary>
        public CvScalar this[int index]
        {
            get { var m = Mat; return this[index / m.Cols, index % m.Cols]; }
            set { var m = Mat; this[index / m.Cols, index % m.Cols] = value; }
        }

        public CvScalar this[int row, int col]
        {
            get
            {
                var m = Mat; var s = new CvScalar();
                for (int c = 0; c < m.Channels(); c++) s[c] = Elem.Get(m, row, col, c);
                return s;
            }
            set
            {
                var m = Mat;
                for (int c = 0; c < m.Channels(); c++) Elem.Set(m, row, col, c, value[c]);
            }
        }
    }

    public class IplImage : CvArr
    {
        internal IplImage(Cv4.Mat mat) : base(mat) { }
        /// <summary>An empty image (no pixels)</summary>
        public IplImage() : base(new Cv4.Mat()) { }
        public IplImage(CvSize size, BitDepth depth, int channels) : base(new Cv4.Mat(size.Height, size.Width, Conv.MatType(depth, channels), Cv4.Scalar.All(0))) { }
        public IplImage(int width, int height, BitDepth depth, int channels) : this(new CvSize(width, height), depth, channels) { }

        public int Width => Full.Cols;
        public int Height => Full.Rows;
        public CvSize Size => new CvSize(Full.Cols, Full.Rows);
        public BitDepth Depth => Conv.ToBitDepth(Full.Depth());
        public int NChannels => Full.Channels();
        public int WidthStep => (int)Full.Step();
        public IntPtr ImageData => Full.Data;
        public int ImageSize => WidthStep * Height;

        public CvRect ROI
        {
            get => Roi.HasValue ? Conv.Rect(Roi.Value) : new CvRect(0, 0, Width, Height);
            set => Roi = Conv.Rect(value);
        }
        public void SetROI(CvRect rect) => ROI = rect;
        public void SetROI(int x, int y, int width, int height) => ROI = new CvRect(x, y, width, height);
        public CvRect GetROI() => ROI;
        public void ResetROI() => Roi = null;

        /// <summary>A copy of the whole image (its ROI kept, as cvCloneImage does)</summary>
        public IplImage Clone() => new IplImage(Full.Clone()) { Roi = Roi };

        /// <summary>Writes the image encoded as the extension says (".jpg" or ".jpeg" as JPEG, else PNG). OpenCV's own JPEG
        /// encoder crashes a Mono process whose System.Drawing (libgdiplus) has loaded the system's libjpeg: the pixels go
        /// out as PNG, which System.Drawing encodes as asked.</summary>
        public void ToStream(System.IO.Stream stream, string ext)
        {
            using (var png = new System.IO.MemoryStream(Mat.ImEncode(".png")))
            using (var image = System.Drawing.Image.FromStream(png))
                image.Save(stream, ext.ToLowerInvariant().StartsWith(".jp") ? System.Drawing.Imaging.ImageFormat.Jpeg : System.Drawing.Imaging.ImageFormat.Png);
        }
    }

    public class CvMat : CvArr
    {
        internal CvMat(Cv4.Mat mat) : base(mat) { }
        public CvMat(int rows, int cols, MatrixType type) : base(new Cv4.Mat(rows, cols, (int)type, Cv4.Scalar.All(0))) { }
        public CvMat(int rows, int cols, MatrixType type, Array data) : this(rows, cols, type)
        {
            int i = 0;
            foreach (var v in data) { Set1D(i++, Convert.ToDouble(v)); }
        }
        public int Rows => Full.Rows;
        public int Cols => Full.Cols;
        public MatrixType ElemTypeValue => (MatrixType)Full.Type().Value;

        internal void Set1D(int i, double v) => Elem.Set(Full, i / Cols, i % Cols, 0, v);
    }

    /// <summary>A structuring element of erode, dilate and morphology</summary>
    public class IplConvKernel : DisposableCvObject
    {
        internal Cv4.Mat Kernel;
        internal Cv4.Point Anchor;
        public IplConvKernel(int cols, int rows, int anchorX, int anchorY, ElementShape shape, int[] values = null)
        {
            Anchor = new Cv4.Point(anchorX, anchorY);
            if (shape == ElementShape.Custom) {
                Kernel = new Cv4.Mat(rows, cols, Cv4.MatType.CV_8UC1, Cv4.Scalar.All(0));
                for (int i = 0; values != null && i < values.Length && i < rows * cols; i++)
                    Kernel.Set(i / cols, i % cols, (byte)(values[i] != 0 ? 1 : 0));
            } else {
                Kernel = Cv4.Cv2.GetStructuringElement((Cv4.MorphShapes)(int)shape, new Cv4.Size(cols, rows), Anchor);
            }
        }
        protected override void DisposeManaged() { Kernel?.Dispose(); }
    }

    /// <summary>One channel of one element, read and written in the array's own depth (saturated as OpenCV does)</summary>
    internal static unsafe class Elem
    {
        static byte* Ptr(Cv4.Mat m, int row, int col, int ch)
        {
            if (row < 0 || col < 0 || row >= m.Rows || col >= m.Cols) throw new ArgumentOutOfRangeException("index");
            return (byte*)m.Ptr(row).ToPointer() + (col * m.Channels() + ch) * m.ElemSize1();
        }
        internal static double Get(Cv4.Mat m, int row, int col, int ch)
        {
            var p = Ptr(m, row, col, ch);
            switch (m.Depth()) {
                case 0: return *p;
                case 1: return *(sbyte*)p;
                case 2: return *(ushort*)p;
                case 3: return *(short*)p;
                case 4: return *(int*)p;
                case 5: return *(float*)p;
                default: return *(double*)p;
            }
        }
        internal static void Set(Cv4.Mat m, int row, int col, int ch, double v)
        {
            var p = Ptr(m, row, col, ch);
            switch (m.Depth()) {
                case 0: *p = (byte)Math.Max(0, Math.Min(255, Math.Round(v))); break;
                case 1: *(sbyte*)p = (sbyte)Math.Max(-128, Math.Min(127, Math.Round(v))); break;
                case 2: *(ushort*)p = (ushort)Math.Max(0, Math.Min(65535, Math.Round(v))); break;
                case 3: *(short*)p = (short)Math.Max(-32768, Math.Min(32767, Math.Round(v))); break;
                case 4: *(int*)p = (int)Math.Round(v); break;
                case 5: *(float*)p = (float)v; break;
                default: *(double*)p = v; break;
            }
        }
    }

    /// <summary>Conversions between OpenCvSharp 2's values and OpenCvSharp4's</summary>
    internal static class Conv
    {
        internal static int Depth(BitDepth depth)
        {
            switch (depth) {
                case BitDepth.U8: case BitDepth.U1: return 0;
                case BitDepth.S8: return 1;
                case BitDepth.U16: return 2;
                case BitDepth.S16: return 3;
                case BitDepth.S32: return 4;
                case BitDepth.F32: return 5;
                case BitDepth.F64: return 6;
                default: throw new ArgumentException("Unsupported depth " + depth);
            }
        }
        internal static BitDepth ToBitDepth(int depth)
        {
            switch (depth) {
                case 0: return OpenCvSharp.BitDepth.U8;
                case 1: return OpenCvSharp.BitDepth.S8;
                case 2: return OpenCvSharp.BitDepth.U16;
                case 3: return OpenCvSharp.BitDepth.S16;
                case 4: return OpenCvSharp.BitDepth.S32;
                case 5: return OpenCvSharp.BitDepth.F32;
                default: return OpenCvSharp.BitDepth.F64;
            }
        }
        internal static Cv4.MatType MatType(BitDepth depth, int channels) => Cv4.MatType.MakeType(Depth(depth), channels);
        internal static Cv4.Rect Rect(CvRect r) => new Cv4.Rect(r.X, r.Y, r.Width, r.Height);
        internal static CvRect Rect(Cv4.Rect r) => new CvRect(r.X, r.Y, r.Width, r.Height);
        internal static Cv4.Point Point(CvPoint p) => new Cv4.Point(p.X, p.Y);
        internal static CvPoint Point(Cv4.Point p) => new CvPoint(p.X, p.Y);
        internal static Cv4.Point2f Point(CvPoint2D32f p) => new Cv4.Point2f(p.X, p.Y);
        internal static Cv4.Size Size(CvSize s) => new Cv4.Size(s.Width, s.Height);
        internal static Cv4.Scalar Scalar(CvScalar s) => new Cv4.Scalar(s.Val0, s.Val1, s.Val2, s.Val3);
        internal static CvScalar Scalar(Cv4.Scalar s) => new CvScalar(s.Val0, s.Val1, s.Val2, s.Val3);
        internal static Cv4.LineTypes Line(LineType t) => (Cv4.LineTypes)(int)t;
        internal static CvBox2D Box(Cv4.RotatedRect r) => new CvBox2D(new CvPoint2D32f(r.Center.X, r.Center.Y), new CvSize2D32f(r.Size.Width, r.Size.Height), r.Angle);
        internal static Cv4.RotatedRect Box(CvBox2D b) => new Cv4.RotatedRect(Point(b.Center), new Cv4.Size2f(b.Size.Width, b.Size.Height), b.Angle);
    }
}
