/*
 * Computes summary statistics for an image, optionally only over a mask, and publishes each value
 * as a named object in the task result. The config keeps a source key and an optional mask key,
 * and a blank mask key adds no dependency. Action builds a name-to-value dictionary. Temporary
 * images are registered with a DisposableManager and released in the finally block, so only plain
 * values leave the method.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using OpenCvSharp;
using System;
using System.Collections.Generic;
using System.ComponentModel;

namespace Ralvero.Common.IA
{
	[TypeConverter(typeof(CommentPropertyConverter))]
	public class IAStatisticsTaskConfig : IATaskConfigBase
	{
		public string SrcImgKey { get; set; }
		public string MaskImgKey { get; set; }

		protected override bool ReadInner(IniBase ini)
		{
if (!base.ReadInner(ini)) return false;
			SrcImgKey = ini.GetValue("SrcImgKey", "");
			MaskImgKey = ini.GetValue("MaskImgKey", "");

return true;
		}

		protected override bool WriteInner(IniBase ini, bool all)
		{
if (!base.WriteInner(ini, all)) return false;
			ini.SetValue("SrcImgKey", SrcImgKey);
			ini.SetValue("MaskImgKey", MaskImgKey);

return true;
		}

		public override void Validate()
		{
		}

		public override IATaskBase CreateTask()
		{
return new IAStatisticsTask();
		}

		public override List<string> UsedTaskKeys
		{
			get
			{
var keys = base.UsedTaskKeys;
				keys.AddRange(UsedImageTaskKeys);
return keys;
			}
		}

		public override List<string> UsedImageTaskKeys
		{
			get
			{
var keys = base.UsedImageTaskKeys;
				keys.AddRange(IAResult.KeyToTaskKeys(SrcImgKey));
// A blank mask key means the whole image is used, so it is not listed as a dependency.
if (!MaskImgKey.IsNullOrWhiteSpace())
				{
					keys.AddRange(IAResult.KeyToTaskKeys(MaskImgKey));
				}
return keys;
			}
		}

		[Browsable(false)]
		public override string Name => ResStr(1);
static string ResStr(int no) => Program.ResStr.Get("IAStatisticsTask", no);

public override IATaskCategory Category => IATaskCategory.ImageCalc;
	}

	public class IAStatisticsTask : IATaskBase
	{
protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
		{
var config = configBase as IAStatisticsTaskConfig;

var srcImg = this.GetImage(config.SrcImgKey);
IplImage maskImg = null;
if (!config.MaskImgKey.IsNullOrWhiteSpace())
			{
				maskImg = this.GetImage(config.MaskImgKey);
			}

var result = Action(srcImg, maskImg);
foreach (var kv in result)
			{
				taskResult.Objects.Add(kv.Key, kv.Value);
			}
		}

		public static Dictionary<string, object> Action(IplImage srcImg, IplImage maskImg)
		{
var disposeManager = new DisposableManager();
try
			{
// The mask must have exactly the source size, or the method throws before any image is allocated.
if (maskImg != null && srcImg.Size != maskImg.Size)
				{
throw new Exception("Mask Image Size Error");
				}
if (maskImg != null)
				{
// ANDing with the mask zeroes every pixel outside it. srcImg is then rebound to this masked copy,
// so all later measurements read the masked pixels.
var tmpImg = disposeManager.Add(Cv.CreateImage(srcImg.Size, srcImg.Depth, srcImg.ElemChannels));
					srcImg.And(maskImg, tmpImg);
					srcImg = tmpImg;
				}

var dict = new Dictionary<string, object>();
				dict.Add("Width", srcImg.Width);
				dict.Add("Height", srcImg.Height);
				// Integer division: a width of 641 gives CenterX 320.
				dict.Add("CenterX", srcImg.Width / 2);
				dict.Add("CenterY", srcImg.Height / 2);
				dict.Add("ElemDepth", srcImg.ElemDepth);
var count = 0;
// Count is the number of pixels under consideration: the whole image (640x480 gives 307200), or
// only the nonzero mask pixels.
if (maskImg == null)
				{
					count = srcImg.Width * srcImg.Height;
				}
else
				{
					count = maskImg.CountNonZero();
				}
				dict.Add("Count", count);

IplImage dstImg;
// Multi-channel images are reduced to one channel with IAGrayTask using GrayType.V before counting
// and measuring. That gray image is a temporary and is disposed in the finally block.
if (srcImg.NChannels == 1)
				{
					dstImg = srcImg;
				}
else
				{
					dstImg = disposeManager.Add(IAGrayTask.Action(srcImg, GrayType.V));
				}

// nz is counted over the whole image, but masked-out pixels were zeroed above and add nothing to
// it. With Count 100 and nz 70, ZeroCount is 30.
var nz = dstImg.CountNonZero();
				dict.Add("ZeroCount", count - nz);
				dict.Add("NonZeroCount", nz);

// Avg and Sdv are skipped on Linux, so consumers must cope with those keys being absent there.
// Only channel 0 of each scalar is published.
if (!Utils.IsLinux)
				{
CvScalar avg, sdv;
					dstImg.AvgSdv(out avg, out sdv, maskImg);
					dict.Add("Avg", avg[0]);
					dict.Add("Sdv", sdv[0]);
				}

double min, max;
				dstImg.MinMaxLoc(out min, out max, maskImg);
				dict.Add("Min", min);
				dict.Add("Max", max);
				// Midpoint and span of the value range: min 10 and max 250 give Center 130 and Dif
				// 240.
				dict.Add("Center", min + (max - min) / 2);
				dict.Add("Dif", max - min);

return dict;
			}
			finally
			{
				disposeManager.Dispose();
			}
		}

	}
}
