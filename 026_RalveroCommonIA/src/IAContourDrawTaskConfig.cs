/*
 * Settings for the contour-drawing step: the result key that supplies contours, offsets and colour
 * as tags that can be constants or result references, and the draw level, line width and line
 * type. These are stored under matching key names. UsedTaskKeys gives the task dependencies that
 * Check and the dot graph rely on, and CreateTask pairs this config with IAContourDrawTask.
 */
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using Ralvero.Common.UI;
using System.ComponentModel;
using Ralvero.Common.Data;
using OpenCvSharp;

namespace Ralvero.Common.IA {
	[TypeConverter(typeof(CommentPropertyConverter))]
	public class IAContourDrawTaskConfig : IADrawTaskConfigBase {
		public string ContourKey { get; set; }

		public IAIntTag OffsetX { get; set; }
		public IAIntTag OffsetY { get; set; }
		public int DrawLevel { get; set; }
		public IAColorTag Color { get; set; }
		public int LineWidth { get; set; }
		public LineType LineType { get; set; }

		protected override bool ReadInner(IniBase ini) {
			if (!base.ReadInner(ini)) return false;
			ContourKey = ini.GetValue("ContourKey", "");
			// Without a stored value, each offset tag defaults to the constant 0.
			OffsetX = ini.GetValue("OffsetX", new IAIntTag(0));
			OffsetY = ini.GetValue("OffsetY", new IAIntTag(0));
			DrawLevel = ini.GetValue("DrawLevel", 0);
			Color = ini.GetValue("Color", new IAColorTag(0));
			// The default line width is -1.
			LineWidth = ini.GetValue("LineWidth", -1);
			LineType = ini.GetValue("LineType", LineType.Link4);
			return true;
		}

		protected override bool WriteInner(IniBase ini, bool all) {
			if (!base.WriteInner(ini, all)) return false;
			ini.SetValue("ContourKey", ContourKey);
			ini.SetValue("OffsetX", OffsetX);
			ini.SetValue("OffsetY", OffsetY);
			ini.SetValue("DrawLevel", DrawLevel);
			ini.SetValue("Color", Color);
			ini.SetValue("LineWidth", LineWidth);
			ini.SetValue("LineType", LineType);
			return true;
		}

		public override void Validate() {
		}

		public override IATaskBase CreateTask() {
			return new IAContourDrawTask();
		}

		public override List<string> UsedTaskKeys {
			get {
				// Tag dependencies are added only when the tag's Key is non-empty, meaning it
				// refers to a result. A constant tag adds none.
				var list = base.UsedTaskKeys;
				list.AddRange(UsedImageTaskKeys);
				list.AddRange(IAResult.KeyToTaskKeys(ContourKey));
				if (OffsetX.Key.Any()) {
					list.AddRange(OffsetX.TaskKeys);
				}
				if (OffsetY.Key.Any()) {
					list.AddRange(OffsetY.TaskKeys);
				}
				if (Color.Key.Any()) {
					list.AddRange(Color.TaskKeys);
				}
				return list;
			}
		}

		[Browsable(false)]
		public override string Name {
			get {
				// The display name is entry 1 of the "IAContourDrawTask" resource strings and is
				// hidden from the property grid.
				return ResStr(1);
			}
		}

		private static string ResStr(int no) {
			return Program.ResStr.Get("IAContourDrawTask", no);
		}

		public override IATaskCategory Category {
			get {
				return IATaskCategory.ImageDraw;
			}
		}
	}
}
