/*
 * Settings for the QR read task and its optional unsharp sweep. Both classes build an IniFlow that
 * lists each stored key with its default. The same list serves reading and writing, so the two
 * stay in step. GetSizes and GetKs resolve min/max/count tags against an IAResult and turn them
 * into the parameter lists the task combines. UsedTaskKeys collects the keys of the other tasks
 * that the source image and tags refer to.
 */
using System;
using System.Collections.Generic;

using System.Linq;
using Ralvero.Common.UI;
using Ralvero.Common.Data;
using System.ComponentModel;

namespace Ralvero.Common.IA
{

	// <title=QR読込>

	[TypeConverter(typeof(CommentPropertyConverter))]
	public class IAQrReadTaskConfig
		 : IATaskConfigBase
	{

		/// <summary>
		/// Key of the image in earlier task results that the QR task reads.
		/// </summary>
		public string SrcImgKey { get; set; }

		public IAQrReadUnsharpConfig Unsharp {
			get;
		} = new IAQrReadUnsharpConfig();

		/// <summary>
		/// 1.0 leaves the image unscaled; any other value scales both dimensions before decoding.
		/// </summary>
		public double ZoomRate { get; set; } = 1.0;

		/// <summary>
		/// When set, copies of intermediate images are stored under "Zoom" and
		/// "Unsharp_{size}_{k}".
		/// </summary>
		public bool CanCreateDebugImg { get; set; }

		//--------------------------------------------------------------------------
		// Flow

		private Data.IniFlow<IAQrReadTaskConfig> CreateFlow()
		{
			// The second argument of each Add is the default used for that key.
			var flow = new Data.IniFlow<IAQrReadTaskConfig>(this);
			flow.Add(x => x.SrcImgKey, "");
			// The unsharp settings are stored as a nested config under "Unsharp".
			flow.AddConfig(Unsharp, "Unsharp");
			flow.Add(x => x.ZoomRate, 1.0);


			flow.Add(x => x.CanCreateDebugImg, false);

			return flow;
		}

		//--------

		protected override bool ReadInner(Data.IniBase ini)
		{
			// Base settings are read first; if they fail, none of this class's keys are read.
			if (base.ReadInner(ini).Not())
			{
				return false;
			}
			return CreateFlow().Read(ini);
		}
		protected override bool WriteInner(Data.IniBase ini, bool all)
		{
			if (base.WriteInner(ini, all).Not())
			{
				return false;
			}
			return CreateFlow().Write(ini, all);
		}

		public override void Validate()
		{
			// Nothing to do
		}

		public override IATaskBase CreateTask()
		{
			return new IAQrReadTask();
		}

		public override List<string> UsedTaskKeys {
			get {
                // Extends the base list with the source image's keys and the unsharp tags' keys.
                List<string> result = base.UsedTaskKeys;
				result.AddRange(this.UsedImageTaskKeys);
				result.AddRange(this.Unsharp.UsedTaskKeys);
				return result;
			}
		}

		public override List<String> UsedImageTaskKeys {
			get {
                List<string> Result = base.UsedImageTaskKeys;
				Result.AddRange(IAResult.KeyToTaskKeys(this.SrcImgKey));
				return Result;
			}
		}

		[Browsable(false)]
		public override string Name {
			get { return "QR読み込み"; }
		}

		public override IATaskCategory Category {
			get { return IATaskCategory.ImageCalc; }
		}

	}


	[TypeConverter(typeof(CommentPropertyConverter))]
	public class IAQrReadUnsharpConfig
		 : Data.ConfigBase
	{

		/// <summary>
		/// When false, the task decodes the image once without sharpening.
		/// </summary>
		public bool Use { get; set; }

		public IAIntTag SizeMin { get; set; }

		public IAIntTag SizeMax { get; set; }

		public IAIntTag SizeCount { get; set; }

		public IADoubleTag KMin { get; set; }

		public IADoubleTag KMax { get; set; }

		public IAIntTag KCount { get; set; }

		/// <summary>
		/// Upper limit on unsharp passes run at once.
		/// </summary>
		public int ParallelCount { get; set; }

		//--------------------------------------------------------------------------
		// Flow

		private Data.IniFlow<IAQrReadUnsharpConfig> CreateFlow()
		{
			var flow = new Data.IniFlow<IAQrReadUnsharpConfig>(this);
			flow.Add(x => x.Use, false);
			// By default, sizes range over 5 to 31 in 8 steps, and k is fixed at 1.0 with a single
			// step.
			flow.Add(x => x.SizeMin, new IAIntTag(5));
			flow.Add(x => x.SizeMax, new IAIntTag(31));
			flow.Add(x => x.SizeCount, new IAIntTag(8));
			flow.Add(x => x.KMin, new IADoubleTag(1.0));
			flow.Add(x => x.KMax, new IADoubleTag(1.0));
			flow.Add(x => x.KCount, new IAIntTag(1));
			flow.Add(x => x.ParallelCount, 8);
			return flow;
		}

		//--------

		protected override bool ReadInner(Data.IniBase ini)
		{
			return CreateFlow().Read(ini);
		}
		protected override bool WriteInner(Data.IniBase ini, bool all)
		{
			return CreateFlow().Write(ini, all);
		}

		public List<int> GetSizes(IAResult result)
		{
			var min = result.GetObject(this.SizeMin);
			var max = result.GetObject(this.SizeMax);
			var count = result.GetObject(this.SizeCount);

            // Values are spread log-wise between min and max. Each even value is raised to the
            // next odd one, so 8 becomes 9. Distinct then removes repeats, such as 8 and 9 both
            // giving 9.
            var range = Data.Range.New<int>(min, max);
            List<int> Values = range.GetLogValues(count).ToList( x =>
            {
                if (x.IsOdd())
                {
                    return x;
                }
                return x + 1;
            });
            return Values.Distinct().ToList();
		}

		public List<double> GetKs(IAResult result)
		{
			var min = result.GetObject(this.KMin);
			var max = result.GetObject(this.KMax);
			var count = result.GetObject(this.KCount);
			// The k values are spread over the range with GetValues, and Distinct removes repeats,
			// such as when min and max are equal.
			return Data.Range.New<double>(min, max).GetValues(count).Distinct().ToList();
		}

		public List<String> UsedTaskKeys {
			get { 
                List<String> Result = new List<string>();
				// Only tags with a non-empty Key refer to another task's result, so only those add
				// task keys.
				if (Enumerable.Any(SizeMin.Key))
				{
					Result.AddRange(this.SizeMin.TaskKeys);
				}
				if (Enumerable.Any(SizeMax.Key))
				{
					Result.AddRange(this.SizeMax.TaskKeys);
				}
				if (Enumerable.Any(SizeCount.Key))
				{
					Result.AddRange(this.SizeCount.TaskKeys);
				}
				if (Enumerable.Any(KMin.Key))
				{
					Result.AddRange(this.KMin.TaskKeys);
				}
				if (Enumerable.Any(KMax.Key))
				{
					Result.AddRange(this.KMax.TaskKeys);
				}
				if (Enumerable.Any(KCount.Key))
				{
					Result.AddRange(this.KCount.TaskKeys);
				}

				return Result;
			}
		}

	}


}
