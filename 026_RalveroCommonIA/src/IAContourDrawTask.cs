/*
 * Draws contours taken from earlier results onto a copy of the source image and adds it as the
 * task's image under the empty key. ActionInner gathers offsets, contours and colours by index,
 * fills the gaps, and passes the value lists to the private Action. The public overloads repeat
 * one offset and one colour for every contour.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using Ralvero.Common.Data;
using OpenCvSharp;

namespace Ralvero.Common.IA {
	public class IAContourDrawTask : IADrawTaskBase {
		protected override void ActionInner(IADrawTaskConfigBase configBase, IATaskResult taskResult, IplImage srcImg) {
			var config = (configBase as IAContourDrawTaskConfig) ?? new IAContourDrawTaskConfig();
			var offsetX = GetObjects(config.OffsetX);
			var offsetY = GetObjects(config.OffsetY);
			var contour = GetObjects<CvSeq<CvPoint>>(config.ContourKey);
			var color = GetObjects(config.Color);
			// The index set is the union of all four inputs. An input lacking an index gets that
			// input's first entry, so contours 0, 1 and 2 with only colour 0 are all drawn in
			// colour 0. An empty input gives the default value.
			var indexes = offsetX.Keys.ToList();
			indexes.AddRange(offsetY.Keys);
			indexes.AddRange(contour.Keys);
			indexes.AddRange(color.Keys);
			foreach (var index in indexes.Distinct().ToList()) {
				if (!offsetX.ContainsKey(index)) {
					offsetX.Add(index, offsetX.FirstOrDefault().Value);
				}
				if (!offsetY.ContainsKey(index)) {
					offsetY.Add(index, offsetY.FirstOrDefault().Value);
				}
				if (!contour.ContainsKey(index)) {
					contour.Add(index, contour.FirstOrDefault().Value);
				}
				if (!color.ContainsKey(index)) {
					color.Add(index, color.FirstOrDefault().Value);
				}
			}
			// DrawLevel is passed negated to the drawing call.
			var img = Action(srcImg, contour.Values, offsetX.Values, offsetY.Values, color.Values, config.DrawLevel, config.LineWidth, config.LineType);
			taskResult.Images.Add("", img);
		}

		public static IplImage Action(IplImage srcImg, CvSeq<CvPoint> contour, Point offset, Color color, int drawLevel, int lineWidth, LineType lineType) {
			return Action(srcImg, new List<CvSeq<CvPoint>> { contour }, offset, color, drawLevel, lineWidth, lineType);
		}

		public static IplImage Action(IplImage srcImg, IList<CvSeq<CvPoint>> contours, Point offset, Color color, int drawLevel, int lineWidth, LineType lineType) {
			var count = contours.Count;
			return Action(srcImg, contours, count.Times(_ => offset.X), count.Times(_ => offset.Y), count.Times(_ => color), drawLevel, lineWidth, lineType);
		}

		private static IplImage Action(IplImage srcImg, IList<CvSeq<CvPoint>> contours, IList<int> offsetXs, IList<int> offsetYs, IList<Color> colors, int drawLevel, int lineWidth, LineType lineType) {
			// The drawing goes on a clone, so srcImg is left unchanged.
			var img = srcImg.Clone();
			// The number of offsets comes from offsetXs, and offsetYs is read at the same indexes.
			var offsets = offsetXs.Indexes().ToList(i => new CvPoint(offsetXs[i], offsetYs[i]));
			img.DrawContoursWithAlpha(contours, colors, drawLevel * -1, lineWidth, lineType, offsets);
			return img;
		}
	}
}
