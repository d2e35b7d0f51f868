/*
 * Applies one arithmetic, bitwise or min/max operation between every pixel of an image and a
 * single number. The config reads and writes its fields by name in an ini. It reports the source
 * image's task keys as dependencies, adds the value's task keys when the value has a key, and
 * creates the task. At run time the task fetches the image and resolves the value, then lets
 * IAParallelTask.Action split the work ParallelCount ways. It runs the static Action on each part
 * and stores the combined image under the empty key. The static Action is also called directly by
 * other tasks, such as the length measurement.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using OpenCvSharp;
using Ralvero.Common.Data;

namespace Ralvero.Common.IA
{
	/// <summary>
	/// 設定。
	/// </summary>
	[TypeConverter(typeof(Common.UI.CommentPropertyConverter))]
	public class IAImgAndValueOperationTaskConfig : IATaskConfigBase
	{
		#region input
		/// <summary>ソース画像。</summary>
		public string SrcImgKey { get; set; }
		/// <summary>値。</summary>
		public IADoubleTag Value { get; set; }
		/// <summary>演算タイプ。</summary>
		public BinaryOperationType Type { get; set; }

		/// <summary>並列計算数。</summary>
		public int ParallelCount { get; set; }
		#endregion

		#region ini
		/// <summary>読み込み処理。</summary>
		protected override bool ReadInner(Data.IniBase ini)
		{
			if (base.ReadInner(ini).Not()) return false;
			SrcImgKey = ini.GetValue("SrcImgKey", "");
			Value = ini.GetValue("Value", new IADoubleTag(0));
			Type = ini.GetValue("Type", BinaryOperationType.Add);
			// Defaults to 1; the task passes it on to IAParallelTask.Action as the number of
			// parts.
			ParallelCount = ini.GetValue("ParallelCount", 1);
			return true;
		}

		/// <summary>書き込み処理。</summary>
		protected override bool WriteInner(Data.IniBase ini, bool all)
		{
			if (base.WriteInner(ini, all).Not()) return false;
			ini.SetValue("SrcImgKey", SrcImgKey);
			ini.SetValue("Value", Value);
			ini.SetValue("Type", Type);
			ini.SetValue("ParallelCount", ParallelCount);
			return true;
		}
		#endregion

		/// <summary>妥当性確認。</summary>
		public override void Validate()
		{
		}

		/// <summary>タスク作成。</summary>
		public override IATaskBase CreateTask()
		{
			return new IAImgAndValueOperationTask();
		}

		/// <summary>利用しているタスク。</summary>
		public override List<string> UsedTaskKeys
		{
			get
			{
				var ret = base.UsedTaskKeys;
				ret.AddRange(UsedImageTaskKeys);
				// The value's task keys count as dependencies only when its Key is non-empty.
				if (Value.Key.Any()) ret.AddRange(Value.TaskKeys);

				return ret;
			}
		}

		/// <summary>利用している画像。</summary>
		public override List<string> UsedImageTaskKeys
		{
			get
			{
				var ret = base.UsedImageTaskKeys;
				ret.AddRange(IAResult.KeyToTaskKeys(SrcImgKey));

				return ret;
			}
		}

		/// <summary>名前。</summary>
		[Browsable(false)]
		public override string Name { get { return ResStr(1); } }
		private static string ResStr(int no) { return Program.ResStr.Get("IAImgAndValueOperationTask", no); }

		/// <summary>カテゴリー。</summary>
		public override IATaskCategory Category { get { return IATaskCategory.ImageCalc; } }
	}

	/// <summary>
	/// 画像と値演算。
	/// </summary>
	/// <remarks>画像と値演算。</remarks>
	public class IAImgAndValueOperationTask : IATaskBase
	{
		/// <summary>本処理。</summary>
		protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
		{
			var config = configBase as IAImgAndValueOperationTaskConfig;

			var srcImg = GetImage(config.SrcImgKey);
			// Resolved once here so every parallel part is computed with the same number.
			var value = GetObject(config.Value);

			var targetImg = IAParallelTask.Action(srcImg, config.ParallelCount,
				subImg => IAImgAndValueOperationTask.Action(subImg, value, config.Type));

			taskResult.Images.Add("", targetImg);
		}

		/// <summary>画像と値演算。</summary>
		public static IplImage Action(IplImage srcImg, double value, BinaryOperationType type)
		{
			return Skin.Dispose((DisposableManager dis) =>
			{
				// The same number is put on all four channels, so every channel of a multichannel
				// image is changed alike.
				var valueSca = new CvScalar(value, value, value, value);
				// The output keeps the source's size, depth and channel count, and the operations
				// write into it rather than into the source.
				var targetImg = Cv.CreateImage(srcImg.Size, srcImg.Depth, srcImg.ElemChannels);
				
				switch (type)
				{
					case BinaryOperationType.Add:
						srcImg.AddS(valueSca, targetImg);
						break;
					case BinaryOperationType.Sub:
						srcImg.SubS(valueSca, targetImg);
						break;
					case BinaryOperationType.Mul:
						// MulAddS computes src * scale + addend, so a zero image is passed as the
						// addend to get a plain multiply; with value 3 a pixel of 20 becomes 60.
						// The zero image is handed to dis to be released, while targetImg is
						// returned.
						srcImg.MulAddS(valueSca, dis.Add(srcImg.NewZeroImg()), targetImg);
						break;
					case BinaryOperationType.Div:
						// Division reuses the multiply path with the reciprocal scale: value 4
						// gives 0.25, so a pixel of 20 becomes 5.
						valueSca = new CvScalar(1.0 / valueSca[0], 1.0 / valueSca[1], 1.0 / valueSca[2], 1.0 / valueSca[3]);
						srcImg.MulAddS(valueSca, dis.Add(srcImg.NewZeroImg()), targetImg);
						break;
					case BinaryOperationType.AbsDiff:
						srcImg.AbsDiffS(targetImg, valueSca);
						break;
					case BinaryOperationType.And:
						srcImg.AndS(valueSca, targetImg);
						break;
					case BinaryOperationType.Or:
						srcImg.OrS(valueSca, targetImg);
						break;
					case BinaryOperationType.Xor:
						 srcImg.XorS(valueSca, targetImg);
						break;
					case BinaryOperationType.Max:
						// Max and Min take the plain double instead of the scalar.
						srcImg.MaxS(value, targetImg);
						break;
					case BinaryOperationType.Min:
						srcImg.MinS(value, targetImg);
						break;
				}

				return targetImg;
			});
		}
	}
}
