/*
 * Draws rectangles onto a copy of a source image. ActionInner reads per-index value maps for X, Y,
 * width, height, color and angle. It fills in the entries each map lacks, then builds parallel
 * lists of rectangles, colors and angles in one shared index order. The public static Action
 * overloads turn single or per-rectangle colors into lists, and where no angle is given each
 * rectangle gets an angle of 0. The result is stored under the empty image key.
 */
using Ralvero.Common.Data;
using OpenCvSharp;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;

namespace Ralvero.Common.IA
{
    /// <summary>
    /// RectDrawTask에서 GetTags 메서드의 override가 없어서 일체의 Tag 생성 없이 사각형을 그리는 것이다.
    /// </summary>
    public class IARectDrawTask : IADrawTaskBase
    {
        protected override void ActionInner(IADrawTaskConfigBase configBase, IATaskResult taskResult, IplImage srcImg)
        {
            // The cast assumes the task was configured with an IARectDrawTaskConfig; any other
            // config type leaves config null and the next lines throw.
            var config = configBase as IARectDrawTaskConfig;

            // 빠진 목록은 디폴트를 추가해준다.
            // 그리고 사각형은 IACreateRect에서 만들어낸 것과 순번이 동일해야 한다. 때문에 KeyList를 사용한다.
            // 또, IACreateRect에서 중앙 좌표를 사용했을 수도 있으므로 중앙 좌표도 순번이 같아야 한다.

            var itemsX = GetObjects(config.X);
            var itemsY = GetObjects(config.Y);
            var itemsWidth = GetObjects(config.Width);
            var itemsHeight = GetObjects(config.Height);

            var itemsColor = GetObjects(config.Color);
            var itemsAngle = GetObjects(config.Angle);

            // The key lists of all six maps are joined so that an index set on any one property
            // yields a rectangle; RemoveOverlap is applied to that joined list, and both loops
            // below walk it in the same order.
            var indexes = itemsX.Keys
                .Concat(itemsY.Keys)
                .Concat(itemsWidth.Keys)
                .Concat(itemsHeight.Keys)
                .Concat(itemsColor.Keys)
                .Concat(itemsAngle.Keys)
                .ToList()
                .RemoveOverlap();

            foreach (var index in indexes)
            {
                if (!itemsX.ContainsKey(index))
                    itemsX.Add(index, itemsX.FirstOrDefault().Value);
                if (!itemsY.ContainsKey(index))
                    itemsY.Add(index, itemsY.FirstOrDefault().Value);

                if (!itemsWidth.ContainsKey(index))
                    itemsWidth.Add(index, itemsWidth.FirstOrDefault().Value);
                if (!itemsHeight.ContainsKey(index))
                    itemsHeight.Add(index, itemsHeight.FirstOrDefault().Value);

                if (!itemsColor.ContainsKey(index))
                    itemsColor.Add(index, itemsColor.FirstOrDefault().Value);
                if (!itemsAngle.ContainsKey(index))
                    itemsAngle.Add(index, itemsAngle.FirstOrDefault().Value);
            }

            // 실제 개체와 이미지 리스트에 들어갈 개체를 구분하여 만든다.
            var listRects = new List<CvRect>();
            var listColors = new List<Color>();
            var listAngles = new List<double>();

            foreach (var index in indexes)
            {
                // By this point every map holds each index, so the lookups cannot miss and the
                // three lists stay aligned by position.
                listRects.Add(new CvRect(itemsX[index], itemsY[index], itemsWidth[index], itemsHeight[index]));
                listColors.Add(itemsColor[index]);
                listAngles.Add(itemsAngle[index]);
            }

            IplImage result;
            // With XyIsCenter, each rect's X/Y is passed as its center and every rectangle goes
            // through the angle-aware drawing; otherwise X/Y are treated as the rectangle's own
            // location.
            if (config.XyIsCenter)
                result = Action(srcImg, listRects.ToList(x => x.Location), listRects.ToList(x => x.Size), listColors, listAngles, config.LineWidth);
            else
                result = Action(srcImg, listRects, listColors, listAngles, config.LineWidth);

            taskResult.Images.Add("", result);
        }

        public static IplImage Action(IplImage img, IList<Rectangle> rects, Color color, int lineWidth)
        {
            return Action(img, rects.ToList(x => x.ToCvRect()), rects.ToList(_ => color), rects.ToList(_ => 0d), lineWidth);
        }

        public static IplImage Action(IplImage img, IList<CvRect> rects, CvColor color, int lineWidth)
        {
            return Action(img, rects, rects.ToList(_ => color.ToColor()), rects.ToList(_ => 0d), lineWidth);
        }

        public static IplImage Action(IplImage img, IList<Rectangle> rects, IList<Color> colors, int lineWidth)
        {
            // Colors are converted to CvColor here and converted back to Color by the next
            // overload, which also supplies the zero angles.
            return Action(img, rects.ToList(x => x.ToCvRect()), colors.ToList(x => x.ToCvColor()), lineWidth);
        }

        public static IplImage Action(IplImage img, IList<CvRect> rects, IList<CvColor> colors, int lineWidth)
        {
            return Action(img, rects, colors.ToList(x => x.ToColor()), rects.ToList(_ => 0d), lineWidth);
        }

        private static IplImage Action(IplImage img, IList<CvRect> rects, IList<Color> colors, IList<double> angles, int lineWidth)
        {
            // Drawing happens on the clone, so the caller's image is not drawn on.
            var result = img.Clone();

            // 회전이 없는 사각형과 회전된 사각형을 나누어 그린다.
            List<int> straightIndexes, rotatedIndexes;
            // Index positions are split by whether their angle is nearly 0; angles must therefore
            // have at least as many entries as rects.
            rects.Indexes().DivideTwo(i => angles[i].Nearly0()).Deconstruct(out straightIndexes, out rotatedIndexes);

            result.DrawRectsWithAlpha(straightIndexes.ToList(i => rects[i]), straightIndexes.ToList(i => colors[i]), lineWidth);
            // Rotated rectangles are drawn from their center, size and angle, so the rect's
            // location is first turned into its center.
            result.DrawRectsWithAlpha(rotatedIndexes.ToList(i => rects[i].Center()), rotatedIndexes.ToList(i => rects[i].Size), rotatedIndexes.ToList(i => angles[i]), rotatedIndexes.ToList(i => colors[i]), lineWidth);

            return result;
        }

        public static IplImage Action(IplImage img, IList<CvPoint> centers, IList<CvSize> sizes, IList<Color> colors, IList<double> angles, int lineWidth)
        {
            var result = img.Clone();
            // Unlike the rect-based path, no straight/rotated split is made; all rectangles are
            // drawn with their angles, even angles of 0.
            result.DrawRectsWithAlpha(centers, sizes, angles, colors, lineWidth);
            return result;
        }
    }
}
