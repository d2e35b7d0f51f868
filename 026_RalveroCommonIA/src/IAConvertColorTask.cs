/*
 * Converts a source image to another colour space in a new image with the configured channel
 * count, at the source's size and depth, and stores it under the empty result key; DestChCount
 * must suit the conversion code.
 */
using Ralvero.Common.Data;
using OpenCvSharp;

namespace Ralvero.Common.IA
{
	public class IAConvertColorTask : IATaskBase
	{

		protected override void ActionInner (IATaskConfigBase configBase,
		                                     IATaskResult taskResult)
		{
			var config = configBase as IAConvertColorTaskConfig;

			var resultImg = Action (GetImage (config.SrcImgKey), config.DestChCount, config.Code);
			taskResult.Images.Add ("", resultImg);
		}

		public static IplImage Action (IplImage srcImg, int destChCount, ColorConversion code) {
			var img = Cv.CreateImage (srcImg.Size, srcImg.Depth, destChCount);
			Cv.CvtColor (srcImg, img, code);
			return img;
		}
		
		
	}
}
