/*
 * Holds the settings for the colour conversion task and reads and writes them through an ini
 * object, each step first deferring to the base class and stopping if that fails. It reports the
 * task keys its source image depends on, creates the matching task, and supplies a localised name
 * and a category.
 */
using System.Collections.Generic;
using System.ComponentModel;
using Ralvero.Common.Data;
using OpenCvSharp;

namespace Ralvero.Common.IA
{
	[TypeConverter (typeof(Common.UI.CommentPropertyConverter))]
	public class IAConvertColorTaskConfig : IATaskConfigBase
	{

		public string SrcImgKey { get; set; }

		public ColorConversion Code { get; set; }

		public int DestChCount { get; set; }

		protected override bool ReadInner (IniBase ini)
		{
			if (base.ReadInner (ini).Not ())
				return false;
			SrcImgKey = ini.GetValue <string> ("SrcImgKey", "");
			// Without stored values the task converts BGR to grey into a 1-channel image, so
			// DestChCount must match the chosen conversion.
			Code = ini.GetValue <ColorConversion> ("Code", ColorConversion.BgrToGray);
			DestChCount = ini.GetValue <int> ("DestChCount", 1);
			return true;
		}

		protected override bool WriteInner (IniBase ini, bool all)
		{
			if (base.WriteInner (ini, all).Not ())
				return false;
			ini.SetValue ("SrcImgKey", SrcImgKey);
			ini.SetValue ("Code", Code);
			ini.SetValue ("DestChCount", DestChCount);
			return true;
		}

		public override void Validate ()
		{
		}

		public override IATaskBase CreateTask ()
		{
			return new IAConvertColorTask ();
		}

		/// <summary>
		/// Image dependencies count as task dependencies too, so UsedTaskKeys appends
		/// UsedImageTaskKeys to the base list.
		/// </summary>
		public override List<string> UsedTaskKeys {
			get {
				List<string> keys = base.UsedTaskKeys;
				keys.AddRange (UsedImageTaskKeys);
				return keys;
			}
		}

		public override List<string> UsedImageTaskKeys {
			get {
				List<string> keys = base.UsedImageTaskKeys;
				// KeyToTaskKeys turns SrcImgKey into the keys of the tasks that produce that
				// image.
				keys.AddRange (IAResult.KeyToTaskKeys (SrcImgKey));
				return keys;
			}
		}

		[Browsable (false)]
		public override string Name {
			get {
				return ResStr (1);
			}
		}

		private static string ResStr (int no)
		{
			return Program.ResStr.Get ("IAConvertColorTask", no);
		}

		public override IATaskCategory Category {
			get {
				return IATaskCategory.ImageProcess;
			}
		}
	}
}
