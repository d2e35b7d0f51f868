// Stand-in for OpenCvSharp 2 (no registry serves it): the operations its CvArr (IplImage, CvMat)
// offers as instance methods, with their C API meaning, each handing on to OpenCvSharp4's Cv2.
extern alias cv4;
using System;
using System.Collections.Generic;
using System.Linq;
using Cv4 = cv4::OpenCvSharp;
using Cv2 = cv4::OpenCvSharp.Cv2;

namespace OpenCvSharp
{
    public abstract partial class CvArr
    {
        internal static Cv4.InputArray In(CvArr a) => a == null ? null : (Cv4.InputArray)a.Mat;
        /// <summary>Writes r into dst's pixels (dst keeps its own buffer, as the C API's output arrays do)</summary>
        internal static void Put(Cv4.Mat r, CvArr dst)
        {
            var d = dst.Mat;
            if (r.Type() != d.Type()) { using (var c = new Cv4.Mat()) { r.ConvertTo(c, d.Type()); c.CopyTo(d); } }
            else r.CopyTo(d);
        }
        /// <summary>Runs op into a fresh Mat, then puts the result into dst</summary>
        internal static void Into(CvArr dst, Action<Cv4.Mat> op)
        {
            using (var r = new Cv4.Mat()) { op(r); Put(r, dst); }
        }
        static Cv4.Scalar S(CvScalar s) => Conv.Scalar(s);

        public int ElemDepth => Full.Depth();
        public unsafe byte* ImageDataPtr => (byte*)Full.Data.ToPointer();

        public void Zero() => Mat.SetTo(Cv4.Scalar.All(0));
        public void SetZero() => Zero();
        public void Set(CvScalar value) => Mat.SetTo(S(value));
        public void Set(CvScalar value, CvArr mask) => Mat.SetTo(S(value), mask?.Mat);

        public CvScalar Get2D(int row, int col) => this[row, col];
        public void Set2D(int row, int col, CvScalar value) => this[row, col] = value;
        public double GetReal2D(int row, int col) => Elem.Get(Mat, row, col, 0);
        public void SetReal2D(int row, int col, double value) => Elem.Set(Mat, row, col, 0, value);

        public double Threshold(CvArr dst, double threshold, double maxValue, ThresholdType type)
        {
            double t = 0;
            Into(dst, r => t = Cv2.Threshold(Mat, r, threshold, maxValue, (Cv4.ThresholdTypes)(int)type));
            return t;
        }
        public void AdaptiveThreshold(CvArr dst, double maxValue, AdaptiveThresholdType method = AdaptiveThresholdType.MeanC, ThresholdType type = ThresholdType.Binary, int blockSize = 3, double param1 = 5)
            => Into(dst, r => Cv2.AdaptiveThreshold(Mat, r, maxValue, (Cv4.AdaptiveThresholdTypes)(int)method, (Cv4.ThresholdTypes)(int)type, blockSize, param1));

        public void Copy(CvArr dst) => Mat.CopyTo(dst.Mat);
        public void Copy(CvArr dst, CvArr mask) { if (mask == null) Copy(dst); else Mat.CopyTo(dst.Mat, In(mask)); }

        public void Not(CvArr dst) => Into(dst, r => Cv2.BitwiseNot(Mat, r));
        public void And(CvArr src2, CvArr dst) => And(src2, dst, null);
        public void And(CvArr src2, CvArr dst, CvArr mask) => Masked(dst, mask, r => Cv2.BitwiseAnd(Mat, src2.Mat, r));
        public void Or(CvArr src2, CvArr dst) => Or(src2, dst, null);
        public void Or(CvArr src2, CvArr dst, CvArr mask) => Masked(dst, mask, r => Cv2.BitwiseOr(Mat, src2.Mat, r));
        public void Xor(CvArr src2, CvArr dst) => Xor(src2, dst, null);
        public void Xor(CvArr src2, CvArr dst, CvArr mask) => Masked(dst, mask, r => Cv2.BitwiseXor(Mat, src2.Mat, r));
        public void AndS(CvScalar value, CvArr dst, CvArr mask = null) => Masked(dst, mask, r => Cv2.BitwiseAnd(Mat, Filled(value), r));
        public void OrS(CvScalar value, CvArr dst, CvArr mask = null) => Masked(dst, mask, r => Cv2.BitwiseOr(Mat, Filled(value), r));
        public void XorS(CvScalar value, CvArr dst, CvArr mask = null) => Masked(dst, mask, r => Cv2.BitwiseXor(Mat, Filled(value), r));
        public void Add(CvArr src2, CvArr dst, CvArr mask = null) => Masked(dst, mask, r => Cv2.Add(Mat, src2.Mat, r));
        public void Sub(CvArr src2, CvArr dst, CvArr mask = null) => Masked(dst, mask, r => Cv2.Subtract(Mat, src2.Mat, r));
        public void AddS(CvScalar value, CvArr dst, CvArr mask = null) => Masked(dst, mask, r => Cv2.Add(Mat, Filled(value), r));
        public void SubS(CvScalar value, CvArr dst, CvArr mask = null) => Masked(dst, mask, r => Cv2.Subtract(Mat, Filled(value), r));
        public void Mul(CvArr src2, CvArr dst, double scale = 1) => Into(dst, r => Cv2.Multiply(Mat, src2.Mat, r, scale));
        public void Div(CvArr src2, CvArr dst, double scale = 1) => Into(dst, r => Cv2.Divide(Mat, src2.Mat, r, scale));
        public void AbsDiff(CvArr src2, CvArr dst) => Into(dst, r => Cv2.Absdiff(Mat, src2.Mat, r));
        public void AbsDiffS(CvArr dst, CvScalar value) => Into(dst, r => Cv2.Absdiff(Mat, Filled(value), r));
        public void Max(CvArr src2, CvArr dst) => Into(dst, r => Cv2.Max(Mat, src2.Mat, r));
        public void Min(CvArr src2, CvArr dst) => Into(dst, r => Cv2.Min(Mat, src2.Mat, r));
        public void MaxS(double value, CvArr dst) => Into(dst, r => Cv2.Max(Mat, value, r));
        public void MinS(double value, CvArr dst) => Into(dst, r => Cv2.Min(Mat, value, r));
        /// <summary>dst = this · scale + src2 (cvScaleAdd)</summary>
        public void MulAddS(CvScalar scale, CvArr src2, CvArr dst) => Into(dst, r => { using (var m = Mat.Mul(Filled(scale)).ToMat()) Cv2.Add(m, src2.Mat, r); });
        public void AddWeighted(double alpha, CvArr src2, double beta, double gamma, CvArr dst) => Into(dst, r => Cv2.AddWeighted(Mat, alpha, src2.Mat, beta, gamma, r));

        /// <summary>A Mat of this one's size and type filled with the value (a per-channel scalar operand)</summary>
        Cv4.Mat Filled(CvScalar value) { var m = Mat; return new Cv4.Mat(m.Rows, m.Cols, m.Type(), S(value)); }

        void Masked(CvArr dst, CvArr mask, Action<Cv4.Mat> op)
        {
            if (mask == null) { Into(dst, op); return; }
            using (var r = new Cv4.Mat()) {
                op(r);
                using (var c = new Cv4.Mat()) { r.ConvertTo(c, dst.Mat.Type()); c.CopyTo(dst.Mat, In(mask)); }
            }
        }

        public void ConvertScale(CvArr dst, double scale = 1, double shift = 0) => Into(dst, r => Mat.ConvertTo(r, dst.Mat.Type(), scale, shift));
        public void Scale(CvArr dst, double scale = 1, double shift = 0) => ConvertScale(dst, scale, shift);
        public void ConvertScaleAbs(CvArr dst, double scale = 1, double shift = 0) => Into(dst, r => Cv2.ConvertScaleAbs(Mat, r, scale, shift));

        public void LUT(CvArr dst, byte[] lut) { using (var l = new Cv4.Mat(1, 256, Cv4.MatType.CV_8UC1)) { l.SetArray(lut); Into(dst, r => Cv2.LUT(Mat, l, r)); } }
        public void LUT(CvArr dst, CvArr lut) => Into(dst, r => Cv2.LUT(Mat, lut.Mat, r));

        public void Sobel(CvArr dst, int xorder, int yorder, ApertureSize apertureSize = ApertureSize.Size3)
            => Into(dst, r => Cv2.Sobel(Mat, r, dst.Mat.Depth(), xorder, yorder, (int)apertureSize));
        public void Laplace(CvArr dst, ApertureSize apertureSize = ApertureSize.Size3)
            => Into(dst, r => Cv2.Laplacian(Mat, r, dst.Mat.Depth(), (int)apertureSize));
        public void Canny(CvArr dst, double threshold1, double threshold2, ApertureSize apertureSize = ApertureSize.Size3)
            => Into(dst, r => Cv2.Canny(Mat, r, threshold1, threshold2, (int)apertureSize));
        public void Filter2D(CvArr dst, CvMat kernel) => Filter2D(dst, kernel, new CvPoint(-1, -1));
        public void Filter2D(CvArr dst, CvMat kernel, CvPoint anchor)
            => Into(dst, r => Cv2.Filter2D(Mat, r, dst.Mat.Depth(), kernel.Mat, Conv.Point(anchor), 0, Cv4.BorderTypes.Replicate));
        public void Flip(CvArr dst = null, FlipMode flipMode = FlipMode.X) => Cv.Flip(this, dst, flipMode);
        public void EqualizeHist(CvArr dst) => Into(dst, r => Cv2.EqualizeHist(Mat, r));
        public void CvtColor(CvArr dst, ColorConversion code) => Into(dst, r => Cv2.CvtColor(Mat, r, (Cv4.ColorConversionCodes)(int)code, dst.ElemChannels));
        public void Resize(CvArr dst, Interpolation interpolation = Interpolation.Linear)
            => Into(dst, r => Cv2.Resize(Mat, r, dst.GetSizeCv(), 0, 0, (Cv4.InterpolationFlags)((int)interpolation & 7)));
        internal Cv4.Size GetSizeCv() { var m = Mat; return new Cv4.Size(m.Cols, m.Rows); }
        public void WarpPerspective(CvArr dst, CvMat mapMatrix, Interpolation flags = Interpolation.Linear | Interpolation.FillOutliers)
            => WarpPerspective(dst, mapMatrix, flags, new CvScalar());
        public void WarpPerspective(CvArr dst, CvMat mapMatrix, Interpolation flags, CvScalar fillval)
            => Cv.Warp(this, dst, flags, fillval, (s, r, f, b, v) => Cv2.WarpPerspective(s, r, mapMatrix.Mat, dst.GetSizeCv(), f, b, v));
        public void MatchTemplate(CvArr templ, CvArr result, MatchTemplateMethod method)
            => Into(result, r => Cv2.MatchTemplate(Mat, templ.Mat, r, (Cv4.TemplateMatchModes)(int)method));
        public void Split(CvArr dst0, CvArr dst1, CvArr dst2, CvArr dst3) => Cv.Split(this, dst0, dst1, dst2, dst3);
        /// <summary>This array made of the given planes (null ones skipped)</summary>
        public void Merge(CvArr src0, CvArr src1, CvArr src2, CvArr src3)
        {
            var planes = new[] { src0, src1, src2, src3 }.Where(x => x != null).Select(x => x.Mat).ToArray();
            Into(this, r => Cv2.Merge(planes, r));
        }

        public int CountNonZero() => Cv2.CountNonZero(Mat);
        public CvScalar Sum() => Conv.Scalar(Cv2.Sum(Mat));
        public CvScalar Avg(CvArr mask = null) => Conv.Scalar(Cv2.Mean(Mat, In(mask)));
        public void AvgSdv(out CvScalar mean, out CvScalar stdDev, CvArr mask = null)
        {
            Cv2.MeanStdDev(Mat, out var m, out var s, In(mask));
            mean = Conv.Scalar(m); stdDev = Conv.Scalar(s);
        }
        public void MinMaxLoc(out double minVal, out double maxVal, CvArr mask = null)
            => MinMaxLoc(out minVal, out maxVal, out _, out _, mask);
        public void MinMaxLoc(out double minVal, out double maxVal, out CvPoint minLoc, out CvPoint maxLoc, CvArr mask = null)
        {
            Cv2.MinMaxLoc(Mat, out minVal, out maxVal, out var a, out var b, In(mask));
            minLoc = Conv.Point(a); maxLoc = Conv.Point(b);
        }

        /// <summary>A matrix header over the rectangle of this array (sharing its pixels)</summary>
        public CvMat GetSubRect(out CvMat submat, CvRect rect) => submat = new CvMat(new Cv4.Mat(Mat, Conv.Rect(rect)));
        public CvMat GetSubArr(out CvMat submat, CvRect rect) => GetSubRect(out submat, rect);
        /// <summary>The transposed array</summary>
        public CvMat T() => new CvMat(Mat.T().ToMat());

        // Drawing
        public void Line(CvPoint pt1, CvPoint pt2, CvScalar color, int thickness = 1, LineType lineType = LineType.Link8, int shift = 0)
            => Cv2.Line(Mat, Conv.Point(pt1), Conv.Point(pt2), S(color), thickness, Conv.Line(lineType), shift);
        public void DrawLine(CvPoint pt1, CvPoint pt2, CvScalar color, int thickness = 1, LineType lineType = LineType.Link8, int shift = 0)
            => Line(pt1, pt2, color, thickness, lineType, shift);
        public void Rectangle(CvPoint pt1, CvPoint pt2, CvScalar color, int thickness = 1, LineType lineType = LineType.Link8, int shift = 0)
            => Cv2.Rectangle(Mat, Conv.Point(pt1), Conv.Point(pt2), S(color), thickness, Conv.Line(lineType), shift);
        public void Rectangle(CvRect rect, CvScalar color, int thickness = 1, LineType lineType = LineType.Link8, int shift = 0)
            => Rectangle(rect.Location, new CvPoint(rect.X + rect.Width - 1, rect.Y + rect.Height - 1), color, thickness, lineType, shift);
        public void DrawRect(int x1, int y1, int x2, int y2, CvScalar color, int thickness = 1, LineType lineType = LineType.Link8, int shift = 0)
            => Rectangle(new CvPoint(x1, y1), new CvPoint(x2, y2), color, thickness, lineType, shift);
        public void DrawRect(CvRect rect, CvScalar color, int thickness = 1, LineType lineType = LineType.Link8, int shift = 0)
            => Rectangle(rect, color, thickness, lineType, shift);
        public void Circle(CvPoint center, int radius, CvScalar color, int thickness = 1, LineType lineType = LineType.Link8, int shift = 0)
            => Cv2.Circle(Mat, Conv.Point(center), radius, S(color), thickness, Conv.Line(lineType), shift);
        public void DrawCircle(CvPoint center, int radius, CvScalar color, int thickness = 1, LineType lineType = LineType.Link8, int shift = 0)
            => Circle(center, radius, color, thickness, lineType, shift);
        public void Ellipse(CvPoint center, CvSize axes, double angle, double startAngle, double endAngle, CvScalar color, int thickness = 1, LineType lineType = LineType.Link8, int shift = 0)
            => Cv2.Ellipse(Mat, Conv.Point(center), Conv.Size(axes), angle, startAngle, endAngle, S(color), thickness, Conv.Line(lineType), shift);
        public void DrawEllipse(CvPoint center, CvSize axes, double angle, double startAngle, double endAngle, CvScalar color, int thickness = 1, LineType lineType = LineType.Link8, int shift = 0)
            => Ellipse(center, axes, angle, startAngle, endAngle, color, thickness, lineType, shift);
        public void FillConvexPoly(CvPoint[] pts, CvScalar color, LineType lineType = LineType.Link8, int shift = 0)
            => Cv2.FillConvexPoly(Mat, pts.Select(Conv.Point), S(color), Conv.Line(lineType), shift);
        public void FillPoly(CvPoint[][] pts, CvScalar color, LineType lineType = LineType.Link8, int shift = 0)
            => Cv2.FillPoly(Mat, pts.Select(p => p.Select(Conv.Point)), S(color), Conv.Line(lineType), shift);
        public void DrawPolyLine(CvPoint[][] pts, bool isClosed, CvScalar color, int thickness = 1, LineType lineType = LineType.Link8, int shift = 0)
            => Cv2.Polylines(Mat, pts.Select(p => p.Select(Conv.Point)), isClosed, S(color), thickness, Conv.Line(lineType), shift);
        public void PolyLine(CvPoint[][] pts, bool isClosed, CvScalar color, int thickness = 1, LineType lineType = LineType.Link8, int shift = 0)
            => DrawPolyLine(pts, isClosed, color, thickness, lineType, shift);
        public void PutText(string text, CvPoint org, CvFont font, CvScalar color)
            => Cv2.PutText(Mat, text, Conv.Point(org), (Cv4.HersheyFonts)(int)font.FontFace, font.VScale, S(color), Math.Max(1, font.Thickness), Conv.Line(font.LineType));

        /// <summary>
        /// Draws a contour as cvDrawContours does: maxLevel 0 the contour alone, 1 also the ones after it at
        /// its level, 2 and more their holes and children down that many levels; a negative maxLevel draws
        /// the contour and its children down −maxLevel − 1 levels, not the ones after it. Holes (odd depths)
        /// take holeColor; a negative thickness fills.
        /// </summary>
        public void DrawContours(CvSeq<CvPoint> contour, CvScalar externalColor, CvScalar holeColor, int maxLevel, int thickness = 1, LineType lineType = LineType.Link8)
            => DrawContours(contour, externalColor, holeColor, maxLevel, thickness, lineType, new CvPoint());
        public void DrawContours(CvSeq<CvPoint> contour, CvScalar externalColor, CvScalar holeColor, int maxLevel, int thickness, LineType lineType, CvPoint offset)
        {
            if (contour == null) return;
            var list = new List<(CvSeq<CvPoint> seq, int depth)>();
            if (maxLevel < 0) { list.Add((contour, 0)); Children(contour.VNext, 1, -maxLevel - 1, list); }
            else {
                for (var c = contour; c != null; c = maxLevel >= 1 ? c.HNext : null) {
                    list.Add((c, 0));
                    Children(c.VNext, 1, maxLevel - 1, list);
                }
            }
            var m = Mat;
            foreach (var (seq, depth) in list) {
                var pts = new[] { seq.Items.Select(p => new Cv4.Point(p.X + offset.X, p.Y + offset.Y)).ToArray() };
                var color = S(depth % 2 == 0 ? externalColor : holeColor);
                if (thickness < 0) Cv2.FillPoly(m, pts, color, Conv.Line(lineType));
                else Cv2.Polylines(m, pts, true, color, thickness, Conv.Line(lineType));
            }
        }
        static void Children(CvSeq<CvPoint> first, int depth, int levels, List<(CvSeq<CvPoint>, int)> list)
        {
            if (levels <= 0) return;
            for (var c = first; c != null; c = c.HNext) { list.Add((c, depth)); Children(c.VNext, depth + 1, levels - 1, list); }
        }

        /// <summary>The contours of a binary image, linked as cvFindContours links them; returns their count</summary>
        public int FindContours(CvMemStorage storage, out CvSeq<CvPoint> firstContour, int headerSize = CvContour.SizeOf, ContourRetrieval mode = ContourRetrieval.List, ContourChain method = ContourChain.ApproxSimple)
            => FindContours(storage, out firstContour, headerSize, mode, method, new CvPoint());
        public int FindContours(CvMemStorage storage, out CvSeq<CvPoint> firstContour, int headerSize, ContourRetrieval mode, ContourChain method, CvPoint offset)
        {
            Cv2.FindContours(Mat, out var pts, out var hier, (Cv4.RetrievalModes)(int)mode, (Cv4.ContourApproximationModes)(int)method, Conv.Point(offset));
            var seqs = pts.Select(p => new CvSeq<CvPoint>(p.Select(Conv.Point).ToArray())).ToArray();
            for (int i = 0; i < seqs.Length; i++) {
                var h = hier[i];
                seqs[i].HNext = h.Next >= 0 ? seqs[h.Next] : null;
                seqs[i].HPrev = h.Previous >= 0 ? seqs[h.Previous] : null;
                seqs[i].VNext = h.Child >= 0 ? seqs[h.Child] : null;
                seqs[i].VPrev = h.Parent >= 0 ? seqs[h.Parent] : null;
            }
            firstContour = seqs.FirstOrDefault(s => s.VPrev == null && s.HPrev == null);
            return seqs.Length;
        }

        public CvSeq<CvLineSegmentPoint> HoughLines2(CvMemStorage storage, HoughLinesMethod method, double rho, double theta, int threshold, double param1 = 0, double param2 = 0)
        {
            if (method != HoughLinesMethod.Probabilistic) throw new NotSupportedException("HoughLines2 gives line segments for the probabilistic method only");
            var segs = Cv2.HoughLinesP(Mat, rho, theta, threshold, param1, param2);
            return new CvSeq<CvLineSegmentPoint>(segs.Select(s => new CvLineSegmentPoint(Conv.Point(s.P1), Conv.Point(s.P2))).ToArray());
        }

        public CvSeq<CvCircleSegment> HoughCircles(CvMemStorage storage, HoughCirclesMethod method, double dp, double minDist, double param1 = 100, double param2 = 100, int minRadius = 0, int maxRadius = 0)
        {
            var cs = Cv2.HoughCircles(Mat, Cv4.HoughModes.Gradient, dp, minDist, param1, param2, minRadius, maxRadius);
            return new CvSeq<CvCircleSegment>(cs.Select(c => new CvCircleSegment(new CvPoint2D32f(c.Center.X, c.Center.Y), c.Radius)).ToArray());
        }
    }
}
