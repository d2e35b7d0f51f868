/*
 * Mirrors an image upside down, left to right, or both. ActionInner resolves the source image and
 * two flags, passes them to the static Action and stores its output under the empty key. Action
 * always allocates a new image with the source's size, depth and channels.
 */
using OpenCvSharp;

namespace Ralvero.Common.IA
{
    public class IAReverseTask : IATaskBase
    {
        protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
        {
            var config = configBase as IAReverseTaskConfig;
            var srcImg = GetImage(config.SrcImgKey);
            var reverseV = GetObject(config.ReverseV);
            var reverseH = GetObject(config.ReverseH);
            var img = Action(srcImg, reverseV, reverseH);
            taskResult.Images.Add(string.Empty, img);
        }

        public static IplImage Action(IplImage srcImg, bool reverseV, bool reverseH)
        {
            IplImage dstImg = Cv.CreateImage(srcImg.Size, srcImg.Depth, srcImg.ElemChannels);
            // This case is checked first because each single-flag branch returns early. Flipping
            // about both axes turns the image by 180 degrees.
            if (reverseV && reverseH)
            {
                Cv.Flip(srcImg, dstImg, FlipMode.XY);
                return dstImg;
            }

            if (reverseV)
            {
                Cv.Flip(srcImg, dstImg, FlipMode.X);
                return dstImg;
            }

            if (reverseH)
            {
                Cv.Flip(srcImg, dstImg, FlipMode.Y);
                return dstImg;
            }

            Cv.Copy(srcImg, dstImg);
            return dstImg;
        }
    }
}
