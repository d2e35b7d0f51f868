/*
 * Draws one or more circles onto a copy of a source image. The config reads and writes centre,
 * radius, colour and line width to an ini section with defaults, and lists the tasks its tag
 * values depend on. The runtime task it creates resolves each tag into values keyed by index,
 * checks that the counts match, and draws one circle per index. The copy is added to the task
 * result, so the source image is not modified.
 */
using Ralvero.Common.Data;
using OpenCvSharp;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Design;
using System.Linq;
using Ralvero.Common.UI;

namespace Ralvero.Common.IA
{
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class IACircleDrawTaskConfig : IADrawTaskConfigBase
    {
        public IAIntTag X { get; set; }

        public IAIntTag Y { get; set; }

        public IAIntTag Radius { get; set; }

        public IAColorTag Color { get; set; }

        public int LineWidth { get; set; }

        protected override bool ReadInner(IniBase ini)
        {
            if (base.ReadInner(ini).Not())
                return false;

            X = ini.GetValue<IAIntTag>("X", new IAIntTag(100));
            Y = ini.GetValue<IAIntTag>("Y", new IAIntTag(100));
            Radius = ini.GetValue<IAIntTag>("Radius", new IAIntTag(50));
            Color = ini.GetValue<IAColorTag>("Color", new IAColorTag(0));
            // -1 is the OpenCV thickness that fills the circle instead of outlining it.
            LineWidth = ini.GetValue<int>("LineWidth", -1);

            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (base.WriteInner(ini, all).Not())
                return false;

            ini.SetValue<IAIntTag>("X", X);
            ini.SetValue<IAIntTag>("Y", Y);
            ini.SetValue<IAIntTag>("Radius", Radius);
            ini.SetValue<IAColorTag>("Color", Color);
            ini.SetValue<int>("LineWidth", LineWidth);

            return true;
        }

        public override void Validate()
        {
        }

        public override IATaskBase CreateTask()
        {
            return new IACircleDrawTask();
        }

        /// <summary>
        /// Tags with a non-empty Key pull their value from another task, so only those add that
        /// task's keys. A tag holding a literal adds nothing.
        /// </summary>
        public override List<string> UsedTaskKeys
        {
            get
            {
                var list = base.UsedTaskKeys;

                list.AddRange(UsedImageTaskKeys);

                if (X.Key.Any())
                {
                    list.AddRange(X.TaskKeys);
                }

                if (Y.Key.Any())
                {
                    list.AddRange(Y.TaskKeys);
                }

                if (Radius.Key.Any())
                {
                    list.AddRange(Radius.TaskKeys);
                }

                if (Color.Key.Any())
                {
                    list.AddRange(Color.TaskKeys);
                }

                return list;
            }
        }

        [Browsable(false)]
        public override string Name
        {
            get { return ResStr(1); }
        }

        static string ResStr(int no)
        {
            return Program.ResStr.Get("IACircleDrawTask", no);
        }

        public override IATaskCategory Category
        {
            get { return IATaskCategory.ImageDraw; }
        }
    }

    public class IACircleDrawTask : IADrawTaskBase
    {
        protected override void ActionInner(IADrawTaskConfigBase configBase, IATaskResult taskResult, IplImage srcImg)
        {
            var config = configBase as IACircleDrawTaskConfig;

            // Each tag may resolve to several values. For example, three X values, three Y values
            // and one Radius value fail the radius count check before any image is allocated.
            var xs = GetObjects<int>(config.X);
            var ys = GetObjects<int>(config.Y);
            var radiuses = GetObjects<int>(config.Radius);

            var color = GetObject<Color>(config.Color).ToCvColor();

            if (xs.Count != ys.Count)
            {
                throw new Exception("Y Count error");
            }

            if (xs.Count != radiuses.Count)
            {
                throw new Exception("Radius Count error");
            }

            // The circles are drawn on this copy so that srcImg stays as it was for other tasks
            // reading it.
            var dstImg = Cv.CreateImage(srcImg.Size, srcImg.Depth, srcImg.ElemChannels);
            srcImg.Copy(dstImg);

            // Equal counts do not guarantee equal index sets, so each index is looked up in ys and
            // radiuses. dstImg is released before throwing, because it has not yet been handed to
            // the result.
            foreach (var idx in xs.Keys)
            {
                if (xs.ContainsKey(idx).Not())
                {
                    throw new Exception("X index error");
                }

                if (ys.ContainsKey(idx).Not())
                {
                    dstImg.Dispose();
                    throw new Exception("Y index error");
                }

                if (radiuses.ContainsKey(idx).Not())
                {
                    dstImg.Dispose();
                    throw new Exception("Radius index error");
                }

                var center = new CvPoint(xs[idx], ys[idx]);

                dstImg.DrawCircle(center, radiuses[idx], color, config.LineWidth);
            }

            // dstImg is stored in the result rather than disposed here.
            taskResult.Images.Add("", dstImg);
        }
    }
}
