/*
 * Holds the size, depth, channel count and fill colour for the image creation task, persists them
 * through an ini object after the base class does, and creates the task. Width and Height are
 * IAIntTag values whose Key, when non-empty, adds their TaskKeys to the dependency list.
 */
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using Ralvero.Common.Data;
using OpenCvSharp;

namespace Ralvero.Common.IA
{
	[TypeConverter (typeof(Common.UI.CommentPropertyConverter))]
	public class IACreateTaskConfig : IATaskConfigBase
	{

		public IAIntTag Width { get; set; }

		public IAIntTag Height { get; set; }

		public BitDepth Depth { get; set; }

		public int ChCount { get; set; }

		public Color Color { get; set; }

		protected override bool ReadInner (IniBase ini)
		{
			if (base.ReadInner (ini).Not ())
				return false;
			// The defaults give a 640×480, 8-bit, single-channel image; the colour is stored as
			// its ARGB integer, so the default 0 reads back as fully transparent black.
			Width = ini.GetValue <IAIntTag> ("Width", new IAIntTag (640));
			Height = ini.GetValue <IAIntTag> ("Height", new IAIntTag (480));
			
			Depth = ini.GetValue <BitDepth> ("Depth", BitDepth.U8);
			ChCount = ini.GetValue <int> ("ChCount", 1);
			Color = Color.FromArgb (ini.GetValue <int> ("Color", 0));
			return true;
		}

		protected override bool WriteInner (IniBase ini, bool all)
		{
			if (base.WriteInner (ini, all).Not ())
				return false;
			ini.SetValue ("Width", Width);
			ini.SetValue ("Height", Height);
			ini.SetValue ("Depth", Depth);
			ini.SetValue ("ChCount", ChCount);
			ini.SetValue ("Color", Color.ToArgb ());
			return true;
		}

		public override void Validate ()
		{
		}

		public override IATaskBase CreateTask ()
		{
			return new IACreateTask ();
		}

		public override List<string> UsedTaskKeys {
			get {
				List<string> keys = base.UsedTaskKeys;
				// Only tags with a non-empty Key contribute task keys, and no image keys are
				// listed because this task reads no image.
				if (Width.Key.Any ())
					keys.AddRange (Width.TaskKeys);
				if (Height.Key.Any ())
					keys.AddRange (Height.TaskKeys);
				return keys;
			}
		}

		[Browsable (false)]
		public override string Name {
			get {
				return ResStr(1);
			}
		}

		private static string ResStr(int no)
		{
			return Program.ResStr.Get("IACreateTask", no);
		}

		public override IATaskCategory Category {
			get {
				return IATaskCategory.ImageCreate;
			}
		}
	}
}
