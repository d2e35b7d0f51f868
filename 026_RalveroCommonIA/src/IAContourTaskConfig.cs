/*
 * Holds the settings of a contour image task, loads and saves them through an INI object, and
 * reports which other tasks' results they depend on. ReadInner and WriteInner each run the base
 * version first and return false at once if it fails, then move every property under a fixed key,
 * so the two key lists must stay in step for a saved config to load back the same. UsedTaskKeys
 * starts from UsedImageTaskKeys and adds task keys from each threshold tag whose Key is not empty.
 * CreateTask returns a new IAContourTask.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

using OpenCvSharp;

namespace Ralvero.Common.IA
{
	[TypeConverter(typeof(CommentPropertyConverter))]
	public class IAContourTaskConfig : IATaskConfigBase
	{
		/// <summary>
		/// Unlike PartialMatchMaskImgKey, this key goes to IAResult.KeyToTaskKeys in
		/// UsedImageTaskKeys with no blank check.
		/// </summary>
		public String SrcImgKey { get; set; }
		/// <summary>
		/// Optional: it adds task keys only when it is not null, empty or whitespace.
		/// </summary>
		public String PartialMatchMaskImgKey { get; set; }
		public Boolean CanCreateImg { get; set; }
		public Int32 DrawLevel { get; set; }

		/// <summary>
		/// These two OpenCvSharp enums fall back to External and ApproxSimple when the INI lacks
		/// their keys.
		/// </summary>
		public ContourRetrieval Retrieval { get; set; }
		public ContourChain Chain { get; set; }
		/// <summary>
		/// Falls back to -1 when the INI has no LineWidth key.
		/// </summary>
		public Int32 LineWidth { get; set; }
		public LineType LineType { get; set; }
		/// <summary>
		/// Each Min/Max threshold tag falls back to a new IADoubleTag(-1) on read, and its Key
		/// decides whether UsedTaskKeys adds its TaskKeys.
		/// </summary>
		public IADoubleTag AreaThresholdMin { get; set; }
		public IADoubleTag AreaThresholdMax { get; set; }
		public IADoubleTag LengthThresholdMin { get; set; }
		public IADoubleTag LengthThresholdMax { get; set; }
		public IADoubleTag DiagonalThresholdMin { get; set; }
		public IADoubleTag DiagonalThresholdMax { get; set; }
		public IADoubleTag WidthThresholdMin { get; set; }
		public IADoubleTag WidthThresholdMax { get; set; }
		public IADoubleTag HeightThresholdMin { get; set; }
		public IADoubleTag HeightThresholdMax { get; set; }
		/// <summary>
		/// The Calc flags all fall back to false when their keys are missing.
		/// </summary>
		public Boolean RoundnessCalc { get; set; }
		public IADoubleTag RoundnessThresholdMin { get; set; }
		public IADoubleTag RoundnessThresholdMax { get; set; }
		public Boolean GravityCalc { get; set; }
		public Boolean MinEnclosingCircleCalc { get; set; }
		public IADoubleTag RectnessThresholdMin { get; set; }
		public IADoubleTag RectnessThresholdMax { get; set; }
		/// <summary>
		/// Stored under the lowercase key "volumeCalc" in both ReadInner and WriteInner, so a
		/// change to one spelling must be made in the other too.
		/// </summary>
		public Boolean VolumeCalc { get; set; }
		public IADoubleTag VolumeThresholdMin { get; set; }
		public IADoubleTag VolumeThresholdMax { get; set; }
		/// <summary>
		/// These two are integer tags, unlike the double thresholds, and fall back to IAIntTag(-1).
		/// </summary>
		public IAIntTag VolumeIncludedWidth { get; set; }
		public IAIntTag VolumeIncludedHeight { get; set; }
		public Boolean MinRectCalc { get; set; }
		public IADoubleTag MinRectLongLengthThresholdMin { get; set; }
		public IADoubleTag MinRectLongLengthThresholdMax { get; set; }
		public IADoubleTag MinRectShortLengthThresholdMin { get; set; }
		public IADoubleTag MinRectShortLengthThresholdMax { get; set; }
		/// <summary>
		/// Fall back to None, descending and IAIntTag(-1) when their keys are missing.
		/// </summary>
		public ContourSortItem SortItem { get; set; }
		public Boolean IsDescending { get; set; }
		public IAIntTag MaxCount { get; set; }



		/// <summary>
		/// Every property is overwritten, using its default when the key is absent, so a read
		/// replaces the whole state rather than merging with the old values.
		/// </summary>
		protected override Boolean ReadInner(IniBase ini)
		{
			// If the base read fails, no property here is touched and false is passed up.
			if (!base.ReadInner(ini))
				return false;

			// Both image keys fall back to an empty string, which keeps later string checks off
			// null.
			this.SrcImgKey = ini.GetValue("SrcImgKey", "");
			this.PartialMatchMaskImgKey = ini.GetValue("PartialMatchMaskImgKey", "");
			this.CanCreateImg = ini.GetValue("CanCreateImg", false);
			this.DrawLevel = ini.GetValue("DrawLevel", 0);
			this.Retrieval = ini.GetValue("Retrieval", ContourRetrieval.External);
			this.Chain = ini.GetValue("Chain", ContourChain.ApproxSimple);
			this.LineWidth = ini.GetValue("LineWidth", -1);
			this.LineType = ini.GetValue("LineType", LineType.Link4);
			this.AreaThresholdMin = ini.GetValue("AreaThresholdMin", new IADoubleTag(-1));
			this.AreaThresholdMax = ini.GetValue("AreaThresholdMax", new IADoubleTag(-1));
			this.LengthThresholdMin = ini.GetValue("LengthThresholdMin", new IADoubleTag(-1));
			this.LengthThresholdMax = ini.GetValue("LengthThresholdMax", new IADoubleTag(-1));
			this.DiagonalThresholdMin = ini.GetValue("DiagonalThresholdMin", new IADoubleTag(-1));
			this.DiagonalThresholdMax = ini.GetValue("DiagonalThresholdMax", new IADoubleTag(-1));
			this.WidthThresholdMin = ini.GetValue("WidthThresholdMin", new IADoubleTag(-1));
			this.WidthThresholdMax = ini.GetValue("WidthThresholdMax", new IADoubleTag(-1));
			this.HeightThresholdMin = ini.GetValue("HeightThresholdMin", new IADoubleTag(-1));
			this.HeightThresholdMax = ini.GetValue("HeightThresholdMax", new IADoubleTag(-1));
			this.RoundnessCalc = ini.GetValue("RoundnessCalc", false);
			this.RoundnessThresholdMin = ini.GetValue("RoundnessThresholdMin", new IADoubleTag(-1));
			this.RoundnessThresholdMax = ini.GetValue("RoundnessThresholdMax", new IADoubleTag(-1));
			this.GravityCalc = ini.GetValue("GravityCalc", false);
			this.MinEnclosingCircleCalc = ini.GetValue("MinEnclosingCircleCalc", false);
			this.RectnessThresholdMin = ini.GetValue("RectnessThresholdMin", new IADoubleTag(-1));
			this.RectnessThresholdMax = ini.GetValue("RectnessThresholdMax", new IADoubleTag(-1));
			this.VolumeCalc = ini.GetValue("volumeCalc", false);
			this.VolumeThresholdMin = ini.GetValue("VolumeThresholdMin", new IADoubleTag(-1));
			this.VolumeThresholdMax = ini.GetValue("VolumeThresholdMax", new IADoubleTag(-1));
			this.VolumeIncludedWidth = ini.GetValue("VolumeIncludedWidth", new IAIntTag(-1));
			this.VolumeIncludedHeight = ini.GetValue("VolumeIncludedHeight", new IAIntTag(-1));
			this.MinRectCalc = ini.GetValue("MinRectCalc", false);
			this.MinRectLongLengthThresholdMin = ini.GetValue("MinRectLongLengthThresholdMin", new IADoubleTag(-1));
			this.MinRectLongLengthThresholdMax = ini.GetValue("MinRectLongLengthThresholdMax", new IADoubleTag(-1));
			this.MinRectShortLengthThresholdMin = ini.GetValue("MinRectShortLengthThresholdMin", new IADoubleTag(-1));
			this.MinRectShortLengthThresholdMax = ini.GetValue("MinRectShortLengthThresholdMax", new IADoubleTag(-1));
			this.SortItem = ini.GetValue("SortItem", ContourSortItem.None);
			this.IsDescending = ini.GetValue("IsDescending", true);
			this.MaxCount = ini.GetValue("MaxCount", new IAIntTag(-1));

			return true;
		}
		/// <summary>
		/// The all flag is only passed to the base; this part writes every property whatever its
		/// value.
		/// </summary>
		protected override Boolean WriteInner(IniBase ini, Boolean all)
		{
			// A failed base write stops before any key here is written.
			if (!base.WriteInner(ini, all))
				return false;

			// Keys and their order match ReadInner, so a written section reads back into the same
			// values.
			ini.SetValue("SrcImgKey", this.SrcImgKey);
			ini.SetValue("PartialMatchMaskImgKey", this.PartialMatchMaskImgKey);
			ini.SetValue("CanCreateImg", this.CanCreateImg);
			ini.SetValue("DrawLevel", this.DrawLevel);
			ini.SetValue("Retrieval", this.Retrieval);
			ini.SetValue("Chain", this.Chain);
			ini.SetValue("LineWidth", this.LineWidth);
			ini.SetValue("LineType", this.LineType);
			ini.SetValue("AreaThresholdMin", this.AreaThresholdMin);
			ini.SetValue("AreaThresholdMax", this.AreaThresholdMax);
			ini.SetValue("LengthThresholdMin", this.LengthThresholdMin);
			ini.SetValue("LengthThresholdMax", this.LengthThresholdMax);
			ini.SetValue("DiagonalThresholdMin", this.DiagonalThresholdMin);
			ini.SetValue("DiagonalThresholdMax", this.DiagonalThresholdMax);
			ini.SetValue("WidthThresholdMin", this.WidthThresholdMin);
			ini.SetValue("WidthThresholdMax", this.WidthThresholdMax);
			ini.SetValue("HeightThresholdMin", this.HeightThresholdMin);
			ini.SetValue("HeightThresholdMax", this.HeightThresholdMax);
			ini.SetValue("RoundnessCalc", this.RoundnessCalc);
			ini.SetValue("RoundnessThresholdMin", this.RoundnessThresholdMin);
			ini.SetValue("RoundnessThresholdMax", this.RoundnessThresholdMax);
			ini.SetValue("GravityCalc", this.GravityCalc);
			ini.SetValue("MinEnclosingCircleCalc", this.MinEnclosingCircleCalc);
			ini.SetValue("RectnessThresholdMin", this.RectnessThresholdMin);
			ini.SetValue("RectnessThresholdMax", this.RectnessThresholdMax);
			ini.SetValue("volumeCalc", this.VolumeCalc);
			ini.SetValue("VolumeThresholdMin", this.VolumeThresholdMin);
			ini.SetValue("VolumeThresholdMax", this.VolumeThresholdMax);
			ini.SetValue("VolumeIncludedWidth", this.VolumeIncludedWidth);
			ini.SetValue("VolumeIncludedHeight", this.VolumeIncludedHeight);
			ini.SetValue("MinRectCalc", this.MinRectCalc);
			ini.SetValue("MinRectLongLengthThresholdMin", this.MinRectLongLengthThresholdMin);
			ini.SetValue("MinRectLongLengthThresholdMax", this.MinRectLongLengthThresholdMax);
			ini.SetValue("MinRectShortLengthThresholdMin", this.MinRectShortLengthThresholdMin);
			ini.SetValue("MinRectShortLengthThresholdMax", this.MinRectShortLengthThresholdMax);
			ini.SetValue("SortItem", this.SortItem);
			ini.SetValue("IsDescending", this.IsDescending);
			ini.SetValue("MaxCount", this.MaxCount);

			return true;
		}

		public override void Validate()
		{
		}

		/// <summary>
		/// Task를 생성한다.
		/// </summary>
		public override IATaskBase CreateTask()
		{
			// Returns a new instance on every call.
			return new IAContourTask();
		}

		/// <summary>
		/// Takes the base list, appends the image task keys, then goes through the 22 threshold and
		/// size tags in a fixed order, so a key that turns up more than once stays in the list more
		/// than once.
		/// </summary>
		public override List<String> UsedTaskKeys
		{
			get
			{
				List<String> taskKeys = base.UsedTaskKeys;
				// Uses the overridable property, so a subclass that changes the image keys also
				// changes this list.
				taskKeys.AddRange(this.UsedImageTaskKeys);

				// Key.Any() expects each tag and its Key to be non-null: a tag with Key "" adds
				// nothing, and one with a non-empty Key adds all of its TaskKeys.
				if (this.AreaThresholdMin.Key.Any())
					taskKeys.AddRange(this.AreaThresholdMin.TaskKeys);

				if (this.AreaThresholdMax.Key.Any())
					taskKeys.AddRange(this.AreaThresholdMax.TaskKeys);

				if (this.LengthThresholdMin.Key.Any())
					taskKeys.AddRange(this.LengthThresholdMin.TaskKeys);

				if (this.LengthThresholdMax.Key.Any())
					taskKeys.AddRange(this.LengthThresholdMax.TaskKeys);

				if (this.DiagonalThresholdMin.Key.Any())
					taskKeys.AddRange(this.DiagonalThresholdMin.TaskKeys);

				if (this.DiagonalThresholdMax.Key.Any())
					taskKeys.AddRange(this.DiagonalThresholdMax.TaskKeys);

				if (this.WidthThresholdMin.Key.Any())
					taskKeys.AddRange(this.WidthThresholdMin.TaskKeys);

				if (this.WidthThresholdMax.Key.Any())
					taskKeys.AddRange(this.WidthThresholdMax.TaskKeys);

				if (this.HeightThresholdMin.Key.Any())
					taskKeys.AddRange(this.HeightThresholdMin.TaskKeys);

				if (this.HeightThresholdMax.Key.Any())
					taskKeys.AddRange(this.HeightThresholdMax.TaskKeys);

				if (this.RoundnessThresholdMin.Key.Any())
					taskKeys.AddRange(this.RoundnessThresholdMin.TaskKeys);

				if (this.RoundnessThresholdMax.Key.Any())
					taskKeys.AddRange(this.RoundnessThresholdMax.TaskKeys);

				if (this.RectnessThresholdMin.Key.Any())
					taskKeys.AddRange(this.RectnessThresholdMin.TaskKeys);

				if (this.RectnessThresholdMax.Key.Any())
					taskKeys.AddRange(this.RectnessThresholdMax.TaskKeys);

				if (this.VolumeThresholdMin.Key.Any())
					taskKeys.AddRange(this.VolumeThresholdMin.TaskKeys);

				if (this.VolumeThresholdMax.Key.Any())
					taskKeys.AddRange(this.VolumeThresholdMax.TaskKeys);

				// The integer volume-region tags take part in dependency collection just like the
				// double thresholds.
				if (this.VolumeIncludedWidth.Key.Any())
					taskKeys.AddRange(this.VolumeIncludedWidth.TaskKeys);

				if (this.VolumeIncludedHeight.Key.Any())
					taskKeys.AddRange(this.VolumeIncludedHeight.TaskKeys);

				if (this.MinRectLongLengthThresholdMin.Key.Any())
					taskKeys.AddRange(this.MinRectLongLengthThresholdMin.TaskKeys);

				if (this.MinRectLongLengthThresholdMax.Key.Any())
					taskKeys.AddRange(this.MinRectLongLengthThresholdMax.TaskKeys);

				if (this.MinRectShortLengthThresholdMin.Key.Any())
					taskKeys.AddRange(this.MinRectShortLengthThresholdMin.TaskKeys);

				if (this.MinRectShortLengthThresholdMax.Key.Any())
					taskKeys.AddRange(this.MinRectShortLengthThresholdMax.TaskKeys);

				// Neither sorted nor deduplicated; callers get keys in the order they were
				// appended.
				return taskKeys;
			}
		}
		/// <summary>
		/// Base image keys come first, then those from the source image, then those from the
		/// optional mask.
		/// </summary>
		public override List<String> UsedImageTaskKeys
		{
			get
			{
				List<String> taskKeys = base.UsedImageTaskKeys;
				taskKeys.AddRange(IAResult.KeyToTaskKeys(this.SrcImgKey));

				// A blank mask key is skipped, so a task with no mask does not depend on a
				// mask-producing task.
				if (!this.PartialMatchMaskImgKey.IsNullOrWhiteSpace())
					taskKeys.AddRange(IAResult.KeyToTaskKeys(this.PartialMatchMaskImgKey));

				return taskKeys;
			}
		}

		/// <summary>
		/// Hidden from property-grid browsing; the display name comes from resource string 1.
		/// </summary>
		[Browsable(false)]
		public override String Name { get { return IAContourTaskConfig.ResStr(1); } }

		/// <summary>
		/// Looks up numbered text in the "IACounterTask" group of Program.ResStr.
		/// </summary>
		static String ResStr(Int32 no) { return Program.ResStr.Get("IACounterTask", no); }

		/// <summary>
		/// Puts this task under the ImageCalc category.
		/// </summary>
		public override IATaskCategory Category { get { return IATaskCategory.ImageCalc; } }
	}
}
