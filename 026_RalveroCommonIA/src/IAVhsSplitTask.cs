/*
 * Converts a BGR image to HSV and returns its hue, saturation and value planes as separate images.
 * The task stores them under the names H, S and V, and the static Action is also called by the VHS
 * matching task.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using OpenCvSharp;
using OpenCvSharp.CPlusPlus;
using System.Drawing;
using Ralvero.Common.Data;

namespace Ralvero.Common.IA
{
	/// <summary>
	/// It type converter is CommentPropertyConverter, IATaskConfigBase object comment to property setting.
	/// </summary>
	[TypeConverter(typeof(UI.CommentPropertyConverter))]
	public class IAVhsSplitTaskConfig : IATaskConfigBase
	{
		/// <summary>
		/// IplImage
		/// </summary>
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
			// nop
		}

		public override IATaskBase CreateTask()
		{
			return new IAVhsSplitTask();
		}

		public override List<string> UsedTaskKeys
		{
			get
			{
				var ret = base.UsedTaskKeys;
				ret.AddRange(UsedImageTaskKeys);

				return ret;
			}
		}

		public override List<string> UsedImageTaskKeys
		{
			get
			{
				var ret = base.UsedImageTaskKeys;
				ret.AddRange(IAResult.KeyToTaskKeys(SrcImgKey));

				return ret;
			}
		}

		[Browsable(false)]
		public override string Name { get { return ResStr(1); } }
		static string ResStr(int no) { return Program.ResStr.Get(typeof(IAVhsSplitTask).Name, no); }

		public override IATaskCategory Category { get { return IATaskCategory.ImageProcess; } }
	}

	public class IAVhsSplitTask : IATaskBase
	{
		protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
		{
			var config = configBase as IAVhsSplitTaskConfig;
			var dstImgs = Action(GetImage(config.SrcImgKey));

			// The three planes are new images, so the result that receives them owns them.
			taskResult.Images.Add("V", dstImgs.V);
			taskResult.Images.Add("H", dstImgs.H);
			taskResult.Images.Add("S", dstImgs.S);
		}

		public static HsvSet<IplImage> Action(IplImage srcImg)
		{
			// All buffers keep the source depth and size. The HSV buffer has three channels and
			// each plane has one.
			var imgHSV = Cv.CreateImage(srcImg.Size, srcImg.Depth, 3);
			var v = Cv.CreateImage(imgHSV.Size, imgHSV.Depth, 1);
			var h = Cv.CreateImage(imgHSV.Size, imgHSV.Depth, 1);
			var s = Cv.CreateImage(imgHSV.Size, imgHSV.Depth, 1);

			Cv.CvtColor(srcImg, imgHSV, ColorConversion.BgrToHsv);
			// After BgrToHsv the channels are ordered H, S, V, so they are split in that order.
			// The temporary HSV image is then disposed.
			Cv.Split(imgHSV, h, s, v, null);
			imgHSV.Dispose();

			// The constructor takes H, S, V in the same order as the defaults used elsewhere.
			return new HsvSet<IplImage>(h, s, v);
		}
	}
}
