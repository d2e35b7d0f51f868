/*
 * Dilates an image with a structuring element whose size and shape can be configured. The config
 * keeps the source key, an iteration count (default 2), the element shape (default Rect), and the
 * column and row sizes (default 3 each). The sizes are tags, so their values can come from other
 * tasks, and those tasks are reported as dependencies. The task builds the element anchored at its
 * centre and dilates the source into a new image of the same size, depth and channels. It then
 * publishes that image under the empty key.
 */
using System.ComponentModel;
using System.Linq;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using OpenCvSharp;

namespace Ralvero.Common.IA
{
	/// <summary>
	/// 画像を膨張させる処理
	/// </summary>
	[TypeConverter(typeof(CommentPropertyConverter))]
	public class IADilateTaskConfig : IATaskConfigBase
	{
		#region IATaskConfigBase
		public string SrcImgKey { get; set; }
		public int Iteration { get; set; }
		public ElementShape ElementShape { get; set; }
		public IAIntTag ElementCols { get; set; }
		public IAIntTag ElementRows { get; set; }
		protected override bool ReadInner(IniBase ini)
		{
			if(!base.ReadInner(ini)) return false;
			{
				SrcImgKey = ini.GetValue("SrcImgKey", "");
				Iteration = ini.GetValue("Iteration", 2);
				ElementShape = ini.GetValue("ElementShape", ElementShape.Rect);
				ElementCols = ini.GetValue("ElementCols", new IAIntTag(3));
				ElementRows = ini.GetValue("ElementRows", new IAIntTag(3));
			}
			return true;
		}
		protected override bool WriteInner(IniBase ini, bool all)
		{
			if(!base.WriteInner(ini, all)) return false;
			{
				ini.SetValue("SrcImgKey", SrcImgKey);
				ini.SetValue("Iteration", Iteration);
				ini.SetValue("ElementShape", ElementShape);
				ini.SetValue("ElementCols", ElementCols);
				ini.SetValue("ElementRows", ElementRows);
			}
			return true;
		}
		public override void Validate()
		{
		}
		public override IATaskBase CreateTask()
		{
			return new IADilateTask();
		}
		public override System.Collections.Generic.List<string> UsedTaskKeys
		{
			get
			{
				var keys = base.UsedTaskKeys;
				keys.AddRange(UsedImageTaskKeys);
				// The element sizes can come from other tasks' results. Their keys are added only
				// when a tag has a key set.
				if(ElementCols.Key.Any())
				{
					keys.AddRange(ElementCols.TaskKeys);
				}
				if(ElementRows.Key.Any())
				{
					keys.AddRange(ElementRows.TaskKeys);
				}
				return keys;
			}
		}
		public override System.Collections.Generic.List<string> UsedImageTaskKeys
		{
			get
			{
				var keys = base.UsedImageTaskKeys;
				keys.AddRange(IAResult.KeyToTaskKeys(SrcImgKey));
				return keys;
			}
		}
		[Browsable(false)]
		public override string Name
		{
			get { return ResStr(1); }
		}
		private static string ResStr(int no) { return Program.ResStr.Get("IADilateTask", no); }
		public override IATaskCategory Category
		{
			get
			{
				return IATaskCategory.ImageProcess;
			}
		}
		#endregion IATaskConfigBase
	}

	public class IADilateTask : IATaskBase
	{
		#region IATaskBase
		protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
		{
			var config = configBase as IADilateTaskConfig;
			var cols = GetObject(config.ElementCols);
			var rows = GetObject(config.ElementRows);
			// The anchor is (size-1)/2 with integer division, so 3 gives 1, the true centre. An
			// even size such as 4 also gives 1, one left of or above the centre.
			using(var kernel = Cv.CreateStructuringElementEx(cols, rows, (cols - 1) / 2, (rows - 1) / 2, config.ElementShape))
			{
				var srcImg = GetImage(config.SrcImgKey);
				var dilationImg = Cv.CreateImage(srcImg.Size, srcImg.Depth, srcImg.NChannels);
				// If Dilate throws, the new image has not yet been handed to taskResult, so it is
				// disposed here before the exception is rethrown.
				try
				{
					Cv.Dilate(srcImg, dilationImg, kernel, config.Iteration);
				}
				catch
				{
					dilationImg.Dispose();
					throw;
				}
				taskResult.Images.Add("", dilationImg);
			}
		}
		#endregion IATaskBase
	}
}
