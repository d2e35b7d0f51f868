/*
 * Draws a polyline onto a copy of the source image, with point X and Y coordinates taken from two
 * keyed sets of task results. The config stores the two result keys, the colour, the line width
 * and whether the line closes, and lists those keys among its dependencies. At run time the task
 * pairs X and Y values by key. A key found on only one side takes the other side's first value.
 * The task then passes the ordered points to the static Action.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using System.Drawing;
using OpenCvSharp;

namespace Ralvero.Common.IA
{
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class IAPolyLineDrawTaskConfig : IADrawTaskConfigBase
    {
        /// <summary>
        /// Each names a result read as a set of integers keyed by result key; X and Y values are
        /// paired by matching keys.
        /// </summary>
        public string XKey { get; set; }
        public string YKey { get; set; }
        public IAColorTag Color { get; set; }
        /// <summary>
        /// Defaults to 1 when the INI entry is missing and is passed straight to the drawing call
        /// as the line thickness.
        /// </summary>
        public int LineWidth { get; set; }
        public bool Closed { get; set; }

        protected override bool ReadInner(IniBase ini)
        {
            if (base.ReadInner(ini).Not()) return false;
            XKey = ini.GetValue("XKey", "");
            YKey = ini.GetValue("YKey", "");
            Color = ini.GetValue("Color", new IAColorTag());
            LineWidth = ini.GetValue("LineWidth", 1);
            Closed = ini.GetValue("Closed", false);
            return true;
        }
        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (base.WriteInner(ini, all).Not()) return false;
            ini.SetValue("XKey", XKey);
            ini.SetValue("YKey", YKey);
            ini.SetValue("Color", Color);
            ini.SetValue("LineWidth", LineWidth);
            ini.SetValue("Closed", Closed);
            return true;
        }

        public override void Validate()
        {
        }

        public override IATaskBase CreateTask()
        {
            return new IAPolyLineDrawTask();
        }

        public override List<string> UsedTaskKeys
        {
            get
            {
                var ret = base.UsedTaskKeys;
                ret.AddRange(UsedImageTaskKeys);
                ret.AddRange(IAResult.KeyToTaskKeys(XKey));
                ret.AddRange(IAResult.KeyToTaskKeys(YKey));
                if (Color.Key.Any()) ret.AddRange(Color.TaskKeys);
                return ret;
            }
        }

        [Browsable(false)]
        public override string Name { get { return ResStr(1); } }
        static string ResStr(int no) { return Program.ResStr.Get(nameof(IAPolyLineDrawTask), no); }
        public override IATaskCategory Category { get { return IATaskCategory.ImageDraw; } }
    }

    public class IAPolyLineDrawTask : IADrawTaskBase
    {
        protected override void ActionInner(IADrawTaskConfigBase configBase, IATaskResult taskResult, IplImage srcImg)
        {
            var config = configBase as IAPolyLineDrawTaskConfig;

            var XValues = GetObjects<int>(config.XKey);
            var YValues = GetObjects<int>(config.YKey);
            var color = GetObject(config.Color);

            // Point order follows this list: the X keys in their order, then the keys from Y; the
            // combined list goes through RemoveOverlap before it is used.
            var keys = XValues.Keys.ToList();
            keys.AddRange(YValues.Keys);
            keys = keys.RemoveOverlap();

            IplImage N;

            if (XValues.Any() && YValues.Any())
            {
                foreach (var key in keys)
                {
                    // A key missing on one side borrows that side's first value. Example:
                    // X={a:10,b:20} and Y={a:5} give keys a,b and points (10,5),(20,5).
                    if (XValues.ContainsKey(key).Not()) XValues.Add(key, XValues.First().Value);
                    if (YValues.ContainsKey(key).Not()) YValues.Add(key, YValues.First().Value);
                }

                var pt = keys.Select(i => new Point(XValues[i], YValues[i])).ToList();

                N = Action(srcImg, pt, config.Closed, color, config.LineWidth);
            }
            else
            {
                // If either set is empty, no line is drawn and the output is a clone of the source
                // instead.
                N = srcImg.Clone();
            }

            taskResult.Images.Add("", N);
        }

        /// <summary>
        /// Copies the source into a new image of the same size, depth and channels and draws on
        /// that copy, leaving srcImg unchanged; with closed set, the last point joins back to the
        /// first.
        /// </summary>
        public static IplImage Action(IplImage srcImg, List<Point> pts, bool closed, Color color, int lineWidth)
        {
            var _Values = pts.Select(x => x.ToCvPoint()).ToList();

            var destImg = Cv.CreateImage(srcImg.Size, srcImg.Depth, srcImg.ElemChannels);
            srcImg.Copy(destImg);
            destImg.DrawOrFillPolyLine(new CvPoint[][] { _Values.ToArray() }, closed, OpenCvSharpMixIn.ToCvColor(color), lineWidth, LineType.Link8);

            return destImg;
        }
    }
}
