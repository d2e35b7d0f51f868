/*
 * Splits an image into three single-channel images and publishes them in the task result under
 * "R", "G" and "B". The config stores the source image key in the ini file. It reports that key's
 * tasks as dependencies through UsedImageTaskKeys, and these are also merged into UsedTaskKeys.
 * ActionInner fetches the image, calls the static Action and deconstructs the returned set into
 * its three images.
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
	public class IASplitTaskConfig : IATaskConfigBase
	{
		public string SrcImgKey { get; set; }

		protected override bool ReadInner(IniBase ini)
		{
if (!base.ReadInner(ini)) return false;
			SrcImgKey = ini.GetValue("SrcImgKey", "");

return true;
		}

		protected override bool WriteInner(IniBase ini, bool all)
		{
if (!base.WriteInner(ini, all)) return false;
			ini.SetValue("SrcImgKey", SrcImgKey);

return true;
		}

		public override void Validate()
		{
		}

		public override IATaskBase CreateTask()
		{
return new IASplitTask();
		}

		public override List<string> UsedTaskKeys
		{
			get
			{
var keys = base.UsedTaskKeys;
				// Merges the base keys, such as those referenced by the Enabled tag, with the
				// image source keys into one dependency list.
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
return keys;
			}
		}

		[Browsable(false)]
		public override string Name => ResStr(1);
/// <summary>
/// The display name is entry 1 of the "IASplitTask" section in the program's resource strings.
/// </summary>
static string ResStr(int no) => Program.ResStr.Get("IASplitTask", no);

public override IATaskCategory Category => IATaskCategory.ImageProcess;
	}

	public class IASplitTask : IATaskBase
	{
protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
		{
var config = configBase as IASplitTaskConfig;

var image = this.GetImage(config.SrcImgKey);

var outImg = Action(image);
IplImage outR, outG, outB;
			outImg.Deconstruct(out outR, out outG, out outB);

			taskResult.Images.Add("R", outR);
			taskResult.Images.Add("G", outG);
			taskResult.Images.Add("B", outB);
		}

		public static RgbSet<IplImage> Action(IplImage srcImg)
		{
IplImage b, g, r;
// A single-channel source has nothing to split, so each output is its own clone of it. This gives
// every result key a separate image.
if (srcImg.NChannels == 1)
			{
				b = srcImg.Clone();
				g = srcImg.Clone();
				r = srcImg.Clone();
			}
else
			{
				// Outputs keep the source size and depth, with one channel each.
				b = Cv.CreateImage(srcImg.Size, srcImg.Depth, 1);
				g = Cv.CreateImage(srcImg.Size, srcImg.Depth, 1);
				r = Cv.CreateImage(srcImg.Size, srcImg.Depth, 1);
				// Outputs are filled in argument order: the first source channel goes to r, the
				// second to g and the third to b. The fourth output is null, so any fourth channel
				// is not extracted.
				Cv.Split(srcImg, r, g, b, null);
			}

return new RgbSet<IplImage>(b, g, r);
		}



	}
}
