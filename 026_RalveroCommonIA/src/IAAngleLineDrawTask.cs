/*
 * Draws one or more straight lines onto a copy of an image, each starting at an X/Y point and
 * running at a given angle for a given length. The config class persists the four tags, the color
 * and the width, and reports the task keys the tags depend on. At run time the task resolves each
 * tag to an indexed set of values and merges their indices. For an index a tag lacks, it uses that
 * tag's first value, then draws one line per index onto the copy.
 */
using Ralvero.Common.Data;
using System.Collections.Generic;
using System.Linq;
using OpenCvSharp;
using OpenCvSharp.Extensions;

namespace Ralvero.Common.IA
{
    [System.ComponentModel.TypeConverter(typeof(Ralvero.Common.UI.CommentPropertyConverter))]
    public class IAAngleLineDrawTaskConfig : IADrawTaskConfigBase
    {
        public IAIntTag X { get; set; }
        public IAIntTag Y { get; set; }
        public IADoubleTag Radius { get; set; }
        public IADoubleTag Angle { get; set; }
        public System.Drawing.Color Color { get; set; }
        public int LineWidth { get; set; }

        /// <summary>
        /// Color has no direct flow mapping, so it is read and saved by hand as one ARGB integer
        /// under "Color", with 0 when the key is missing. Its place among the Add calls sets its
        /// position in the read and write order.
        /// </summary>
        IniFlow<IAAngleLineDrawTaskConfig> Flow
        {
            get
            {
                IniFlow<IAAngleLineDrawTaskConfig> flow = new IniFlow<IAAngleLineDrawTaskConfig>(this);
                flow.Add(x => x.X, new IAIntTag(100));
                flow.Add(x => x.Y, new IAIntTag(100));
                flow.Add(x => x.Radius, new IADoubleTag(100));
                flow.Add(x => x.Angle, new IADoubleTag(0));
                flow.AddRead(() =>
                {
                    Color = System.Drawing.Color.FromArgb(flow.Ini.GetValue("Color", 0));
                });
                flow.AddWrite(() =>
                {
                    flow.Ini.SetValue("Color", Color.ToArgb());
                });
                flow.Add(x => x.LineWidth, 1);
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini)
        {
            if (!base.ReadInner(ini))
                return false;
            return Flow.Read(ini);
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (!base.WriteInner(ini, all))
                return false;
            return Flow.Write(ini, all);
        }

        /// <summary>
        /// No limits are enforced here, so LineWidth and the tag values reach the drawing code as
        /// entered.
        /// </summary>
        public override void Validate()
        {
        }

        public override IATaskBase CreateTask()
        {
            return new IAAngleLineDrawTask();
        }

        public override List<string> UsedTaskKeys
        {
            get
            {
                List<string> ret = base.UsedTaskKeys;
                ret.AddRange(UsedImageTaskKeys);
                if (X.Key.Any())
                    ret.AddRange(X.TaskKeys);
                if (Y.Key.Any())
                    ret.AddRange(Y.TaskKeys);
                if (Radius.Key.Any())
                    ret.AddRange(Radius.TaskKeys);
                if (Angle.Key.Any())
                    ret.AddRange(Angle.TaskKeys);
                return ret;
            }
        }

        [System.ComponentModel.Browsable(false)]
        public override string Name { get { return ResStr(1); } }
        static string ResStr(int no) { return Program.ResStr.Get("IAAngleLineDrawTask", no); }
        public override IATaskCategory Category { get { return IATaskCategory.ImageDraw; } }
    }

    public class IAAngleLineDrawTask : IADrawTaskBase
    {
        protected override void ActionInner(IADrawTaskConfigBase configBase, IATaskResult taskResult, IplImage srcImg)
        {
            IAAngleLineDrawTaskConfig config = configBase as IAAngleLineDrawTaskConfig;
            var xs = this.GetObjects<int>(config.X);
            var ys = this.GetObjects<int>(config.Y);
            var rdus = this.GetObjects<double>(config.Radius);
            var ags = this.GetObjects<double>(config.Angle);
            // The index set is the union of indices from all four tags, with duplicates removed by
            // RemoveOverlap.
            var indices = xs.Keys.ToList();
            indices.AddRange(ys.Keys);
            indices.AddRange(rdus.Keys);
            indices.AddRange(ags.Keys);
            indices = indices.RemoveOverlap();
            foreach (var no in indices)
            {
                // A tag that lacks an index gets its first value. For example, X with indices 0, 1
                // and 2 and a single Y at index 0 gives three lines sharing that Y. First() throws
                // if a tag has no values at all while another tag has some.
                if (!xs.ContainsKey(no))
                    xs.Add(no, xs.First().Value);
                if (!ys.ContainsKey(no))
                    ys.Add(no, ys.First().Value);
                if (!rdus.ContainsKey(no))
                    rdus.Add(no, rdus.First().Value);
                if (!ags.ContainsKey(no))
                    ags.Add(no, ags.First().Value);
            }
            // The source is copied into a new image of the same format, so the lines go onto the
            // copy and srcImg stays unchanged.
            IplImage dest = Cv.CreateImage(srcImg.Size, srcImg.Depth, srcImg.ElemChannels);
            srcImg.Copy(dest);
            foreach (var no in indices)
            {
                var src = new CvPoint(xs[no], ys[no]);
                // The end point is computed in float from the start point with GetAngleOffset,
                // taking the angle and radius, then converted back to an integer point for
                // drawing.
                var dst = src.ToPointF().GetAngleOffset(ags[no].ToFloat(), rdus[no].ToFloat()).ToPoint().ToCvPoint();
                dest.DrawLine(src, dst, config.Color.ToCvColor(), config.LineWidth);
            }
            taskResult.Images.Add("", dest);
        }
    }
}
