/*
 * Builds a binary mask of the pixels whose hue, saturation and value each fall in a configured
 * range. The config keeps per-channel enable flags and min/max tags, saved through an IniFlow with
 * defaults. At run time the tags are resolved to numbers and the image is processed in
 * ParallelCount pieces. Each piece is split into H, S and V planes, each plane is thresholded, and
 * the three masks are combined with AND.
 */
using Ralvero.Common.Data;
using OpenCvSharp;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Threading.Tasks;

namespace Ralvero.Common.IA
{
	/// <summary>
	/// It type converter is CommentPropertyConverter, IATaskConfigBase object comment to property setting.
	/// </summary>
	[TypeConverter(typeof(UI.CommentPropertyConverter))]
	public class IAVhsMatchTaskConfig : IATaskConfigBase
	{
		public string SrcImgKey { get; set; }

		private IniFlow<IAVhsMatchTaskConfig> CreateFlow()
		{
			var flow = new IniFlow<IAVhsMatchTaskConfig>(this);

			flow.Add(x => x.SrcImgKey, "");
			flow.Add(x => x.Use, new HsvSet<IABoolTag>(true, true, true));
			flow.Add(x => x.Min, new HsvSet<IAIntTag>(0, 0, 0));
			// The defaults span the full 8-bit OpenCV ranges, 0 to 179 for hue and 0 to 255 for
			// the others, so a fresh config matches every pixel.
			flow.Add(x => x.Max, new HsvSet<IAIntTag>(179, 255, 255));
			flow.Add(x => x.ParallelCount, 1);
			flow.Add(x => x.HRangeIs360, false);

			return flow;
		}

		public int ParallelCount { get; set; }

		public bool HRangeIs360 { get; set; }

		protected override bool ReadInner(IniBase ini)
		{
			if (!base.ReadInner(ini)) return false;

			return CreateFlow().Read(ini);
		}

		protected override bool WriteInner(IniBase ini, bool all)
		{
			if (!base.WriteInner(ini, all)) return false;

			return CreateFlow().Write(ini, all);
		}

		public override void Validate()
		{
			// nop
		}

		public override IATaskBase CreateTask()
		{
			return new IAVhsMatchTask();
		}

		public override List<string> UsedTaskKeys
		{
			get
			{
				var ret = base.UsedTaskKeys;
				ret.AddRange(UsedImageTaskKeys);

				foreach (var obj in Use.ToArray())
				{
					// A tag with an empty key holds a fixed number and depends on no task.
					if (!obj.Key.Any()) continue;

					ret.AddRange(obj.TaskKeys);
				}

				foreach (var obj in Min.ToArray())
				{
					if (!obj.Key.Any()) continue;

					ret.AddRange(obj.TaskKeys);
				}

				foreach (var obj in Max.ToArray())
				{
					if (!obj.Key.Any()) continue;

					ret.AddRange(obj.TaskKeys);
				}

				return ret;
			}
		}

		public override List<string> UsedImageTaskKeys
		{
			get
			{
				var ret = base.UsedImageTaskKeys;

				if (SrcImgKey != "")
					ret.AddRange(IAResult.KeyToTaskKeys(SrcImgKey));

				return ret;
			}
		}

		[Browsable(false)]
		public override string Name { get { return "VHSマッチング"; } }

		public IABoolTag VUse { get { return Use.V; } set { Use.V = value; } }
		public IABoolTag HUse { get { return Use.H; } set { Use.H = value; } }
		public IABoolTag SUse { get { return Use.S; } set { Use.S = value; } }
		public IAIntTag VMin { get { return Min.V; } set { Min.V = value; } }
		public IAIntTag HMin { get { return Min.H; } set { Min.H = value; } }
		public IAIntTag SMin { get { return Min.S; } set { Min.S = value; } }
		public IAIntTag VMax { get { return Max.V; } set { Max.V = value; } }
		public IAIntTag HMax { get { return Max.H; } set { Max.H = value; } }
		public IAIntTag SMax { get { return Max.S; } set { Max.S = value; } }

		public override IATaskCategory Category { get { return IATaskCategory.ImageCalc; } }

		[Browsable(false)]
		public HsvSet<IABoolTag> Use { get; set; } = new HsvSet<IABoolTag>(true, true, true);
		[Browsable(false)]
		public HsvSet<IAIntTag> Min { get; set; } = new HsvSet<IAIntTag>(0, 0, 0);
		[Browsable(false)]
		public HsvSet<IAIntTag> Max { get; set; } = new HsvSet<IAIntTag>(179, 255, 255);
	}

	public class IAVhsMatchTask : IATaskBase
	{
		protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
		{
			// A missing or mismatched config falls back to a fresh one with the default ranges.
			var config = configBase as IAVhsMatchTaskConfig ?? new IAVhsMatchTaskConfig();
			var srcImg = GetImage(config.SrcImgKey);

			var use = new HsvSet<bool>();
			use.V = GetObject(config.Use.V);
			use.H = GetObject(config.Use.H);
			use.S = GetObject(config.Use.S);

			var min = new HsvSet<int>();
			min.V = GetObject(config.Min.V);
			min.H = GetObject(config.Min.H);
			min.S = GetObject(config.Min.S);

			var max = new HsvSet<int>();
			max.V = GetObject(config.Max.V);
			max.H = GetObject(config.Max.H);
			max.S = GetObject(config.Max.S);

			// Hue bounds given in degrees are halved to OpenCV's hue scale. For example, 300
			// becomes 150, and 359 becomes 179 by integer division.
			if (config.HRangeIs360)
			{
				min.H /= 2;
				max.H /= 2;
			}

			var dstImg = IAParallelTask.Action(srcImg, config.ParallelCount, subImg => Action(subImg, use, min, max));
			taskResult.Images.Add("", dstImg);
		}

		public static IplImage Action(IplImage srcImg, HsvSet<bool> use, HsvSet<int> min, HsvSet<int> max)
		{
			// Images added to dis are intermediates. The final AND result is not added to dis and
			// is returned to the caller.
			return Skin.Dispose(dis =>
			{
				var vhs = dis.Add(IAVhsSplitTask.Action(srcImg));

				var img = dis.Add(new HsvSet<IplImage>());
				// Each iteration writes a different slot of img, so the three planes can be
				// thresholded at the same time.
				Parallel.ForEach(vhs.Indexes, i =>
				{
					img[i] = Match(vhs[i], use[i], min[i], max[i]);
				});

				var dstImg = dis.Add(IABinaryOperationTask.Action(img.H, img.S, BinaryOperationType.And));
				return IABinaryOperationTask.Action(dstImg, img.V, BinaryOperationType.And);
			});
		}

		/// <param name="srcImg">8bit, 1ch</param>
		static IplImage Match(IplImage srcImg, bool use, int min, int max)
		{
			// A disabled channel yields an all-white plane of the same size, which leaves the
			// other masks unchanged under AND.
			if (!use) return IACreateTask.Action(srcImg.Size, srcImg.Depth, 1, (CvScalar)CvColor.White);

			var type = IAThresholdType.BinaryRange2;

			// A reversed range selects a wrap-around band. With min 170 and max 10, the bounds are
			// swapped to 10 and 170, and the inverted threshold keeps values outside that band.
			if (max < min)
			{
				type = IAThresholdType.BinaryInvRange2;
				Utils.Swap(ref min, ref max);
			}

			return IABinaryTask.Action(srcImg, min, max, type);
		}
	}
}
