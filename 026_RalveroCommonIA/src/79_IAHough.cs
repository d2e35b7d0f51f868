/*
 * Finds line segments in an image with OpenCV's probabilistic Hough transform and publishes each
 * segment's end points. The config holds the transform parameters and drawing options and reads
 * and writes them by name. It reports only the source image as a dependency, since every parameter
 * is a plain value rather than a tag. The task runs the transform on the source image and reads
 * each found segment from the resulting sequence. When CanCreateImg is set, it also draws them
 * into a new black image stored under the empty key.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using OpenCvSharp;
using Ralvero.Common.Data;

namespace Ralvero.Common.IA
{
	/// <summary>
	/// 設定。
	/// </summary>
	[TypeConverter(typeof(Common.UI.CommentPropertyConverter))]
	public class IAHoughTaskConfig : IATaskConfigBase
	{
		#region input
		/// <summary>ソース画像。</summary>
		public string SrcImgKey { get; set; }
		/// <summary>距離の分解能。</summary>
		public double Rho { get; set; }
		/// <summary>角度の分解能。</summary>
		public double Theta { get; set; }
		/// <summary>しきい値。</summary>
		public int Threshold { get; set; }
		/// <summary>なんらかの引数。</summary>
		public double Param1 { get; set; }
		/// <summary>なんらかの引数。</summary>
		public double Param2 { get; set; }
		/// <summary>線の太さ。</summary>
		public int LineWidth { get; set; }
		/// <summary>線のタイプ。</summary>
		public LineType LineType { get; set; }

		/// <summary>デバッグイメージを作るか。</summary>
		public bool CanCreateImg { get; set; }
		#endregion

		#region ini
		/// <summary>読み込み処理。</summary>
		protected override bool ReadInner(Data.IniBase ini)
		{
			if (base.ReadInner(ini).Not()) return false;
			SrcImgKey = ini.GetValue("SrcImgKey", "");
			Rho = ini.GetValue("Rho", 1.0);
			// The default angle resolution is one degree, expressed in radians.
			Theta = ini.GetValue("Theta", Math.PI / 180.0);
			Threshold = ini.GetValue("Threshold", 20);
			// With the probabilistic method OpenCV reads Param1 as the minimum segment length and
			// Param2 as the largest gap bridged within one segment.
			Param1 = ini.GetValue("Param1", 10.0);
			Param2 = ini.GetValue("Param2", 20.0);
			LineWidth = ini.GetValue("LineWidth", 1);
			LineType = ini.GetValue("LineType", LineType.Link4);
			CanCreateImg = ini.GetValue("CanCreateImg", false);
			return true;
		}

		/// <summary>書き込み処理。</summary>
		protected override bool WriteInner(Data.IniBase ini, bool all)
		{
			if (base.WriteInner(ini, all).Not()) return false;
			ini.SetValue("SrcImgKey", SrcImgKey);
			ini.SetValue("Rho", Rho);
			ini.SetValue("Theta", Theta);
			ini.SetValue("Threshold", Threshold);
			ini.SetValue("Param1", Param1);
			ini.SetValue("Param2", Param2);
			ini.SetValue("LineWidth", LineWidth);
			ini.SetValue("LineType", LineType);
			ini.SetValue("CanCreateImg", CanCreateImg);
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
			return new IAHoughTask();
		}

		/// <summary>利用しているタスク。</summary>
		public override List<string> UsedTaskKeys
		{
			get
			{
				var ret = base.UsedTaskKeys;
				ret.AddRange(UsedImageTaskKeys);
				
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
		private static string ResStr(int no) { return Program.ResStr.Get("IAHoughTask", no); }

		/// <summary>カテゴリー。</summary>
		public override IATaskCategory Category { get { return IATaskCategory.ImageCalc; } }
	}
	
	/// <summary>
	/// ハフ変換。
	/// </summary>
	/// <remarks>ハフ変換。</remarks>
	public class IAHoughTask : IATaskBase
	{
		/// <summary>本処理。</summary>
		protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
		{
			var config = configBase as IAHoughTaskConfig;
			using (var dis = new DisposableManager())
			{
				// 前処理
				CvMemStorage storage = new CvMemStorage();
				// The storage is not registered with dis; it is handed to the result under
				// Storage, next to the segment sequence allocated in it.
				taskResult.Objects.Add("Storage", storage);

				var srcImg = GetImage(config.SrcImgKey);

				// OpenCV's Hough transform takes a single-channel 8-bit binary image, so the
				// source is expected to be such an edge or threshold image.
				var lines = srcImg.HoughLines2(storage, HoughLinesMethod.Probabilistic, config.Rho, config.Theta,
					config.Threshold, config.Param1, config.Param2);

				IplImage imgRet = null;
				if (config.CanCreateImg)
				{
					// The debug image is 8-bit with the source's size and channel count, cleared
					// to black so only the drawn segments show.
					imgRet = Cv.CreateImage(srcImg.Size, BitDepth.U8, srcImg.ElemChannels);
					imgRet.Zero();
				}

				// Segment coordinates are stored as "i.X1" through "i.Y2" whether or not
				// CanCreateImg is set; the segments are drawn only when it is.
				for (int i = 0; i < lines.Total; i++)
				{
					// Each element holds one segment's two end points, P1 and P2.
					CvLineSegmentPoint? element = lines.GetSeqElem<CvLineSegmentPoint>(i);

					if (config.CanCreateImg)
					{
						imgRet.Line(element.Value.P1, element.Value.P2, CvColor.White, config.LineWidth, config.LineType);
					}
					taskResult.Objects.Add(i + ".X1", element.Value.P1.X);
					taskResult.Objects.Add(i + ".Y1", element.Value.P1.Y);
					taskResult.Objects.Add(i + ".X2", element.Value.P2.X);
					taskResult.Objects.Add(i + ".Y2", element.Value.P2.Y);
				}

				if (config.CanCreateImg)
				{
					// Without CanCreateImg no image is added, and only the coordinate objects are
					// published.
					taskResult.Images.Add("", imgRet);
				}
			}
		}
	}
}
