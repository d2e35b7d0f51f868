using OpenCvSharp;

namespace Ralvero.Common.IA
{
    /// <summary>
    /// Unsharp mask: the source plus K times its difference from a KernelCols × KernelRows box blur,
    /// that is (1 + K)·src − K·blur, saturated to the source's depth.
    /// </summary>
    public class IAUnsharpTask : IATaskBase
    {
        protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
        {
            var config = configBase as IAUnsharpTaskConfig;
            var srcImg = GetImage(config.SrcImgKey);
            taskResult.Images.Add("", Action(srcImg, GetObject(config.KernelCols), GetObject(config.KernelRows), GetObject(config.KernelK)));
        }

        public static IplImage Action(IplImage srcImg, int kernelCols, int kernelRows, double k)
        {
            using (var blurImg = IASmooth2Task.Action(srcImg, kernelCols, kernelRows, SmoothType.Blur))
            {
                var dstImg = Cv.CreateImage(srcImg.Size, srcImg.Depth, srcImg.ElemChannels);
                Cv.AddWeighted(srcImg, 1 + k, blurImg, -k, 0, dstImg);
                return dstImg;
            }
        }
    }
}
