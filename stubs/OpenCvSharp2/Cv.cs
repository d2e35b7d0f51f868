// Stand-in for OpenCvSharp 2 (no registry serves it): the static functions of its C API (Cv.*) that
// Ralvero.Common.IA calls, each handing on to OpenCvSharp4's Cv2.
extern alias cv4;
using System;
using System.Collections.Generic;
using System.Linq;
using Cv4 = cv4::OpenCvSharp;
using Cv2 = cv4::OpenCvSharp.Cv2;

namespace OpenCvSharp
{
    public static class Cv
    {
        public static IplImage CreateImage(CvSize size, BitDepth depth, int channels) => new IplImage(size, depth, channels);
        public static CvMat CreateMat(int rows, int cols, MatrixType type) => new CvMat(rows, cols, type);
        public static CvMemStorage CreateMemStorage() => new CvMemStorage();
        public static CvMemStorage CreateMemStorage(int blockSize) => new CvMemStorage(blockSize);

        /// <summary>The camera of that index, or null when it cannot be opened</summary>
        public static CvCapture CreateCameraCapture(int index)
        {
            var c = new Cv4.VideoCapture(index);
            if (c.IsOpened()) return new CvCapture(c);
            c.Dispose();
            return null;
        }
        public static int SetCaptureProperty(CvCapture capture, CaptureProperty property, double value) => capture.Capture.Set((Cv4.VideoCaptureProperties)(int)property, value) ? 1 : 0;
        public static void ReleaseCapture(CvCapture capture) => capture?.Dispose();
        public static void ReleaseCapture(ref CvCapture capture) { capture?.Dispose(); capture = null; }

        public static double Threshold(CvArr src, CvArr dst, double threshold, double maxValue, ThresholdType type) => src.Threshold(dst, threshold, maxValue, type);
        public static void Copy(CvArr src, CvArr dst, CvArr mask = null) => src.Copy(dst, mask);
        public static void CvtColor(CvArr src, CvArr dst, ColorConversion code) => src.CvtColor(dst, code);
        public static void Resize(CvArr src, CvArr dst, Interpolation interpolation = Interpolation.Linear) => src.Resize(dst, interpolation);
        public static void AddWeighted(CvArr src1, double alpha, CvArr src2, double beta, double gamma, CvArr dst) => src1.AddWeighted(alpha, src2, beta, gamma, dst);
        public static void ConvertScaleAbs(CvArr src, CvArr dst, double scale = 1, double shift = 0) => src.ConvertScaleAbs(dst, scale, shift);
        public static void Canny(CvArr image, CvArr edges, double threshold1, double threshold2, ApertureSize apertureSize = ApertureSize.Size3) => image.Canny(edges, threshold1, threshold2, apertureSize);
        public static void SetReal1D(CvArr arr, int idx0, double value) { var m = arr.Mat; Elem.Set(m, idx0 / m.Cols, idx0 % m.Cols, 0, value); }
        public static void SetReal2D(CvArr arr, int idx0, int idx1, double value) => arr.SetReal2D(idx0, idx1, value);

        /// <summary>Each channel of src into the non-null planes, in order</summary>
        public static void Split(CvArr src, CvArr dst0, CvArr dst1, CvArr dst2, CvArr dst3)
        {
            var planes = Cv2.Split(src.Mat);
            var dsts = new[] { dst0, dst1, dst2, dst3 };
            for (int i = 0; i < planes.Length; i++) {
                if (i < dsts.Length && dsts[i] != null) CvArr.Put(planes[i], dsts[i]);
                planes[i].Dispose();
            }
        }

        public static void Flip(CvArr src, CvArr dst = null, FlipMode flipMode = FlipMode.X)
            => CvArr.Into(dst ?? src, r => Cv2.Flip(src.Mat, r, (Cv4.FlipMode)(int)flipMode));

        /// <summary>cvSmooth: the blurs with size1 × size2 (size2 0: the same as size1); bilateral takes the sigmas</summary>
        public static void Smooth(CvArr src, CvArr dst, SmoothType type = SmoothType.Gaussian, int size1 = 3, int size2 = 0, double sigma1 = 0, double sigma2 = 0)
        {
            var ksize = new Cv4.Size(size1, size2 == 0 ? size1 : size2);
            CvArr.Into(dst, r => {
                switch (type) {
                    case SmoothType.BlurNoScale: Cv2.BoxFilter(src.Mat, r, dst.Mat.Depth() == 0 && src.Mat.Depth() == 0 ? Cv4.MatType.CV_32F : dst.Mat.Depth(), ksize, new Cv4.Point(-1, -1), false, Cv4.BorderTypes.Replicate); break;
                    case SmoothType.Blur: Cv2.Blur(src.Mat, r, ksize, new Cv4.Point(-1, -1), Cv4.BorderTypes.Replicate); break;
                    case SmoothType.Gaussian: Cv2.GaussianBlur(src.Mat, r, ksize, sigma1, sigma2, Cv4.BorderTypes.Replicate); break;
                    case SmoothType.Median: Cv2.MedianBlur(src.Mat, r, size1); break;
                    default: Cv2.BilateralFilter(src.Mat, r, size1, sigma1, sigma2); break;
                }
            });
        }

        public static IplConvKernel CreateStructuringElementEx(int cols, int rows, int anchorX, int anchorY, ElementShape shape, int[] values = null)
            => new IplConvKernel(cols, rows, anchorX, anchorY, shape, values);

        static Cv4.Mat Kernel(IplConvKernel element) => element?.Kernel ?? Cv2.GetStructuringElement(Cv4.MorphShapes.Rect, new Cv4.Size(3, 3));
        static Cv4.Point Anchor(IplConvKernel element) => element?.Anchor ?? new Cv4.Point(-1, -1);

        public static void Erode(CvArr src, CvArr dst, IplConvKernel element = null, int iterations = 1)
            => CvArr.Into(dst, r => Cv2.Erode(src.Mat, r, Kernel(element), Anchor(element), iterations, Cv4.BorderTypes.Constant, Cv2.MorphologyDefaultBorderValue()));
        public static void Dilate(CvArr src, CvArr dst, IplConvKernel element = null, int iterations = 1)
            => CvArr.Into(dst, r => Cv2.Dilate(src.Mat, r, Kernel(element), Anchor(element), iterations, Cv4.BorderTypes.Constant, Cv2.MorphologyDefaultBorderValue()));
        public static void MorphologyEx(CvArr src, CvArr dst, CvArr temp, IplConvKernel element, MorphologyOperation operation, int iterations = 1)
            => CvArr.Into(dst, r => Cv2.MorphologyEx(src.Mat, r, (Cv4.MorphTypes)(int)operation, Kernel(element), Anchor(element), iterations, Cv4.BorderTypes.Constant, Cv2.MorphologyDefaultBorderValue()));

        internal delegate void WarpOp(Cv4.Mat src, Cv4.Mat dst, Cv4.InterpolationFlags flags, Cv4.BorderTypes border, Cv4.Scalar value);
        /// <summary>A warp with the C API's flags: FillOutliers fills what maps outside the source with fillval, else dst keeps those pixels</summary>
        internal static void Warp(CvArr src, CvArr dst, Interpolation flags, CvScalar fillval, WarpOp op)
        {
            var f = (Cv4.InterpolationFlags)((int)flags & 7) | (((int)flags & 16) != 0 ? Cv4.InterpolationFlags.WarpInverseMap : 0);
            var fill = ((int)flags & 8) != 0;
            var d = dst.Mat;
            using (var r = fill ? new Cv4.Mat() : d.Clone()) {
                op(src.Mat, r, f, fill ? Cv4.BorderTypes.Constant : Cv4.BorderTypes.Transparent, Conv.Scalar(fillval));
                CvArr.Put(r, dst);
            }
        }
        public static void WarpAffine(CvArr src, CvArr dst, CvMat mapMatrix, Interpolation flags = Interpolation.Linear | Interpolation.FillOutliers)
            => WarpAffine(src, dst, mapMatrix, flags, new CvScalar());
        public static void WarpAffine(CvArr src, CvArr dst, CvMat mapMatrix, Interpolation flags, CvScalar fillval)
            => Warp(src, dst, flags, fillval, (s, r, f, b, v) => Cv2.WarpAffine(s, r, mapMatrix.Mat, dst.GetSizeCv(), f, b, v));
        public static void WarpPerspective(CvArr src, CvArr dst, CvMat mapMatrix, Interpolation flags = Interpolation.Linear | Interpolation.FillOutliers)
            => src.WarpPerspective(dst, mapMatrix, flags);

        public static CvMat _2DRotationMatrix(CvPoint2D32f center, double angle, double scale, out CvMat mapMatrix)
            => mapMatrix = new CvMat(Cv2.GetRotationMatrix2D(Conv.Point(center), angle, scale));
        public static CvMat GetAffineTransform(CvPoint2D32f[] src, CvPoint2D32f[] dst)
            => new CvMat(Cv2.GetAffineTransform(src.Select(Conv.Point), dst.Select(Conv.Point)));
        public static CvMat GetPerspectiveTransform(CvPoint2D32f[] src, CvPoint2D32f[] dst)
            => new CvMat(Cv2.GetPerspectiveTransform(src.Select(Conv.Point), dst.Select(Conv.Point)));

        public static void LinearPolar(CvArr src, CvArr dst, CvPoint2D32f center, double maxRadius, Interpolation flags = Interpolation.Linear | Interpolation.FillOutliers)
            => CvArr.Into(dst, r => Cv2.WarpPolar(src.Mat, r, dst.GetSizeCv(), Conv.Point(center), maxRadius,
                (Cv4.InterpolationFlags)((int)flags & 7) | (((int)flags & 8) != 0 ? Cv4.InterpolationFlags.WarpFillOutliers : 0) | (((int)flags & 16) != 0 ? Cv4.InterpolationFlags.WarpInverseMap : 0),
                Cv4.WarpPolarMode.Linear));

        public static void Undistort2(CvArr src, CvArr dst, CvMat intrinsicMatrix, CvMat distortionCoeffs)
            => CvArr.Into(dst, r => Cv2.Undistort(src.Mat, r, intrinsicMatrix.Mat, distortionCoeffs.Mat));

        /// <summary>A new image header over the array's pixels (an IplImage of a CvMat)</summary>
        public static IplImage GetImage(CvArr arr) => new IplImage(arr.Mat);

        /// <summary>The histogram of one 8-bit or float plane (the first image), added to the bins when accumulate is set</summary>
        public static void CalcHist(IplImage image, CvHistogram hist, bool accumulate = false, CvArr mask = null) => CalcHist(new[] { image }, hist, accumulate, mask);
        public static void CalcHist(IplImage[] images, CvHistogram hist, bool accumulate = false, CvArr mask = null)
        {
            using (var r = new Cv4.Mat()) {
                Cv2.CalcHist(new[] { images[0].Mat }, new[] { 0 }, mask?.Mat, r, 1, hist.Sizes, new[] { new Cv4.Rangef(hist.Ranges[0][0], hist.Ranges[0][1]) });
                if (accumulate) Cv2.Add(r, hist.Bins.Full, r);
                r.CopyTo(hist.Bins.Full);
            }
        }

        public static void Moments(CvArr arr, out CvMoments moments, bool binary = false)
        {
            var m = Cv2.Moments(arr.Mat, binary);
            moments = new CvMoments {
                M00 = m.M00, M10 = m.M10, M01 = m.M01, M20 = m.M20, M11 = m.M11, M02 = m.M02, M30 = m.M30, M21 = m.M21, M12 = m.M12, M03 = m.M03,
                Mu20 = m.Mu20, Mu11 = m.Mu11, Mu02 = m.Mu02, Mu30 = m.Mu30, Mu21 = m.Mu21, Mu12 = m.Mu12, Mu03 = m.Mu03,
            };
        }
        public static double GetSpatialMoment(CvMoments moments, int xOrder, int yOrder)
        {
            switch (xOrder * 10 + yOrder) {
                case 0: return moments.M00;
                case 10: return moments.M10;
                case 1: return moments.M01;
                case 20: return moments.M20;
                case 11: return moments.M11;
                case 2: return moments.M02;
                case 30: return moments.M30;
                case 21: return moments.M21;
                case 12: return moments.M12;
                case 3: return moments.M03;
                default: throw new ArgumentOutOfRangeException(nameof(xOrder));
            }
        }

        public static CvBox2D FitEllipse2(CvSeq<CvPoint> points) => Conv.Box(Cv2.FitEllipse(points.Pts()));
        public static CvBox2D FitEllipse2(CvArr points) => Conv.Box(Cv2.FitEllipse(points.Mat));
    }
}

namespace OpenCvSharp.CPlusPlus
{
    /// <summary>OpenCvSharp 2's C++ API namespace; the files that import it call only the C API</summary>
    internal static class CPlusPlusNamespace { }
}
