// Stand-in for OpenCvSharp 2 (no registry serves it): the value types of its C API that
// Ralvero.Common.IA uses (points, sizes, rectangles, scalars, colours, boxes, moments).
using System;

namespace OpenCvSharp
{
    public struct CvPoint
    {
        public int X, Y;
        public CvPoint(int x, int y) { X = x; Y = y; }
        public static CvPoint operator +(CvPoint a, CvPoint b) => new CvPoint(a.X + b.X, a.Y + b.Y);
        public static CvPoint operator -(CvPoint a, CvPoint b) => new CvPoint(a.X - b.X, a.Y - b.Y);
        public static bool operator ==(CvPoint a, CvPoint b) => a.X == b.X && a.Y == b.Y;
        public static bool operator !=(CvPoint a, CvPoint b) => !(a == b);
        public override bool Equals(object obj) => obj is CvPoint p && p == this;
        public override int GetHashCode() => X * 397 ^ Y;
        public static CvPoint operator *(CvPoint p, double scale) => new CvPoint((int)(p.X * scale), (int)(p.Y * scale));
        public static implicit operator CvPoint2D32f(CvPoint p) => new CvPoint2D32f(p.X, p.Y);
        public override string ToString() => $"CvPoint (x:{X} y:{Y})";
    }

    public struct CvPoint2D32f
    {
        public float X, Y;
        public CvPoint2D32f(float x, float y) { X = x; Y = y; }
        public CvPoint2D32f(double x, double y) { X = (float)x; Y = (float)y; }
        public static explicit operator CvPoint(CvPoint2D32f p) => new CvPoint((int)Math.Round(p.X), (int)Math.Round(p.Y));
        public override string ToString() => $"CvPoint2D32f (x:{X} y:{Y})";
    }

    public struct CvPoint2D64f
    {
        public double X, Y;
        public CvPoint2D64f(double x, double y) { X = x; Y = y; }
    }

    public struct CvSize
    {
        public int Width, Height;
        public CvSize(int width, int height) { Width = width; Height = height; }
        public static bool operator ==(CvSize a, CvSize b) => a.Width == b.Width && a.Height == b.Height;
        public static bool operator !=(CvSize a, CvSize b) => !(a == b);
        public override bool Equals(object obj) => obj is CvSize s && s == this;
        public override int GetHashCode() => Width * 397 ^ Height;
        public override string ToString() => $"CvSize (width:{Width} height:{Height})";
    }

    public struct CvSize2D32f
    {
        public float Width, Height;
        public CvSize2D32f(float width, float height) { Width = width; Height = height; }
        public CvSize2D32f(double width, double height) { Width = (float)width; Height = (float)height; }
    }

    public struct CvRect
    {
        public int X, Y, Width, Height;
        public CvRect(int x, int y, int width, int height) { X = x; Y = y; Width = width; Height = height; }
        public CvRect(CvPoint location, CvSize size) : this(location.X, location.Y, size.Width, size.Height) { }
        public int Left => X;
        public int Top => Y;
        /// <summary>The last column inside (X + Width - 1), as in OpenCvSharp 2</summary>
        public int Right => X + Width - 1;
        public int Bottom => Y + Height - 1;
        public CvPoint Location { get => new CvPoint(X, Y); set { X = value.X; Y = value.Y; } }
        public CvSize Size { get => new CvSize(Width, Height); set { Width = value.Width; Height = value.Height; } }
        /// <summary>Grows the rectangle by width and height on each side</summary>
        public void Inflate(int width, int height) { X -= width; Y -= height; Width += 2 * width; Height += 2 * height; }
        public override string ToString() => $"CvRect (x:{X} y:{Y} width:{Width} height:{Height})";
    }

    public struct CvScalar
    {
        public double Val0, Val1, Val2, Val3;
        public CvScalar(double v0) : this(v0, 0, 0, 0) { }
        public CvScalar(double v0, double v1) : this(v0, v1, 0, 0) { }
        public CvScalar(double v0, double v1, double v2) : this(v0, v1, v2, 0) { }
        public CvScalar(double v0, double v1, double v2, double v3) { Val0 = v0; Val1 = v1; Val2 = v2; Val3 = v3; }
        public double this[int i]
        {
            get => i == 0 ? Val0 : i == 1 ? Val1 : i == 2 ? Val2 : i == 3 ? Val3 : throw new ArgumentOutOfRangeException(nameof(i));
            set { if (i == 0) Val0 = value; else if (i == 1) Val1 = value; else if (i == 2) Val2 = value; else if (i == 3) Val3 = value; else throw new ArgumentOutOfRangeException(nameof(i)); }
        }
        public static CvScalar ScalarAll(double v) => new CvScalar(v, v, v, v);
        public static CvScalar RealScalar(double v) => new CvScalar(v);
        public static implicit operator CvScalar(double v) => new CvScalar(v);
        public static explicit operator double(CvScalar s) => s.Val0;
        public override string ToString() => $"CvScalar ({Val0} {Val1} {Val2} {Val3})";
    }

    /// <summary>A colour in BGR order, usable wherever a CvScalar is</summary>
    public struct CvColor
    {
        public byte R, G, B;
        public CvColor(byte r, byte g, byte b) { R = r; G = g; B = b; }
        public CvColor(int r, int g, int b) : this((byte)r, (byte)g, (byte)b) { }
        public static CvColor Black => new CvColor(0, 0, 0);
        public static CvColor White => new CvColor(255, 255, 255);
        public static CvColor Red => new CvColor(255, 0, 0);
        public static CvColor Green => new CvColor(0, 255, 0);
        public static CvColor Blue => new CvColor(0, 0, 255);
        public static implicit operator CvScalar(CvColor c) => new CvScalar(c.B, c.G, c.R);
        public static explicit operator CvColor(CvScalar s) => new CvColor((byte)s.Val2, (byte)s.Val1, (byte)s.Val0);
    }

    public struct CvBox2D
    {
        public CvPoint2D32f Center;
        public CvSize2D32f Size;
        public float Angle;
        public CvBox2D(CvPoint2D32f center, CvSize2D32f size, float angle) { Center = center; Size = size; Angle = angle; }
        /// <summary>The four corners (cvBoxPoints)</summary>
        public CvPoint2D32f[] BoxPoints()
        {
            double a = Angle * Math.PI / 180, b = Math.Cos(a) * 0.5, c = Math.Sin(a) * 0.5;
            var p0 = new CvPoint2D32f(Center.X - c * Size.Height - b * Size.Width, Center.Y + b * Size.Height - c * Size.Width);
            var p1 = new CvPoint2D32f(Center.X + c * Size.Height - b * Size.Width, Center.Y - b * Size.Height - c * Size.Width);
            var p2 = new CvPoint2D32f(2 * Center.X - p0.X, 2 * Center.Y - p0.Y);
            var p3 = new CvPoint2D32f(2 * Center.X - p1.X, 2 * Center.Y - p1.Y);
            return new[] { p0, p1, p2, p3 };
        }
    }

    public struct CvLineSegmentPoint
    {
        public CvPoint P1, P2;
        public CvLineSegmentPoint(CvPoint p1, CvPoint p2) { P1 = p1; P2 = p2; }
    }

    public struct CvCircleSegment
    {
        public CvPoint2D32f Center;
        public float Radius;
        public CvCircleSegment(CvPoint2D32f center, float radius) { Center = center; Radius = radius; }
    }

    public class CvMoments
    {
        public double M00, M10, M01, M20, M11, M02, M30, M21, M12, M03;
        public double Mu20, Mu11, Mu02, Mu30, Mu21, Mu12, Mu03;
        public double InvSqrtM00 => M00 == 0 ? 0 : 1 / Math.Sqrt(Math.Abs(M00));
    }

    public class CvFont : DisposableCvObject
    {
        public FontFace FontFace { get; }
        public double HScale { get; }
        public double VScale { get; }
        public int Thickness { get; }
        public LineType LineType { get; }
        public CvFont(FontFace face, double hscale, double vscale) : this(face, hscale, vscale, 0, 1, LineType.Link8) { }
        public CvFont(FontFace face, double hscale, double vscale, double shear, int thickness) : this(face, hscale, vscale, shear, thickness, LineType.Link8) { }
        public CvFont(FontFace face, double hscale, double vscale, double shear, int thickness, LineType lineType)
        { FontFace = face; HScale = hscale; VScale = vscale; Thickness = thickness; LineType = lineType; }
    }
}
