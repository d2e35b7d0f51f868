// Stand-in for OpenCvSharp 2 (no registry serves it): the enums of its C API, with the values of the
// C API's constants, so that they pass on to OpenCvSharp4 unchanged.
using System;

namespace OpenCvSharp
{
    public enum BitDepth : uint { U1 = 1, U8 = 8, U16 = 16, F32 = 32, F64 = 64, S8 = 0x80000008, S16 = 0x80000010, S32 = 0x80000020 }

    [Flags]
    public enum Interpolation { NearestNeighbor = 0, Linear = 1, Cubic = 2, Area = 3, Lanczos4 = 4, FillOutliers = 8, InverseMap = 16 }

    public enum LineType { Link4 = 4, Link8 = 8, AntiAlias = 16 }

    public enum SmoothType { BlurNoScale = 0, Blur = 1, Gaussian = 2, Median = 3, Bilateral = 4 }

    [Flags]
    public enum ThresholdType { Binary = 0, BinaryInv = 1, Truncate = 2, ToZero = 3, ToZeroInv = 4, Mask = 7, Otsu = 8 }

    public enum AdaptiveThresholdType { MeanC = 0, GaussianC = 1 }

    public enum MorphologyOperation { Erode = 0, Dilate = 1, Open = 2, Close = 3, Gradient = 4, TopHat = 5, BlackHat = 6 }

    public enum ElementShape { Rect = 0, Cross = 1, Ellipse = 2, Custom = 100 }

    public enum MatchTemplateMethod { SqDiff = 0, SqDiffNormed = 1, CCorr = 2, CCorrNormed = 3, CCoeff = 4, CCoeffNormed = 5 }

    public enum ContourRetrieval { External = 0, List = 1, CComp = 2, Tree = 3 }

    public enum ContourChain { Code = 0, ApproxNone = 1, ApproxSimple = 2, ApproxTC89L1 = 3, ApproxTC89KCOS = 4 }

    public enum ApertureSize { Scharr = -1, Size1 = 1, Size3 = 3, Size5 = 5, Size7 = 7 }

    public enum FlipMode { X = 0, Y = 1, XY = -1 }

    public enum FontFace { HersheySimplex = 0, HersheyPlain = 1, HersheyDuplex = 2, HersheyComplex = 3, HersheyTriplex = 4, HersheyComplexSmall = 5, HersheyScriptSimplex = 6, HersheyScriptComplex = 7, Italic = 16 }

    public enum HistogramFormat { Array = 0, Sparse = 1 }

    public enum HoughCirclesMethod { Gradient = 3 }

    public enum HoughLinesMethod { Standard = 0, Probabilistic = 1, MultiScale = 2 }

    public enum MatrixType { U8C1 = 0, U8C3 = 16, S16C1 = 3, S32C1 = 4, F32C1 = 5, F32C2 = 13, F64C1 = 6 }

    public enum CaptureProperty { FrameWidth = 3, FrameHeight = 4, Fps = 5, Brightness = 10, Contrast = 11, Saturation = 12, Hue = 13, Gain = 14, Exposure = 15, PosFrames = 1, FrameCount = 7 }

    public enum ColorConversion
    {
        BgrToBgra = 0, BgraToBgr = 1, BgrToGray = 6, GrayToBgr = 8, Gray2Bgr = 8, GrayToBgra = 9, Gray2Bgra = 9, BgraToGray = 10,
        BgrToXyz = 32, XyzToBgr = 34, BgrToYCrCb = 36, YCrCbToBgr = 38, BgrToHsv = 40, HsvToBgr = 54,
    }
}
