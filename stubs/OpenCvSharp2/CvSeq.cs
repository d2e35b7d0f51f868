// Stand-in for OpenCvSharp 2 (no registry serves it): contour sequences (CvSeq<CvPoint> linked as
// OpenCV's C API links them: HNext/HPrev at one level, VNext to the first hole or child, VPrev to the
// parent), their storage, and the measurements taken on them, handing on to OpenCvSharp4.
extern alias cv4;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using Cv4 = cv4::OpenCvSharp;

namespace OpenCvSharp
{
    /// <summary>Where the C API kept sequences; here it only lives as long as its callers hold it</summary>
    public class CvMemStorage : DisposableCvObject
    {
        public CvMemStorage() { }
        public CvMemStorage(int blockSize) { }
        public void Clear() { }
    }

    public static class CvContour
    {
        /// <summary>The header size FindContours is asked for (the C struct's size)</summary>
        public const int SizeOf = 136;
    }

    /// <summary>A sequence; a point sequence is also an array of its points (N×1, two 32-bit channels)</summary>
    public class CvSeq<T> : CvArr, IEnumerable<T> where T : struct
    {
        internal readonly T[] Items;
        public CvSeq<T> HNext { get; internal set; }
        public CvSeq<T> HPrev { get; internal set; }
        public CvSeq<T> VNext { get; internal set; }
        public CvSeq<T> VPrev { get; internal set; }
        public CvSeq(SeqType seqFlags, CvMemStorage storage) : this(new T[0]) { }
        internal CvSeq(T[] items) : base(PointMat(items)) { Items = items; }
        static Cv4.Mat PointMat(T[] items)
        {
            if (!(items is CvPoint[] pts) || pts.Length == 0) return new Cv4.Mat();
            var m = new Cv4.Mat(pts.Length, 1, Cv4.MatType.CV_32SC2);
            m.SetArray(pts.Select(Conv.Point).ToArray());
            return m;
        }
        public T? GetSeqElem<TElem>(int index) => this[index];
        public int Total => Items.Length;
        public T? this[int index] => index < 0 ? Items[Items.Length + index] : Items[index];
        public T[] ToArray() => (T[])Items.Clone();
        public IEnumerator<T> GetEnumerator() => ((IEnumerable<T>)Items).GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => Items.GetEnumerator();
    }

    public enum SeqType { EltypePoint = 12 }

    /// <summary>Contour measurements of the C API (cvContourArea, cvBoundingRect, …)</summary>
    public static class CvSeqMixIn
    {
        internal static Cv4.Point[] Pts(this CvSeq<CvPoint> seq) => seq.Items.Select(Conv.Point).ToArray();

        public static CvRect BoundingRect(this CvSeq<CvPoint> seq) => Conv.Rect(Cv4.Cv2.BoundingRect(seq.Pts()));
        /// <summary>The bounding rectangle of a point array, or of an image's non-zero pixels</summary>
        public static CvRect BoundingRect(this CvArr points) => Conv.Rect(Cv4.Cv2.BoundingRect(points.Mat));

        /// <summary>Signed area (positive for a counter-clockwise contour in image coordinates' sense of cvContourArea)</summary>
        public static double ContourArea(this CvSeq<CvPoint> seq) => Cv4.Cv2.ContourArea(seq.Pts(), true);

        public static double ContourPerimeter(this CvSeq<CvPoint> seq) => Cv4.Cv2.ArcLength(seq.Pts(), true);

        public static bool MinEnclosingCircle(this CvSeq<CvPoint> seq, out CvPoint2D32f center, out float radius)
        {
            Cv4.Cv2.MinEnclosingCircle(seq.Pts(), out var c, out radius);
            center = new CvPoint2D32f(c.X, c.Y);
            return true;
        }

        public static CvBox2D MinAreaRect2(this CvSeq<CvPoint> seq) => Conv.Box(Cv4.Cv2.MinAreaRect(seq.Pts()));
    }
}
