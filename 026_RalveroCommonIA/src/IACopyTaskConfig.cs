/*
 * Holds the source and optional mask keys for the copy task, persists both through an ini object
 * after the base class does, and creates the copy task. The dependency lists include the mask's
 * producing tasks only when a mask key is set, the same blank-key check the task itself makes.
 */
using System.Collections.Generic;
using System.ComponentModel;
using Ralvero.Common.Data;
using OpenCvSharp;

namespace Ralvero.Common.IA
{
	[TypeConverter (typeof(Common.UI.CommentPropertyConverter))]
	public class IACopyTaskConfig : IATaskConfigBase
	{

		public string SrcImgKey { get; set; }

		public string MaskImgKey { get; set; }

		protected override bool ReadInner (IniBase ini)
		{
			if (base.ReadInner (ini).Not ())
				return false;
			SrcImgKey = ini.GetValue <string> ("SrcImgKey", "");
			MaskImgKey = ini.GetValue <string> ("MaskImgKey", "");
			return true;
		}

		protected override bool WriteInner (IniBase ini, bool all)
		{
			if (base.WriteInner (ini, all).Not ())
				return false;
			ini.SetValue ("SrcImgKey", SrcImgKey);
			ini.SetValue ("MaskImgKey", MaskImgKey);
			return true;
		}

		public override void Validate ()
		{
		}

		public override IATaskBase CreateTask ()
		{
			return new IACopyTask ();
		}

		/// <summary>
		/// UsedTaskKeys is the base list plus the image dependencies, so tasks that produce either
		/// image count as prerequisites.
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
				keys.AddRange (IAResult.KeyToTaskKeys (SrcImgKey));
				if (MaskImgKey.IsNullOrWhiteSpace ().Not ()) keys.AddRange (IAResult.KeyToTaskKeys (MaskImgKey));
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
			return Program.ResStr.Get ("IACopyTask", no);
		}

		public override IATaskCategory Category {
			get {
				return IATaskCategory.ImageProcess;
			}
		}
	}
}
