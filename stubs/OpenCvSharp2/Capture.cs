// Stand-in for OpenCvSharp 2 (no registry serves it): camera and video capture (CvCapture of the C API,
// VideoCapture and Mat of its C++ API), and histograms, handing on to OpenCvSharp4.
extern alias cv4;
using System;
using Cv4 = cv4::OpenCvSharp;

namespace OpenCvSharp
{
    public class CvCapture : DisposableCvObject
    {
        internal readonly Cv4.VideoCapture Capture;
        internal CvCapture(Cv4.VideoCapture capture) { Capture = capture; }
        /// <summary>The next frame, or null when none comes</summary>
        public IplImage QueryFrame()
        {
            var m = new Cv4.Mat();
            return Capture.Read(m) && !m.Empty() ? new IplImage(m) : null;
        }
        protected override void DisposeManaged() { Capture.Dispose(); }
    }

    /// <summary>A one-dimensional histogram with uniform bins (Bins holds one count a bin)</summary>
    public class CvHistogram : DisposableCvObject
    {
        internal readonly int[] Sizes;
        internal readonly float[][] Ranges;
        public CvArr Bins { get; }
        public CvHistogram(int[] dims, HistogramFormat type, float[][] ranges) : this(dims, type, ranges, true) { }
        public CvHistogram(int[] dims, HistogramFormat type, float[][] ranges, bool uniform)
        {
            Sizes = dims; Ranges = ranges;
            Bins = new CvMat(dims[0], 1, MatrixType.F32C1);
        }
        protected override void DisposeManaged() { Bins.Dispose(); }
    }
}

namespace OpenCvSharp.CPlusPlus
{
    /// <summary>OpenCvSharp 2's C++ Mat, as far as a captured frame goes</summary>
    public class Mat : IDisposable
    {
        internal readonly Cv4.Mat Inner = new Cv4.Mat();
        /// <summary>An IplImage of the frame (copied, or sharing its pixels when copyData is false)</summary>
        public IplImage ToIplImage(bool copyData = true) => new IplImage(copyData ? Inner.Clone() : Inner);
        public bool Empty() => Inner.Empty();
        public void Dispose() => Inner.Dispose();
    }

    public class VideoCapture : IDisposable
    {
        readonly Cv4.VideoCapture Inner;
        public VideoCapture(string fileName) { Inner = new Cv4.VideoCapture(fileName); }
        public bool IsOpened() => Inner.IsOpened();
        public int FrameCount => Inner.FrameCount;
        public double Fps => Inner.Fps;
        public int PosFrames { get => Inner.PosFrames; set => Inner.PosFrames = value; }
        public double PosMsec { get => Inner.PosMsec; set => Inner.PosMsec = (int)value; }
        public bool Read(Mat image) => Inner.Read(image.Inner);
        public void Dispose() => Inner.Dispose();
    }
}
