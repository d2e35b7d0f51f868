/*
 * Configures contour statistics: SrcImgKey names the image and ContourKey names the contours, each
 * stored under its own name. UsedImageTaskKeys reports the tasks behind the image. UsedTaskKeys
 * adds those plus the contour tasks, so in the dot graph the image edge is black and the contour
 * edge light gray. CreateTask returns IAContourStatisticsTask.
 */
using System.Collections.Generic;
using Ralvero.Common.UI;
using System.ComponentModel;
using Ralvero.Common.Data;
using OpenCvSharp;

namespace Ralvero.Common.IA {
	[TypeConverter(typeof(CommentPropertyConverter))]
	public class IAContourStatisticsTaskConfig : IATaskConfigBase {

		public string SrcImgKey { get; set; }

		public string ContourKey { get; set; }

		protected override bool ReadInner(IniBase ini) {
			if (!base.ReadInner(ini)) return false;
			SrcImgKey = ini.GetValue("SrcImgKey", "");
			ContourKey = ini.GetValue("ContourKey", "");
			return true;
		}

		protected override bool WriteInner(IniBase ini, bool all) {
			if (!base.WriteInner(ini, all)) return false;
			ini.SetValue("SrcImgKey", SrcImgKey);
			ini.SetValue("ContourKey", ContourKey);
			return true;
		}

		public override void Validate() {
		}

		public override IATaskBase CreateTask() {
			return new IAContourStatisticsTask();
		}

		public override List<string> UsedTaskKeys {
			get {
				var list = base.UsedTaskKeys;
				// The image sources are included here too, because Check and the graph edges read
				// only UsedTaskKeys.
				list.AddRange(UsedImageTaskKeys);
				list.AddRange(IAResult.KeyToTaskKeys(ContourKey));
				return list;
			}
		}

		public override List<string> UsedImageTaskKeys {
			get {
				var list = base.UsedImageTaskKeys;
				// Only SrcImgKey counts as an image source. ContourKey stays out, so its edge is
				// drawn light gray.
				list.AddRange(IAResult.KeyToTaskKeys(SrcImgKey));
				return list;
			}
		}

		[Browsable(false)]
		public override string Name {
			get {
				return ResStr(1);
			}
		}

		private static string ResStr(int no) {
			// The name comes from the "IAContourStatisticsTask" resource strings.
			return Program.ResStr.Get("IAContourStatisticsTask", no);
		}

		public override IATaskCategory Category {
			get {
				return IATaskCategory.ImageCalc;
			}
		}
	}
}
