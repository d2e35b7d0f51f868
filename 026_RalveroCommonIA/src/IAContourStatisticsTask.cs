/*
 * For each contour under ContourKey, crops the source image to the contour's bounding rectangle
 * and builds an equal-sized black mask with the contour drawn in white. It then adds every
 * statistic that IAStatisticsTask computes on the crop and mask. The temporary images are
 * registered with Skin.Dispose's collector.
 */
using System;
using Ralvero.Common.Data;
using OpenCvSharp;

namespace Ralvero.Common.IA {
	public class IAContourStatisticsTask : IATaskBase {
		protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult) {
			var config = (configBase as IAContourStatisticsTaskConfig);
			var img = GetImage(config.SrcImgKey);
			foreach (var kv in GetObjects<CvSeq<CvPoint>>(config.ContourKey)) {
				CalcStatistics(taskResult, img, kv.Key, kv.Value);
			}
		}

		private void CalcStatistics(IATaskResult taskResult, IplImage img, int index, CvSeq<CvPoint> contour) {
			Skin.Dispose(dis => {
				var rect = contour.BoundingRect().ToRect();
				var img1 = dis.Add(IAResizeTask.Action(img, rect));
				var img2 = dis.Add(Cv.CreateImage(img1.Size, img1.Depth, img1.ElemChannels));
				img2.Zero();
				// The negated rectangle origin moves the contour into crop coordinates. With the
				// rectangle at (40,25), point (50,30) lands at (10,5).
				img2.DrawContours(contour, CvColor.White, CvColor.White, -1, -1, LineType.Link4, rect.Location.Multiply(-1).ToCvPoint());
				foreach (var kv in IAStatisticsTask.Action(img1, img2)) {
					// Results are keyed "index.statistic", so contour 2 with statistic key K gives
					// "2.K".
					taskResult.Objects.Add(index + "." + kv.Key, kv.Value);
				}
			});
		}
	}
}
