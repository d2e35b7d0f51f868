/*
 * Maps pixel values linearly, with the two source and two destination values each resolved from a
 * tag. ActionInner runs the static Action through IAParallelTask with the configured count, giving
 * each piece its own depth as the target depth. It stores the result under the empty key.
 */
using Ralvero.Common.Data;
using OpenCvSharp;
using System;

namespace Ralvero.Common.IA
{
    public class IAScalingTask : IATaskBase
    {
        protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
        {
            var config = configBase as IAScalingTaskConfig;
            var srcImg = GetImage(config.SrcImgKey);
            var srcValue1 = GetObject(config.SrcValue1);
            var srcValue2 = GetObject(config.SrcValue2);
            var destValue1 = GetObject(config.DestValue1);
            var destValue2 = GetObject(config.DestValue2);
            var img = IAParallelTask.Action(srcImg, config.ParallelCount, subImg => Action(subImg, srcValue1, srcValue2, destValue1, destValue2, subImg.Depth));
            taskResult.Images.Add(string.Empty, img);
        }

        /// <summary>
        /// スケーリング
        /// </summary>
        public static IplImage Action(IplImage srcImg, double srcValue1, double srcValue2, double destValue1, double destValue2, BitDepth destDepth)
        {
            // The coefficients are built from the pairs (srcValue1, destValue1) and (srcValue2,
            // destValue2).
            var coe = new FirstOrderCoe(srcValue1, destValue1, srcValue2, destValue2);
            var image = new IplImage(srcImg.Size, destDepth, srcImg.NChannels);
            // ConvertScale writes v*A + B for each pixel and saturates at integer depths. For
            // example, with A = 2 and B = 10, a value of 50 becomes 110.
            srcImg.ConvertScale(image, (double)coe.A, (double)coe.B);

            return image;
        }
    }
}
