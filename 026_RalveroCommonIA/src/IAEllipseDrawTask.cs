/*
 * Draws one or more ellipses onto a copy of an input image. The config class stores the position,
 * size, angle and colour as tags and reads and writes them through an ini object. It also reports
 * the keys of other tasks whose results the tags are bound to. The task resolves each tag into a
 * list of values keyed by result index, checks that the lists line up, and draws one ellipse per
 * index. When XyIsCenter is set, X/Y is the ellipse centre and the angle is applied. Otherwise X/Y
 * is the top-left corner of a bounding box and the angle must be zero.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using OpenCvSharp;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;

namespace Ralvero.Common.IA
{
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class IAEllipseDrawTaskConfig : IADrawTaskConfigBase
    {
        public IAIntTag X { get; set; }

        public IAIntTag Y { get; set; }

        public IAIntTag Width { get; set; }

        public IAIntTag Height { get; set; }

        public IAColorTag Color { get; set; }

        public int LineWidth { get; set; }

        public bool XyIsCenter { get; set; }

        public IADoubleTag Angle { get; set; }

        protected override bool ReadInner(IniBase ini)
        {
            if (!base.ReadInner(ini)) return false;
            X = ini.GetValue("X", new IAIntTag(100));
            Y = ini.GetValue("Y", new IAIntTag(100));
            Width = ini.GetValue("Width", new IAIntTag(100));
            Height = ini.GetValue("Height", new IAIntTag(100));
            Color = ini.GetValue("Color", new IAColorTag(0));
            // In OpenCV drawing calls a negative thickness fills the shape, so the default of -1
            // draws solid ellipses.
            LineWidth = ini.GetValue("LineWidth", -1);
            XyIsCenter = ini.GetValue("XyIsCenter", false);
            Angle = ini.GetValue("Angle", new IADoubleTag(0.0));
            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (!base.WriteInner(ini, all)) return false;
            ini.SetValue("X", X);
            ini.SetValue("Y", Y);
            ini.SetValue("Width", Width);
            ini.SetValue("Height", Height);
            ini.SetValue("Color", Color);
            ini.SetValue("LineWidth", LineWidth);
            ini.SetValue("XyIsCenter", XyIsCenter);
            ini.SetValue("Angle", Angle);
            return true;
        }

        public override void Validate() { }

        public override IATaskBase CreateTask() { return new IAEllipseDrawTask(); }

        /// <summary>
        /// Gathers the keys of tasks this config depends on: the base keys, the image keys, and the
        /// task keys of each tag that is bound to a key. A tag with an empty Key is a fixed value
        /// and adds nothing. LineWidth and XyIsCenter are plain values and never appear here.
        /// </summary>
        public override List<string> UsedTaskKeys
        {
            get
            {
                List<string> ret = base.UsedTaskKeys;
                ret.AddRange(UsedImageTaskKeys);
                if (X.Key.Any()) ret.AddRange(X.TaskKeys);
                if (Y.Key.Any()) ret.AddRange(Y.TaskKeys);
                if (Width.Key.Any()) ret.AddRange(Width.TaskKeys);
                if (Height.Key.Any()) ret.AddRange(Height.TaskKeys);
                if (Angle.Key.Any()) ret.AddRange(Angle.TaskKeys);
                if (Color.Key.Any()) ret.AddRange(Color.TaskKeys);
                return ret;
            }
        }

        [Browsable(false)]
        public override string Name { get { return ResStr(1); } }

        static string ResStr(int no)
        {
            return QuadaTor.Program.ResStr.Get("IAEllipseDrawTask", no);
        }

        public override IATaskCategory Category { get { return IATaskCategory.ImageDraw; } }
    }

    public class IAEllipseDrawTask : IADrawTaskBase
    {
        protected override void ActionInner(IADrawTaskConfigBase configBase, IATaskResult taskResult, IplImage srcImg)
        {
            IAEllipseDrawTaskConfig config = configBase as IAEllipseDrawTaskConfig;
            SortedList<int, int> xs = GetObjects<int>(config.X);
            SortedList<int, int> ys = GetObjects<int>(config.Y);
            SortedList<int, int> wTHs = GetObjects<int>(config.Width);
            SortedList<int, int> hs = GetObjects<int>(config.Height);
            // The colour is resolved once as a single value, so every ellipse drawn by this task
            // shares it.
            CvColor c = GetObject<System.Drawing.Color>(config.Color).ToCvColor();
            SortedList<int, double> angles = GetObjects<double>(config.Angle);
            // Every per-ellipse list must have exactly as many entries as the X list, or the task
            // fails before anything is drawn.
            if (xs.Count != ys.Count) throw new Exception("Y Count error");
            if (xs.Count != wTHs.Count) throw new Exception("Width Count error");
            if (xs.Count != hs.Count) throw new Exception("Height Count error");
            if (xs.Count != angles.Count) throw new Exception("Angle Count error");
            // The drawing goes onto a new image with the same size, depth and channel count, so
            // the source image is left unchanged.
            IplImage r = srcImg.Size.CreateImage(srcImg.Depth, srcImg.ElemChannels);
            srcImg.Copy(r);
            foreach (int n in xs.Keys)
            {
                // The counts already match, but the indices can still differ, for example X at
                // {0,1} and Y at {0,2}; these checks catch that case. The X check itself always
                // passes because n comes from xs.
                if (!xs.ContainsKey(n)) throw new Exception("X index error");
                if (!ys.ContainsKey(n)) throw new Exception("Y index error");
                if (!wTHs.ContainsKey(n)) throw new Exception("Width index error");
                if (!hs.ContainsKey(n)) throw new Exception("Height index error");
                if (!angles.ContainsKey(n)) throw new Exception("Angles index error");
                if (config.XyIsCenter)
                {
                    // DrawEllipse takes half-axes, so the size is halved. For example, X=200,
                    // Y=150, Width=100 and Height=60 give an ellipse centred at (200,150) with
                    // axes 50 and 30, rotated by the angle.
                    r.DrawEllipse(new CvPoint(xs[n], ys[n]), new CvSize(wTHs[n], hs[n]).Divide(2), angles[n], 0, 360, c, config.LineWidth);
                }
                else
                {
                    // An axis-aligned bounding box cannot carry a rotation, so in corner mode any
                    // angle that is not near zero is rejected.
                    if (!angles[n].Nearly0()) throw Exceptions.ArgumentInvalid("Angle!=0");
                    CvRect rect = new CvRect(xs[n], ys[n], wTHs[n], hs[n]);
                    // For example, X=10, Y=20, Width=100 and Height=60 give a box whose centre is
                    // about (60,50), and the ellipse has half-axes 50 and 30 inside that box.
                    r.DrawEllipse(rect.Center(), rect.Size.Divide(2), 0, 0, 360, c, config.LineWidth);
                }
            }
            // The finished image is stored under the empty key, which makes it this task's main
            // image result.
            taskResult.Images.Add("", r);
        }
    }
}
