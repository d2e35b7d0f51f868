/*
 * Holds the settings of a single smoothing task and creates an IASmoothTask to run them. It reads
 * and writes the source image key, aperture count, smoothing type, iteration count and the two
 * sigma values. Defaults are Median with a count of 3, one iteration, and both sigmas at 20. It
 * reports the source image as a dependency, plus each numeric tag that refers to another task's
 * result.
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
	public class IASmoothTaskConfig : IATaskConfigBase {
		public String SrcImgKey { get; set; }
		/// <summary>
		/// Defaults to 3 when the ini has no value.
		/// </summary>
		public IAIntTag Count { get; set; }
		public SmoothType Type { get; set; }
		public IAIntTag Iteration { get; set; }//テキトー
		/// <summary>
		/// SigmaColor and SigmaSpace both default to 20 when they are absent from the ini.
		/// </summary>
		public IADoubleTag SigmaColor { get; set; }
		public IADoubleTag SigmaSpace { get; set; }
		protected override Boolean ReadInner(IniBase ini) {
			if(!base.ReadInner(ini)) return false;
			SrcImgKey=ini.GetValue("SrcImgKey", "");
			Count=ini.GetValue("Count", new IAIntTag(3));
			Type=ini.GetValue("Type", SmoothType.Median);
			Iteration=ini.GetValue("Iteration", new IAIntTag(1));
			SigmaColor=ini.GetValue("SigmaColor", new IADoubleTag(20));
			SigmaSpace=ini.GetValue("SigmaSpace", new IADoubleTag(20));
			return true;
		}
		protected override Boolean WriteInner(IniBase ini, Boolean all) {
			if(!base.WriteInner(ini, all)) return false;
			ini.SetValue("SrcImgKey", SrcImgKey);
			ini.SetValue("Count", Count);
			ini.SetValue("Type", Type);
			ini.SetValue("Iteration", Iteration);
			ini.SetValue("SigmaColor", SigmaColor);
			ini.SetValue("SigmaSpace", SigmaSpace);
			return true;
		}
		public override void Validate() {
			//何も制限しない。
		}
		public override IATaskBase CreateTask() {
			return new IASmoothTask();
		}

		/// <summary>
		/// Each tag adds its task keys only when its Key is non-empty, so fixed numbers create no
		/// dependencies. The image dependency is always included.
		/// </summary>
		public override List<string> UsedTaskKeys {
			get {
				var r = base.UsedTaskKeys;
				r.AddRange(this.UsedImageTaskKeys);
				if(Count.Key.Any())
					r.AddRange(Count.TaskKeys);
				if(Iteration.Key.Any())
					r.AddRange(Iteration.TaskKeys);
				if(SigmaColor.Key.Any())
					r.AddRange(SigmaColor.TaskKeys);
				if(SigmaSpace.Key.Any())
					r.AddRange(SigmaSpace.TaskKeys);
				return r;
			}
		}
		public override List<string> UsedImageTaskKeys {
			get {
				var r = base.UsedImageTaskKeys;
				// The task keys are derived from SrcImgKey by IAResult.KeyToTaskKeys.
				r.AddRange(IAResult.KeyToTaskKeys(SrcImgKey));
				return r;
			}
		}
		[Browsable(false)]
		public override String Name { get { return ResStr(1); } }
		private static String ResStr(Int32 no) { return Program.ResStr.Get("IASmoothTask", no); }

		public override IATaskCategory Category { get { return IATaskCategory.ImageProcess; } }
	}
}
