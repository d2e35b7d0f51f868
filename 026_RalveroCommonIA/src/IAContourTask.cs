/*
 * Finds the contours linked along the first level returned by FindContours, measures each one,
 * drops those outside the configured ranges or not touching a mask image, optionally sorts and
 * caps the list, and writes an image and per-contour values into the task result. ActionInner runs
 * these stages in order. GetContours, CalcRoundness, CalcRectness and CalcVolume supply the
 * measurements, ContourResult holds one contour's figures, and ContourSortItemMixIn turns the
 * configured sort item into a comparison. The memory storage holding the contour sequences is
 * handed to the result rather than disposed, while scratch images go through a DisposableManager
 * released in the finally block.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using Ralvero.Common.Data;
using OpenCvSharp;

namespace Ralvero.Common.IA
{
	public class IAContourTask : IATaskBase
	{

		protected override void ActionInner (IATaskConfigBase configBase,
		                                     IATaskResult taskResult)
		{
			//■変数定義
			var config = configBase as IAContourTaskConfig;

			var dis = new DisposableManager ();
			//■入出力取得
			//検索用のストレージをリザルトに保存
			var storage = new CvMemStorage ();
			// The storage goes into the result and not into dis, so it is not released when this
			// method ends; the contour sequences stored under the ".Contour" keys below are
			// allocated from it.
			taskResult.Objects.Add ("Storage", storage);
			try {
				//◆入力画像取得
				
				double areaMin = GetObject<double> (config.AreaThresholdMin);
				double areaMax = GetObject<double> (config.AreaThresholdMax);
				
				
				double lengthMin = GetObject<double> (config.LengthThresholdMin);
				double lengthMax = GetObject<double> (config.LengthThresholdMax);
					
				double diagonalMin = GetObject<double> (config.DiagonalThresholdMin);
				double diagonalMax = GetObject<double> (config.DiagonalThresholdMax);
					
				double widthMin = GetObject<double> (config.WidthThresholdMin);
				double widthMax = GetObject<double> (config.WidthThresholdMax);
					
				double heightMin = GetObject<double> (config.HeightThresholdMin);
				double heightMax = GetObject<double> (config.HeightThresholdMax);
					
				double roundnessMin = GetObject<double> (config.RoundnessThresholdMin);
				double roundnessMax = GetObject<double> (config.RoundnessThresholdMax);
				
				double rectnessMin = GetObject<double> (config.RectnessThresholdMin);
				double rectnessMax = GetObject<double> (config.RectnessThresholdMax);

				double volumeMin = GetObject<double> (config.VolumeThresholdMin);
				double volumeMax = GetObject<double> (config.VolumeThresholdMax);
				// A width or height of -1 or less makes GetVolume return each contour's own Volume
				// instead of summing neighbouring contours.
				Size volumeIncludedSize = new Size (
					   GetObject<int> (config.VolumeIncludedWidth),
				       GetObject<int> (config.VolumeIncludedHeight));
				
				double minRectLongLengthMin = GetObject<double> (config.MinRectLongLengthThresholdMin);
				double minRectLongLengthMax = GetObject<double> (config.MinRectLongLengthThresholdMax);

				double minRectShortLengthMin = GetObject<double> (config.MinRectShortLengthThresholdMin);
				double minRectShortLengthMax = GetObject<double> (config.MinRectShortLengthThresholdMax);

				
				IplImage srcImg = GetImage (config.SrcImgKey);
				//クローンしているのは、メモリの前回値が残っていて
				//変なところが輪郭検索に引っかかる症状が出たため。
				var srcAreaSearchImgClone = dis.Add (srcImg.Clone ());
				//◆検出
				CvSeq<CvPoint> resultContourSeq;
				// FindContours writes into the image it scans, so it runs on the clone: srcImg
				// stays unchanged for CalcVolume and for the canvas size later on.
				srcAreaSearchImgClone.FindContours (
					storage,
					out resultContourSeq,
					CvContour.SizeOf,
					config.Retrieval,
					config.Chain);
				//seq(輪郭)枚数分コレクションに入れる
				var resultContours = GetContours (resultContourSeq);
				
				//◆形証計算
				var resultInfos = new List<ContourResult> ();
				foreach (CvSeq<CvPoint> contour in resultContours) {
					ContourResult info = new ContourResult ();
					info.Rect = contour.BoundingRect ().ToRect ();
					// The Abs calls keep area and perimeter non-negative whatever sign the library
					// returns.
					info.Area = contour.ContourArea ().Abs ();
					info.Perimeter = contour.ContourPerimeter ().Abs ();
					// Rectness is always computed; each optional measurement below runs only when
					// its flag is set and otherwise keeps its default, 0 for numbers.
					info.Rectness = CalcRectness (info.Rect.Size, info.Area);
					info.Contour = contour;

					if (config.RoundnessCalc)
						info.Roundness = CalcRoundness (info.Perimeter, info.Area);
					if (config.GravityCalc)
						info.Gravity = IAGravityTask.CalcGravity (contour, false);
					if (config.MinEnclosingCircleCalc) {
						CvPoint2D32f minEnclosingCircleCenter;
						float minEnclosingCircleRadius;
						contour.MinEnclosingCircle (out minEnclosingCircleCenter, out minEnclosingCircleRadius);
						info.MinEnclosingCircleCenter = minEnclosingCircleCenter;
						info.MinEnclosingCircleRadius = minEnclosingCircleRadius;
					}
					if (config.VolumeCalc)
						info.Volume = CalcVolume (srcImg, contour);
					if (config.MinRectCalc)
						info.MinRect = contour.MinAreaRect2 ();

					resultInfos.Add (info);
				}
				
				//◆指定のみ抽出する
				
				//一致判断用の画像
				var resultImg = dis.Add (Cv.CreateImage (srcImg.Size, BitDepth.U8, 1));
				
				List<ContourResult> resultFilterInfos = new List<ContourResult> ();
				foreach (var info in resultInfos) {
					// Each enabled check can only clear isValidInfo, so a contour survives only if
					// it passes every range; a negative limit disables that bound, e.g. areaMin
					// 100 with areaMax -1 keeps every contour of area 100 or more.
					bool isValidInfo = true;
					
					if (areaMin >= 0.0 && info.Area < areaMin)
						isValidInfo = false;
					if (areaMax >= 0.0 && info.Area > areaMax)
						isValidInfo = false;

					if (lengthMin >= 0.0 && info.Perimeter < lengthMin)
						isValidInfo = false;
					if (lengthMax >= 0.0 && info.Perimeter > lengthMax)
						isValidInfo = false;
					
					if (diagonalMin >= 0.0 && info.Rect.Diagonal () < diagonalMin)
						isValidInfo = false;
					if (diagonalMax >= 0.0 && info.Rect.Diagonal () > diagonalMax)
						isValidInfo = false;
					if (widthMin >= 0.0) {
						if (info.Rect.Width < widthMin)
							isValidInfo = false;
					}
					if (widthMax >= 0.0) {
						if (info.Rect.Width > widthMax)
							isValidInfo = false;
					}
					if (heightMin >= 0.0) {
						if (info.Rect.Height < heightMin)
							isValidInfo = false;
					}
					if (heightMax >= 0.0) {
						if (info.Rect.Height > heightMax)
							isValidInfo = false;
					}
					// Roundness is checked only when it was computed, since otherwise every
					// contour would carry 0.
					if (config.RoundnessCalc && roundnessMin >= 0.0 && info.Roundness < roundnessMin)
						isValidInfo = false;
					if (config.RoundnessCalc && roundnessMax >= 0.0 && info.Roundness > roundnessMax)
						isValidInfo = false;
					
					if (rectnessMin >= 0.0 && info.Rectness < rectnessMin)
						isValidInfo = false;
					if (rectnessMax >= 0.0 && info.Rectness > rectnessMax)
						isValidInfo = false;

					// GetVolume sums over resultInfos, the unfiltered list, so neighbours that
					// fail other checks still count toward this contour's volume.
					if (volumeMin >= 0.0 && info.GetVolume (volumeIncludedSize, resultInfos) < volumeMin)
						isValidInfo = false;
					if (volumeMax >= 0.0 && info.GetVolume (volumeIncludedSize, resultInfos) > volumeMax)
						isValidInfo = false;
					
					if (minRectLongLengthMin >= 0.0 && info.MinRect.LongLength () < minRectLongLengthMin)
						isValidInfo = false;
					if (minRectLongLengthMax >= 0.0 && info.MinRect.LongLength () > minRectLongLengthMax)
						isValidInfo = false;
					
					if (minRectShortLengthMin >= 0.0 && info.MinRect.ShortLength () < minRectShortLengthMin)
						isValidInfo = false;
					if (minRectShortLengthMax >= 0.0 && info.MinRect.ShortLength () > minRectShortLengthMax)
						isValidInfo = false;

					//部分一致が必要なら判断していく。
					if (isValidInfo && config.PartialMatchMaskImgKey.Any ()) {

						// resultImg is shared by all contours, so it is cleared first; the contour
						// is then drawn filled (thickness -1) with max level 0, which paints only
						// this contour and none that follow it in the chain.
						resultImg.Zero ();
						
						resultImg.DrawContours (info.Contour,
						                        CvColor.White,
						                        CvColor.White,
						                        0,
						                        -1,
						                        config.LineType);
						IplImage matchedImg = GetImage (config.PartialMatchMaskImgKey);
						// ANDing with the mask leaves non-zero pixels only where the filled
						// contour and the mask overlap; an empty mask key skips this check, and so
						// does a contour that was already rejected.
						resultImg.And (matchedImg, resultImg);
						//一部でも一致していればok。そうでなければng
						
						if (resultImg.CountNonZero () <= 0)
							isValidInfo = false;
					}

					if (isValidInfo)
						resultFilterInfos.Add (info);
				}

				//◆ソート
				if (config.SortItem != ContourSortItem.None) {
					// The comparisons sort ascending, so descending order is obtained by reversing
					// afterwards; with None the list keeps the order FindContours produced.
					resultFilterInfos.Sort (config.SortItem.GetComparison ());
					if (config.IsDescending)
						resultFilterInfos.Reverse ();
				}
				
				//◆絞り込み
				var maxCount = GetObject<int> (config.MaxCount);
				// A maxCount below 1 means no cap; otherwise the first maxCount entries of the
				// sorted list are kept, e.g. 10 matches with maxCount 3 keep the first three.
				if (maxCount >= 1 && resultFilterInfos.Count > maxCount) {
					resultFilterInfos.Resize (maxCount);
				}

				//◆画像生成
				if (config.CanCreateImg) {
					// The canvas is not added to dis because it is handed to the result. A
					// negative max level draws the contour and its children down to |level|-1 but
					// not the contours after it in the chain, so each pass draws one filtered
					// contour.
					var resultCanvas = Cv.CreateImage (srcImg.Size, BitDepth.U8, 1);
					//黒画像を作る。
					resultCanvas.Zero ();
					var resultContourSeqs = from x in resultFilterInfos
					                        select x.Contour;
					foreach (var contour in resultContourSeqs) {
						//合格品だけ画像に描く
						resultCanvas.DrawContours (contour,
						                           CvColor.White,
						                           CvColor.White,
						                           config.DrawLevel * -1,
						                           config.LineWidth,
						                           config.LineType);
					}
					
					//生成画像をタスクに送る
					taskResult.Images.Add ("", resultCanvas);
				}

				// Count is written first; each surviving contour then gets keys prefixed by the
				// value Indexes() yields for its position, and optional values appear only when
				// their flag was set, matching what was computed.
				taskResult.Objects.Add ("Count", resultFilterInfos.Count);
				//値を送る
				foreach (var iStr in resultFilterInfos.Indexes ()) {
					var result = resultFilterInfos [iStr];
					
					taskResult.Objects.Add (iStr + ".X", result.Rect.X);
					taskResult.Objects.Add (iStr + ".Y", result.Rect.Y);
					taskResult.Objects.Add (iStr + ".Width", result.Rect.Width);
					taskResult.Objects.Add (iStr + ".Height", result.Rect.Height);
					taskResult.Objects.Add (iStr + ".Right", result.Rect.Right);
					taskResult.Objects.Add (iStr + ".Bottom", result.Rect.Bottom);
					taskResult.Objects.Add (iStr + ".Center.X", result.Rect.GetCenter ().X);
					taskResult.Objects.Add (iStr + ".Center.Y", result.Rect.GetCenter ().Y);
					taskResult.Objects.Add (iStr + ".Area", result.Area);
					taskResult.Objects.Add (iStr + ".Perimeter", result.Perimeter);
					taskResult.Objects.Add (iStr + ".Rectness", result.Rectness);
					//輪郭本体
					taskResult.Objects.Add (iStr + ".Contour", result.Contour);

					if (config.RoundnessCalc)
						taskResult.Objects.Add (iStr + ".Roundness", result.Roundness);
					if (config.GravityCalc) {
						taskResult.Objects.Add (iStr + ".Gravity.X", result.Gravity.X);
						taskResult.Objects.Add (iStr + ".Gravity.Y", result.Gravity.Y);
					}
					
					if (config.MinEnclosingCircleCalc) {
						taskResult.Objects.Add (iStr + ".MinEnclosingCircle.Center.X", result.MinEnclosingCircleCenter.X);
						taskResult.Objects.Add (iStr + ".MinEnclosingCircle.Center.Y", result.MinEnclosingCircleCenter.Y);
						taskResult.Objects.Add (iStr + ".MinEnclosingCircle.Radius", result.MinEnclosingCircleRadius);
					}

					if (config.VolumeCalc)
						taskResult.Objects.Add (iStr + ".Volume", result.Volume);
					if (config.MinRectCalc) {
						taskResult.Objects.Add (iStr + ".MinRectLongLength", result.MinRect.LongLength ());
						taskResult.Objects.Add (iStr + ".MinRectShortLength", result.MinRect.ShortLength ());
						taskResult.Objects.Add (iStr + ".MinRectAngle", result.MinRect.Angle);
						// BoxPoints gives the rotated rectangle's corners; each corner gets X and
						// Y keys numbered by pointIndex through FormatStr.
						result.MinRect.BoxPoints ().ForEach ((pointIndex, point) => {
							taskResult.Objects.Add (iStr + FormatStr (".MinRectPoint{0}.X", pointIndex), point.X);
							taskResult.Objects.Add (iStr + FormatStr (".MinRectPoint{0}.Y", pointIndex), point.Y);
						});
						taskResult.Objects.Add (iStr + ".MinRectCenter.X", result.MinRect.Center.X);
						taskResult.Objects.Add (iStr + ".MinRectCenter.Y", result.MinRect.Center.Y);
					}
				}
			} finally {
				// Releases the clone and the comparison image; the storage and the canvas were
				// passed to the result and are not released here.
				dis.Dispose ();
			}
		}

		/// <summary>
		/// Collects the contours linked through HNext from the first one; contours reachable only
		/// through child links (VNext) are not listed, so with tree retrieval just the top level
		/// comes back. A null start gives an empty list.
		/// </summary>
		private List<CvSeq<CvPoint>> GetContours (CvSeq<CvPoint> firstContour) {
			var contours = new List<CvSeq<CvPoint>> ();
			while (firstContour != null) {
				contours.Add (firstContour);
				firstContour = firstContour.HNext;
			}
			return contours;
		}

		/// <summary>
		/// Returns 4πA/P², about 1 for a circle and smaller for other shapes: a 10-pixel square has
		/// A 100 and P 40, giving 4π·100/1600 ≈ 0.785. A near-zero perimeter returns 0 instead of
		/// dividing.
		/// </summary>
		private double CalcRoundness (double perimeter, double area) {
			var up = perimeter * perimeter;
			if (up.Nearly0 ())
				return 0.0;
			return 4 * Math.PI * area / up;
		}

		/// <summary>
		/// Ratio of contour area to bounding-box area: a contour of area 50 in a 10×10 box gives
		/// 0.5. A box with near-zero area returns 0.
		/// </summary>
		private double CalcRectness (Size size, double area) {
			var dbl = size.Width.ToDbl () * size.Height.ToDbl ();

			if (dbl.Nearly0 ())
				return 0.0;

			return area / dbl;
		}

		/// <summary>
		/// Sums the pixel values of img inside the filled contour. IAResizeTask.Action gets the
		/// bounding rect, and the contour is drawn offset by minus the rect's top-left so its
		/// points line up with that image. The mask copies its size, depth and channels so And can
		/// combine them. Only channel 0 of the sum is returned, and an empty bounding box gives 0.
		/// </summary>
		private double CalcVolume (IplImage img, CvSeq<CvPoint> contour) {
			return Skin.Dispose (dis => {
				var rect = contour.BoundingRect ().ToRect ();
				if (rect.Width <= 0 || rect.Height <= 0)
					return 0.0;
				var resizedImg = dis.Add (IAResizeTask.Action (img, rect));
				var resizedMask = dis.Add (Cv.CreateImage (resizedImg.Size, resizedImg.Depth, resizedImg.ElemChannels));
				resizedMask.Zero ();
				resizedMask.DrawContours (contour,
				                          CvColor.White,
				                          CvColor.White,
				                          -1,
				                          -1,
				                          LineType.Link4,
				                          rect.Location.Multiply (-1f).ToCvPoint ());
				resizedImg.And (resizedMask, resizedImg);
				return resizedImg.Sum () [0];
			});
		}
		
		
		
	}

	/// <summary>
	/// Measurements of one contour; values whose calculation flag was off keep their defaults.
	/// </summary>
	internal class ContourResult
	{

		public Rectangle Rect { get; set; }

		public double Area { get; set; }

		public double Perimeter { get; set; }

		public double Roundness { get; set; }

		public PointF Gravity { get; set; }

		public double Rectness { get; set; }

		public CvSeq<CvPoint> Contour { get; set; }

		public CvPoint2D32f MinEnclosingCircleCenter { get; set; }

		public float MinEnclosingCircleRadius { get; set; }

		public double Volume { get; set; }

		public CvBox2D MinRect { get; set; }
		
		/// <summary>
		/// Returns this contour's own Volume when either includedSize side is -1 or less. Otherwise
		/// it builds a box of includedSize centred on this bounding box's centre and sums Volume
		/// over every result whose centre lies inside, this one included for a positive size; e.g.
		/// 20×20 around (50,50) spans about 40..60 on both axes.
		/// </summary>
		public double GetVolume (Size includedSize, List<ContourResult> allResults) {
			if (includedSize.Width <= -1 || includedSize.Height <= -1)
				return Volume;
			
			var includedRect = new Rectangle (Rect.GetCenter (), Size.Empty);
			includedRect.Inflate (includedSize.Divide (2f));
			return allResults.Where (x => includedRect.Contains (x.Rect.GetCenter ())).Sum (x => x.Volume);
		}
		
	}

	internal static class ContourSortItemMixIn {
		/// <summary>
		/// Maps Area, Roundness and Volume to ascending comparisons on that field; any other item
		/// matches none of these cases and falls to Exception(), which is why ActionInner skips
		/// sorting for None.
		/// </summary>
		public static Comparison<ContourResult> GetComparison (this ContourSortItem item) {
			Comparison<ContourResult> func = null;
			item.Switch ()
				.Case (ContourSortItem.Area, () => func = (x, y) => x.Area.CompareTo (y.Area))
				.Case (ContourSortItem.Roundness, () => func = (x, y) => x.Roundness.CompareTo (y.Roundness))
				.Case (ContourSortItem.Volume, () => func = (x, y) => x.Volume.CompareTo (y.Volume))
				.Exception ();
			return func;
		}
	}
	
}
