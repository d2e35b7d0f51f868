/*
 * Smooths an image with OpenCV's Cv.Smooth and can repeat the filter several times. ActionInner
 * resolves the kernel size, pass count and both sigmas through the task's tag lookup, fetches the
 * source image, and stores the output under an empty image key. The shorter Action overloads fill
 * in defaults: one pass, and 20 for both sigmas.
 */
using System;
using System.Linq;
using OpenCvSharp;

namespace Ralvero.Common.IA
{
	public class IASmoothTask : IATaskBase
	{
protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
		{
var config = configBase as IASmoothTaskConfig;

			var count = this.GetObject(config.Count);
			var iteration = this.GetObject(config.Iteration);
			var sigmaColor = this.GetObject(config.SigmaColor);
			var sigmaSpace = this.GetObject(config.SigmaSpace);
			var srcImg = this.GetImage(config.SrcImgKey);

			taskResult.Images.Add("", Action(srcImg, count, config.Type, iteration, sigmaColor, sigmaSpace));
		}
public static IplImage Action(IplImage srcImg, int count, SmoothType type)
		{
return Action(srcImg, count, type, 1);
		}

		public static IplImage Action(IplImage srcImg, int count, SmoothType type, int iteration)
		{
return Action(srcImg, count, type, iteration, 20, 20);
		}

		public static IplImage Action(IplImage srcImg, int count, SmoothType type, int iteration, double sigmaColor, double sigmaSpace)
		{
// A single pass writes straight into a new image of the same size, depth and channel count, so
// srcImg is never changed.
if (iteration == 1)
			{
var destImg = Cv.CreateImage(srcImg.Size, srcImg.Depth, srcImg.ElemChannels);
				SmoothCore(srcImg, destImg, type, count, sigmaColor, sigmaSpace);
return destImg;
			}
			else if (iteration > 1)
			{
// Ping-pong buffers: each pass reads tmpImg1 and writes tmpImg2, then the swap makes tmpImg1 the
// newest output. With iteration 3 there are three passes, and afterwards tmpImg2 holds only a
// stale buffer, which is disposed. The clone keeps the caller's srcImg untouched.
var tmpImg1 = srcImg.Clone();
var tmpImg2 = Cv.CreateImage(srcImg.Size, srcImg.Depth, srcImg.ElemChannels);
for (var i = 0; i < iteration; i++)
				{
					SmoothCore(tmpImg1, tmpImg2, type, count, sigmaColor, sigmaSpace);
					Utils.Swap(ref tmpImg1, ref tmpImg2);
				}
				tmpImg2.Dispose();
return tmpImg1;
			}
			else
			{
// A zero or negative iteration applies no filter and returns a copy of the input.
return srcImg.Clone();
			}
		}

		private static void SmoothCore(IplImage srcImg, IplImage destImg, SmoothType type, int count, double sigmaColor, double sigmaSpace)
		{
// Only Bilateral gets the sigma values, with count as both size arguments; every other type gets
// only count.
if (type == SmoothType.Bilateral)
			{
				Cv.Smooth(srcImg, destImg, type, count, count, sigmaColor, sigmaSpace);
			}
			else if (type == SmoothType.Median)
			{
				Cv.Smooth(srcImg, destImg, type, count);
			}
			else
			{
				Cv.Smooth(srcImg, destImg, type, count);
			}
		}


	}
}
