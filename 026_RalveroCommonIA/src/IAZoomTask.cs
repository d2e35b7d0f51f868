/*
 * Resizes an image to a configured width and height with a chosen interpolation. The config stores
 * the source key, the width and height tags (default 800 by 600) and the interpolation (default
 * Cubic), and reports the tasks it reads from. The task resolves the tags to numbers and stores
 * the resized image under an empty name.
 */
using OpenCvSharp;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Ralvero.Common.IA
{
	using Interpolation = OpenCvSharp.Interpolation; // not Ralvero.Common's Interpolation class
	/// <summary>
	/// It type converter is CommentPropertyConverter, IATaskConfigBase object comment to property setting.
	/// </summary>
	[System.ComponentModel.TypeConverterAttribute(typeof(Ralvero.Common.UI.CommentPropertyConverter))]
	public class IAZoomTaskConfig : IATaskConfigBase
	{
		/// <summary>This proerty is used by IplImage.Cv.Resize()</summary>
		public string SrcImgKey { get; set; }
		/// <summary>This proerty is used by IplImage.Cv.Resize()</summary>
		public IAIntTag Width { get; set; }
		/// <summary>This proerty is used by IplImage.Cv.Resize()</summary>
		public IAIntTag Height { get; set; }
		/// <summary>This proerty is used by IplImage.Cv.Resize()</summary>
		public Interpolation Interpolation { get; set; }

		protected override bool ReadInner(Data.IniBase ini)
		{
			if (!base.ReadInner(ini)) return false;

			SrcImgKey = ini.GetValue("SrcImgKey", "");
			Width = ini.GetValue("Width", new IAIntTag(800));
			Height = ini.GetValue("Height", new IAIntTag(600));
			Interpolation = ini.GetValue("Interpolation", Interpolation.Cubic);

			return true;
		}

		protected override bool WriteInner(Data.IniBase ini, bool all)
		{
			if (!base.WriteInner(ini, all)) return false;

			ini.SetValue("SrcImgKey", SrcImgKey);
			ini.SetValue("Width", Width);
			ini.SetValue("Height", Height);
			ini.SetValue("Interpolation", Interpolation);

			return true;
		}

		public override void Validate()
		{
			// nop
		}

		public override IATaskBase CreateTask()
		{
			return new IAZoomTask();
		}

		public override List<string> UsedTaskKeys
		{
			get
			{
				var ret = base.UsedTaskKeys;
				ret.AddRange(UsedImageTaskKeys);

				// Width and height depend on another task only when their tag has a key. A fixed
				// number adds nothing here.
				if (Width.Key.Any()) ret.AddRange(Width.TaskKeys);
				if (Height.Key.Any()) ret.AddRange(Height.TaskKeys);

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

		[System.ComponentModel.Browsable(false)]
		public override string Name { get { return ResStr(1); } }
		static string ResStr(int no) { return Program.ResStr.Get(typeof(IAZoomTask).Name, no); }


		public override IATaskCategory Category { get { return IATaskCategory.ImageProcess; } }
	}

	public class IAZoomTask : IATaskBase
	{
		protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
		{
			var config = configBase as IAZoomTaskConfig;

			// The tags are resolved to ints at run time, so the size can come from an earlier
			// task's output.
			var dstImg = Action(GetImage(config.SrcImgKey), GetObject(config.Width), GetObject(config.Height), config.Interpolation);
			taskResult.Images.Add("", dstImg);
		}

		/// <param name="srcImg">8bit</param>
		public static IplImage Action(IplImage srcImg, int width, int height, Interpolation interpolation = Interpolation.Cubic)
		{
			// A missing source gives a null result instead of an exception.
			if (srcImg == null) return null;

			// Only the size changes: the output keeps the source depth and channel count. With the
			// defaults, a 1600 by 1200 three-channel image becomes 800 by 600 with three channels,
			// and the aspect ratio is not kept unless the tags match it.
			var dstImg = Cv.CreateImage(new CvSize(width, height), srcImg.Depth, srcImg.ElemChannels);
			srcImg.Resize(dstImg, interpolation);

			return dstImg;
		}
	}
}
