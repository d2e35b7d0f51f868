/*
 * Smooths an image with a Blur or Gaussian kernel whose width and height are set separately. The
 * config reads and writes the source image key, the two sizes (each defaulting to 3) and the type
 * (default Gaussian). It reports the source image and any task-bound sizes as dependencies. The
 * task resolves the sizes, rejects the other smoothing types, and stores the smoothed copy under
 * the empty key.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.ComponentModel;
using System.Drawing.Design;
using OpenCvSharp;
using OpenCvSharp.Extensions;
using IplImage = OpenCvSharp.IplImage;
using CvSize = OpenCvSharp.CvSize;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
namespace Ralvero.Common.IA {
	[TypeConverter(typeof(CommentPropertyConverter))]
	public class IASmooth2TaskConfig : IATaskConfigBase {
		public String SrcImgKey { get; set; }
		public IAIntTag XCount { get; set; }
		public IAIntTag YCount { get; set; }
		public SmoothType Type { get; set; }
		protected override Boolean ReadInner(IniBase ini) {
			if(!base.ReadInner(ini)) return false;
			SrcImgKey=ini.GetValue("SrcImgKey", "");
			XCount=ini.GetValue("XCount", new IAIntTag(3));
			YCount=ini.GetValue("YCount", new IAIntTag(3));
			Type=ini.GetValue("Type", SmoothType.Gaussian);
			return true;
		}
		protected override Boolean WriteInner(IniBase ini, Boolean all) {
			if(!base.WriteInner(ini, all)) return false;
			ini.SetValue("SrcImgKey", SrcImgKey);
			ini.SetValue("XCount", XCount);
			ini.SetValue("YCount", YCount);
			ini.SetValue("Type", Type);
			return true;
		}
		public override void Validate() {
			//何も制限しない。
		}
		public override IATaskBase CreateTask() {
			return new IASmooth2Task();
		}

		/// <summary>
		/// A size tag adds dependencies only when its Key is non-empty; a plain number adds none.
		/// </summary>
		public override List<string> UsedTaskKeys {
			get {
				var r = base.UsedTaskKeys;
				r.AddRange(this.UsedImageTaskKeys);
				if(XCount.Key.Any())
					r.AddRange(XCount.TaskKeys);
				if(YCount.Key.Any())
					r.AddRange(YCount.TaskKeys);
				return r;
			}
		}
		public override List<string> UsedImageTaskKeys {
			get {
				var r = base.UsedImageTaskKeys;
				r.AddRange(IAResult.KeyToTaskKeys(SrcImgKey));
				return r;
			}
		}
		[Browsable(false)]
		public override String Name { get { return ResStr(1); } }
		private static String ResStr(Int32 no) { return Program.ResStr.Get("IASmooth2Task", no); }

		public override IATaskCategory Category { get { return IATaskCategory.ImageProcess; } }
	}
	public class IASmooth2Task : IATaskBase {
		protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult) {
			var c = configBase as IASmooth2TaskConfig;
			var xCount = GetObject(c.XCount);
			var yCount = GetObject(c.YCount);
			// The type is checked before the source image is fetched, so an unsupported type fails
			// without reading any image.
			if(!c.Type.EqualsAny(SmoothType.Blur, SmoothType.Gaussian))
				throw Exceptions.Calc("Type not support");
			var srcImg = GetImage(c.SrcImgKey);
			// The empty key makes the smoothed image this task's main image.
			taskResult.Images.Add("", Action(srcImg, xCount, yCount, c.Type));
		}
		/// <summary>
		/// The result has the source's size, depth and channels. For Blur and Gaussian, xCount and
		/// yCount are the aperture width and height, so 5 and 3 give a 5×3 kernel.
		/// </summary>
		public static IplImage Action(IplImage srcImg, Int32 xCount, Int32 yCount, SmoothType type) {
			var resultImg = Cv.CreateImage(srcImg.Size, srcImg.Depth, srcImg.ElemChannels);
			Cv.Smooth(srcImg, resultImg, type, xCount, yCount);
			return resultImg;
		}
	}
}
