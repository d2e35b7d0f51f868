/*
 * Settings for the rectangle-drawing task: position, size, colour, line width, angle and whether
 * X/Y mark the centre. Each value is read from and written to the ini under a key of the same
 * name, after the base config. Most values are tags, which can refer to other tasks' results.
 * CreateTask builds the matching IARectDrawTask, and UsedTaskKeys reports the tasks those tags
 * refer to.
 */
using System;
using System.Collections.Generic;

using System.Linq;
using Ralvero.Common.UI;
using Ralvero.Common.Data;
using System.ComponentModel;

namespace Ralvero.Common.IA
{

	// <title=矩形描画>

	[TypeConverter(typeof(CommentPropertyConverter))]
	public class IARectDrawTaskConfig
		 : IADrawTaskConfigBase
	{

		public IAIntTag X { get; set; }

		public IAIntTag Y { get; set; }

		public IAIntTag Width { get; set; }

		public IAIntTag Height { get; set; }

		public IAColorTag Color { get; set; }

		public int LineWidth { get; set; }

		// XとYは「左上角」ではなく「中央」
		public bool XyIsCenter { get; set; }

		public IADoubleTag Angle { get; set; }

        // <summary>
        // 読み込みます。
        // </summary>
        protected override bool ReadInner(Data.IniBase ini)
		{
			// If the base settings fail to read, this returns false before any rectangle keys are
			// read.
			if (base.ReadInner(ini).Not())
			{
				return false;
			}

			// Missing keys fall back to position (100, 100), size 100×100, colour 0, line width
			// -1, no centring and angle 0.0.
			this.X = ini.GetValue("X", new IAIntTag(100));
			this.Y = ini.GetValue("Y", new IAIntTag(100));
			this.Width = ini.GetValue("Width", new IAIntTag(100));
			this.Height = ini.GetValue("Height", new IAIntTag(100));
			this.Color = ini.GetValue("Color", new IAColorTag(0));
			this.LineWidth = ini.GetValue("LineWidth", -1);
			this.XyIsCenter = ini.GetValue("XyIsCenter", false);
			this.Angle = ini.GetValue("Angle", new IADoubleTag(0.0));

			return true;
		}

        // <summary>
        // 書き出します。
        // </summary>
        protected override bool WriteInner(Data.IniBase ini, bool all)
		{
			// Base settings are written first; on failure, no rectangle keys are written.
			if (base.WriteInner(ini, all).Not())
			{
				return false;
			}

			ini.SetValue("X", this.X);
			ini.SetValue("Y", this.Y);
			ini.SetValue("Width", this.Width);
			ini.SetValue("Height", this.Height);
			ini.SetValue("Color", this.Color);
			ini.SetValue("LineWidth", this.LineWidth);
			ini.SetValue("XyIsCenter", this.XyIsCenter);
			ini.SetValue("Angle", this.Angle);

			return true;
		}

        // <summary>
        // 妥当性（パラメータの数値が許容値の中に入ってるため問題無しだとか）を検証します。
        // </summary>
        public override void Validate()
		{
			// Nothing to do
		}

        // <summary>
        // 対応するタスクのオブジェクトを生成して返します。
        // </summary>
        public override IATaskBase CreateTask()
		{
			return new IARectDrawTask();
		}

		// task-keys
		public override List<string> UsedTaskKeys {
			get
			{
                List<String> Result = base.UsedTaskKeys;
				Result.AddRange(this.UsedImageTaskKeys);
				// LineWidth and XyIsCenter are plain values, not tags, so only the six tag
				// properties can add task keys.
				if (Enumerable.Any(this.X.Key))
				{
					Result.AddRange(this.X.TaskKeys);
				}
				if (Enumerable.Any(this.Y.Key))
				{
					Result.AddRange(this.Y.TaskKeys);
				}
				if (Enumerable.Any(this.Width.Key))
				{
					Result.AddRange(this.Width.TaskKeys);
				}
				if (Enumerable.Any(this.Height.Key))
				{
					Result.AddRange(this.Height.TaskKeys);
				}
				if (Enumerable.Any(this.Color.Key))
				{
					Result.AddRange(this.Color.TaskKeys);
				}
				if (Enumerable.Any(this.Angle.Key))
				{
					Result.AddRange(this.Angle.TaskKeys);
				}
				return Result;
			}
		}

		[Browsable(false)]
		public override string Name {
			// The display name comes from resource entry 1 of the "IARectDrawTask" group.
			get { return IARectDrawTaskConfig.ResStr(1); }
		}

		private static string ResStr(int no)
		{
			return Program.ResStr.Get("IARectDrawTask", no);
		}

		public override IATaskCategory Category {
			get { return IATaskCategory.ImageDraw; }
		}

	}
}
