/*
 * Turns an image a quarter turn, clockwise by default or counterclockwise when the config flag is
 * set, and stores the result under the empty key.
 */
using Ralvero.Common.Data;
using OpenCvSharp;

namespace Ralvero.Common.IA
{
    public class IARotate90Task : IATaskBase
    {
        protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
        {
            var config = configBase as IARotate90TaskConfig;
            var img = Action(GetImage(config.SrcImgKey), config.CounterClockWise);
            taskResult.Images.Add(string.Empty, img);
        }

        public static IplImage Action(IplImage srcImg, bool counterClockWise)
        {
            using (var dis = new DisposableManager())
            {
                var matImg = dis.Add(srcImg.T());
                // CvSize takes the width first, so a 640x480 source gets a 480x640 target to match
                // the transposed data.
                var img = new IplImage(new CvSize(srcImg.Height, srcImg.Width), srcImg.Depth, srcImg.NChannels);
                // Transposing and then flipping about the x axis turns the image counterclockwise;
                // flipping about the y axis turns it clockwise.
                matImg.Flip(img, counterClockWise ? FlipMode.X : FlipMode.Y);

                return img;
            }
        }
    }
}
