/*
 * Combines three single-channel planes into one HSV image and converts it to BGR. The config
 * stores the three image keys and reports the tasks they come from. At run time any blank key is
 * replaced by an all-black plane, sized like the first available plane in the order V, H, S.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using Ralvero.Common.UI;
using Ralvero.Common.Data;
using OpenCvSharp;

namespace Ralvero.Common.IA
{
	/// <summary>
	/// It type converter is CommentPropertyConverter, IATaskConfigBase object comment to property setting.
	/// </summary>
	[TypeConverter(typeof(CommentPropertyConverter))]
	public class IAVhsMergeTaskConfig : IATaskConfigBase
	{
		/// <summary>
		/// 8bit, 1ch
		/// </summary>
		public string VImgKey { get; set; }
		/// <summary>
		/// 8bit, 1ch
		/// </summary>
		public string HImgKey { get; set; }
		/// <summary>
		/// 8bit, 1ch
		/// </summary>
		public string SImgKey { get; set; }

		protected override bool ReadInner(IniBase ini)
		{
			if (!base.ReadInner(ini)) return false;

			VImgKey = ini.GetValue("VImgKey", "");
			HImgKey = ini.GetValue("HImgKey", "");
			SImgKey = ini.GetValue("SImgKey", "");

			return true;
		}

		protected override bool WriteInner(IniBase ini, bool all)
		{
			if (!base.WriteInner(ini, all)) return false;

			ini.SetValue("VImgKey", VImgKey);
			ini.SetValue("HImgKey", HImgKey);
			ini.SetValue("SImgKey", SImgKey);

			return true;
		}

		public override void Validate()
		{
			// nop
		}

		public override IATaskBase CreateTask()
		{
			return new IAVhsMergeTask();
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

				if (VImgKey != "")
					ret.AddRange(IAResult.KeyToTaskKeys(VImgKey));

				if (HImgKey != "")
					ret.AddRange(IAResult.KeyToTaskKeys(HImgKey));

				if (SImgKey != "")
					ret.AddRange(IAResult.KeyToTaskKeys(SImgKey));

				return ret;
			}
		}

		[Browsable(false)]
		public override string Name { get { return ResStr(1); } }
		static string ResStr(int no) { return Program.ResStr.Get(typeof(IAVhsMergeTask).Name, no); }

		public override IATaskCategory Category { get { return IATaskCategory.ImageProcess; } }
	}

	public class IAVhsMergeTask : IATaskBase
	{
		protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
		{
			Skin.Dispose(dis =>
			{
				var config = configBase as IAVhsMergeTaskConfig;
				// A blank key means the channel is left out rather than read.
				var v = config.VImgKey != "" ? GetImage(config.VImgKey) : null;
				var h = config.HImgKey != "" ? GetImage(config.HImgKey) : null;
				var s = config.SImgKey != "" ? GetImage(config.SImgKey) : null;

				var key = v ?? (h ?? s);
				// The black planes are temporary and are registered with dis. A missing V gives a
				// black result, and a missing S gives greys equal to V.
				if (v == null) v = dis.Add(IACreateTask.Action(key.Size, key.Depth, 1, System.Drawing.Color.Black));
				if (h == null) h = dis.Add(IACreateTask.Action(key.Size, key.Depth, 1, System.Drawing.Color.Black));
				if (s == null) s = dis.Add(IACreateTask.Action(key.Size, key.Depth, 1, System.Drawing.Color.Black));
				using (var img = Cv.CreateImage(key.Size, key.Depth, 3))
				{
					// Merge takes channels in H, S, V order, which is the layout HsvToBgr expects.
					img.Merge(h, s, v, null);

					// HSV to BGR
					var dstImg = Cv.CreateImage(key.Size, key.Depth, 3);
					Cv.CvtColor(img, dstImg, ColorConversion.HsvToBgr);

					taskResult.Images.Add("", dstImg);
				}
			});
		}
	}
}
