/*
 * Measures edges inside a rectangle of an image by scanning parallel lines in one of four
 * directions and recording where the edge response reaches a threshold. The config holds tag
 * values for the rectangle, direction, line skip and threshold, serializes them by name and lists
 * the tasks they depend on. The task crops and grays the image, takes a derivative along the scan
 * direction, then signs and clips it by direction and detect type. Calc then runs CalcLine for
 * each scan line. From the first and last hit of each line it publishes edge positions, their
 * spread, outer sizes and fitted edge angles, plus an optional debug image.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Drawing;
using OpenCvSharp;
using Ralvero.Common.Data;

namespace Ralvero.Common.IA
{
	/// <summary>
	/// 設定。
	/// </summary>
	[TypeConverter(typeof(Common.UI.CommentPropertyConverter))]
	public class IALengthMeasTaskConfig : IATaskConfigBase
	{
		#region input
		/// <summary>ソース画像。</summary>
		public string SrcImgKey { get; set; }
		/// <summary>Resize元処理の始点X。</summary>
		public IAIntTag X { get; set; }
		/// <summary>Resize元処理の始点Y。</summary>
		public IAIntTag Y { get; set; }
		/// <summary>Resize元処理の幅。</summary>
		public IAIntTag Width { get; set; }
		/// <summary>Resize元処理の高さ。</summary>
		public IAIntTag Height { get; set; }
		/// <summary>測定方向。</summary>
		public IAWay4Tag Direction { get; set; }
		/// <summary>飛ばしサイズ。</summary>
		public IAIntTag Skip { get; set; }
		/// <summary>検出タイプ。</summary>
		public LengthMeasDetectType DetectType { get; set; }
		/// <summary>しきい値。</summary>
		public IADoubleTag Threshold { get; set; }
		
		/// <summary>デバッグ画像を作るか。</summary>
		public bool CanCreateDebugImg { get; set; }
		#endregion

		#region ini
		/// <summary>読み込み処理。</summary>
		protected override bool ReadInner(Data.IniBase ini)
		{
			if (base.ReadInner(ini).Not()) return false;
			SrcImgKey = ini.GetValue("SrcImgKey", "");
			X = ini.GetValue("X", new IAIntTag(0));
			Y = ini.GetValue("Y", new IAIntTag(0));
			Width = ini.GetValue("Width", new IAIntTag(800));
			Height = ini.GetValue("Height", new IAIntTag(600));
			Direction = ini.GetValue("Direction", new IAWay4Tag(Way4.Down));
			// A Skip of 0 scans every line; Calc steps by Skip + 1.
			Skip = ini.GetValue("Skip", new IAIntTag(0));
			DetectType = ini.GetValue("DetectType", LengthMeasDetectType.Both);
			// Compared against the edge response in either sign in CalcLine.
			Threshold = ini.GetValue("Threshold", new IADoubleTag(128));
			CanCreateDebugImg = ini.GetValue("CanCreateDebugImg", false);
			return true;
		}

		/// <summary>書き込み処理。</summary>
		protected override bool WriteInner(Data.IniBase ini, bool all)
		{
			if (base.WriteInner(ini, all).Not()) return false;
			ini.SetValue("SrcImgKey", SrcImgKey);
			ini.SetValue("X", X);
			ini.SetValue("Y", Y);
			ini.SetValue("Width", Width);
			ini.SetValue("Height", Height);
			ini.SetValue("Direction", Direction);
			ini.SetValue("Skip", Skip);
			ini.SetValue("DetectType", DetectType);
			ini.SetValue("Threshold", Threshold);
			ini.SetValue("CanCreateDebugImg", CanCreateDebugImg);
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
			return new IALengthMeasTask();
		}

		/// <summary>利用しているタスク。</summary>
		public override List<string> UsedTaskKeys
		{
			get
			{
				var ret = base.UsedTaskKeys;
				ret.AddRange(UsedImageTaskKeys);
				// Each tag adds its task keys only when its Key is non-empty.
				if (X.Key.Any()) ret.AddRange(X.TaskKeys);
				if (Y.Key.Any()) ret.AddRange(Y.TaskKeys);
				if (Width.Key.Any()) ret.AddRange(Width.TaskKeys);
				if (Height.Key.Any()) ret.AddRange(Height.TaskKeys);
				if (Direction.Key.Any()) ret.AddRange(Direction.TaskKeys);
				if (Skip.Key.Any()) ret.AddRange(Skip.TaskKeys);
				if (Threshold.Key.Any()) ret.AddRange(Threshold.TaskKeys);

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
		private static string ResStr(int no) { return Program.ResStr.Get("IALengthMeasTask", no); }

		/// <summary>カテゴリー。</summary>
		public override IATaskCategory Category { get { return IATaskCategory.ImageCalc; } }
	}

	/// <summary>
	/// 端測定。
	/// </summary>
	/// <remarks>端測定。</remarks>
	public class IALengthMeasTask : IATaskBase
	{
		/// <summary>本処理。</summary>
		protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
		{
			Skin.Dispose((DisposableManager dis) =>
			{
				var config = configBase as IALengthMeasTaskConfig;

				// Resize
				var srcImage = GetImage(config.SrcImgKey);
				var detectRect = new Rectangle(GetObject(config.X), GetObject(config.Y),
					GetObject(config.Width), GetObject(config.Height));
				// All later scan indices and Point values are relative to this cropped image, not
				// to the source.
				var detectImg = IAResizeTask.Action(srcImage, detectRect);
				taskResult.Images.Add("Detect", detectImg);

				// Gray
				var grayImg = IAGrayTask.Action(detectImg, GrayType.V);
				taskResult.Images.Add("Gray", grayImg);

				// Edge
				var direction = GetObject(config.Direction);
				// Up and Down scan along y, so the derivative is taken in y; Left and Right take
				// it in x.
				var dopType = direction.IsV() ? EdgeType.Y : EdgeType.X;
				var edgeImg = IAEdgeTask.Action(grayImg, ApertureSize.Size3, dopType, 0, 0);
				// Negating the response for Up and Left makes a given sign mean the same
				// transition in scan order as for Down and Right. Each replaced image is handed to
				// dis first so the intermediate is released, while the final one goes into the
				// result.
				if (direction.EqualsAny(Way4.Up, Way4.Left))
				{
					dis.Add(edgeImg);
					edgeImg = IAImgAndValueOperationTask.Action(edgeImg, -1, BinaryOperationType.Mul);
				}
				if (config.DetectType == LengthMeasDetectType.LtoD)
				{
					dis.Add(edgeImg);
					// LtoD keeps only positive responses by clipping at 0 from below, Black keeps
					// only negative ones, and any other type keeps both signs.
					edgeImg = IAImgAndValueOperationTask.Action(edgeImg, 0, BinaryOperationType.Max);
				}
				if (config.DetectType == LengthMeasDetectType.Black)
				{
					dis.Add(edgeImg);
					edgeImg = IAImgAndValueOperationTask.Action(edgeImg, 0, BinaryOperationType.Min);
				}
				taskResult.Images.Add("Edge", edgeImg);

				var res = Calc(config, edgeImg);
				// LineCount includes scan lines with no hit, which are dropped just below.
				taskResult.Objects.Add("LineCount", res.Count);

				var res2 = res.Where(line => line.Any()).ToList();
				var firstDots = res2.Select(line => line.First()).ToList();
				var lastDots = res2.Select(line => line.Last()).ToList();
				var firstEdges = firstDots.Select(dot => dot.Edge).ToList();
				var lastEdges = lastDots.Select(dot => dot.Edge).ToList();
				// Edge is the index along the scan, so for hits at 12, 13 and 80 the first edge is
				// 12, the last is 80 and the outer size is 68.
				var outerSizes = firstEdges.Indexes().Select(i => lastEdges[i] - firstEdges[i]).ToList();
				var firstPoints = firstDots.Select(dot => dot.Point).ToList();
				var lastPoints = lastDots.Select(dot => dot.Point).ToList();

				AddResult(taskResult, firstEdges, "FirstEdge");
				AddResult(taskResult, lastEdges, "LastEdge");
				AddResult(taskResult, outerSizes, "OuterSize");

				// Angles are fitted to the pixel positions of the hits, not to their scan indices.
				var firstEdgeAngle = CalcAngle(config, firstPoints);
				taskResult.Objects.Add("FirstEdgeAngle", firstEdgeAngle);

				var lastEdgeAngle = CalcAngle(config, lastPoints);
				taskResult.Objects.Add("LastEdgeAngle", lastEdgeAngle);

				taskResult.Objects.Add("EdgeAngle", (double)(firstEdgeAngle + lastEdgeAngle) / 2);

				if (config.CanCreateDebugImg)
				{
					// Every hit of every line is painted green, not only the first and last.
					var debugBgrImg = IAMergeTask.Action(grayImg, grayImg, grayImg);
					foreach (var resLine in res)
					{
						foreach (var point in resLine.Select(x => x.Point))
						{
							debugBgrImg.Set2D(point.Y, point.X, CvColor.Green);
						}
					}
					taskResult.Images.Add("Debug", debugBgrImg);
				}
			});
		}
		
		/// <summary>
		/// Publishes count, max, min, their difference and median under the name with a suffix,
		/// then each value under name.index in line order.
		/// </summary>
		private void AddResult(IATaskResult taskResult, List<int> values, string name)
		{
			var max = values.MaxOrDefault();
			var min = values.MinOrDefault();
			taskResult.Objects.Add(name + ".Count", values.Count);
			taskResult.Objects.Add(name + ".Max", max);
			taskResult.Objects.Add(name + ".Min", min);
			taskResult.Objects.Add(name + ".Dif", max - min);
			taskResult.Objects.Add(name + ".Median", values.Median());
			for (int i = 0; i < values.Count; i++)
			{
				taskResult.Objects.Add(name + "." + i, values[i]);
			}
		}

		/// <summary>計算。</summary>
		private LengthMeasResult Calc(IALengthMeasTaskConfig config, IplImage img)
		{
			// pre
			int skip = GetObject(config.Skip);
			var direction = GetObject(config.Direction);

			// cal
			var ret = new LengthMeasResult();
			// Vertical directions scan one column per line and horizontal ones one row; with a
			// width of 10 and a Skip of 2, columns 0, 3, 6 and 9 are scanned, giving four lines.
			var max = direction.IsV() ? img.Width : img.Height;
			for (int i = 0; i < max; i += skip + 1)
			{
				ret.Add(CalcLine(config, img, i));
			}

			// end
			return ret;
		}

		/// <summary>
		/// Collects, in scan order, every pixel along one scan line whose edge response reaches the
		/// threshold in either sign.
		/// </summary>
		private LengthMeasLineResult CalcLine(IALengthMeasTaskConfig config, IplImage img, int line)
		{
			// pre
			var ret = new LengthMeasLineResult();
			double threshold = GetObject(config.Threshold);
			var direction = GetObject(config.Direction);
			bool isV = direction.IsV();

			// cal
			var points = new List<Point>();
			if (isV)
			{
				for (int y = 0; y < img.Height; y++)
				{
					points.Add(new Point(line, y));
				}
			}
			else
			{
				for (int x = 0; x < img.Width; x++)
				{
					points.Add(new Point(x, line));
				}
			}
			// Reversing makes the index count from the scan's starting side, so for Up an Edge of
			// 0 is the bottom row.
			if (direction.EqualsAny(Way4.Up, Way4.Left))
			{
				points.Reverse();
			}

			points.ForEach((i, pt) =>
			{
				var value = (double)img.Get2D(pt.Y, pt.X);
				// With a threshold of 128, responses of 130 and -130 are hits and 100 is not.
				if (value >= threshold || value <= -threshold)
				{
					ret.Add(i, pt);
				}
			});

			return ret;
		}

		private double CalcAngle(IALengthMeasTaskConfig config, List<Point> pts)
		{
			// No hits give an angle of 0.
			if (pts.IsNullOrEmpty()) return 0;

			var direction = GetObject(config.Direction);
			var xs = pts.Select(pt => pt.X.ToDbl()).ToList();
			var ys = pts.Select(pt => pt.Y.ToDbl()).ToList();
			// For Left and Right the hits lie along a near-vertical edge, so x and y are swapped
			// to fit x against y and keep the slope finite.
			if (direction.IsH()) Utils.Swap(ref xs, ref ys);

			// The slope of the least-squares line is converted to degrees by LenABToDegA;
			// horizontal directions then add 90 and vertical ones flip the sign.
			double angle = FirstOrderCoe.CalcLeastSquare(xs, ys).A.ToDbl().LenABToDegA(1);
			if (direction.IsH()) angle += 90;
			if (direction.IsV()) angle *= -1;

			return angle;
		}
	}

	/// <summary>長さ測定結果。</summary>
	internal class LengthMeasResult : List<LengthMeasLineResult>
	{
	}
	/// <summary>長さ測定結果。</summary>
	internal class LengthMeasLineResult : List<LengthMeasDotResult>
	{
		public void Add(int edge, Point point)
		{
			Add(new LengthMeasDotResult() { Edge = edge, Point = point });
		}
	}
	/// <summary>長さ測定結果。</summary>
	internal class LengthMeasDotResult
	{
		/// <summary>
		/// Scan index of the hit, counted from the scan's starting side.
		/// </summary>
		public int Edge { get; set; }
		/// <summary>
		/// Pixel of the hit in the cropped image.
		/// </summary>
		public Point Point { get; set; }
	}
}
