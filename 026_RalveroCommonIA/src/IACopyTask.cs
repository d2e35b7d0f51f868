/*
 * Copies the source image into a new image of the same size, depth and channels, optionally
 * limited by a mask, and stores it under the empty result key.
 */
using Ralvero.Common.Data;
using OpenCvSharp;

namespace Ralvero.Common.IA
{
	public class IACopyTask : IATaskBase
	{

		protected override void ActionInner (IATaskConfigBase configBase,
		                                     IATaskResult taskResult)
		{
			var config = configBase as IACopyTaskConfig;

			//◆入力画像取得
			IplImage srcImg = GetImage (config.SrcImgKey);
			// A blank mask key passes null to Copy, which then copies every pixel.
			IplImage maskImg = config.MaskImgKey.IsNullOrWhiteSpace () ? null : GetImage (config.MaskImgKey);
			//◆複製

			IplImage resultImg = Cv.CreateImage (srcImg.Size, srcImg.Depth, srcImg.ElemChannels);

			srcImg.Copy (resultImg, maskImg);

			//◆生成されたデータをリザルトにセット
			taskResult.Images.Add ("", resultImg);
		}
		
		
	}
}
