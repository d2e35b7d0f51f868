/*
 * Fits an ellipse to each contour stored under a configured result key and publishes the fitted
 * centre, size and angle as numeric results. The config keeps only the contour key and declares it
 * as a dependency. The task walks the indexed contours, skips any contour with fewer than five
 * points, and calls OpenCV's FitEllipse2 on the rest.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using OpenCvSharp;
using System.Collections.Generic;
using System.ComponentModel;

namespace Ralvero.Common.IA
{
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class IAEllipseFitTaskConfig : IATaskConfigBase
    {
        public string ContourKey { get; set; }

        protected override bool ReadInner(IniBase ini)
        {
            if (!base.ReadInner(ini)) return false;
            ContourKey = ini.GetValue("ContourKey", "");
            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (!base.WriteInner(ini, all)) return false;
            ini.SetValue("ContourKey", ContourKey);
            return true;
        }

        public override void Validate() { }

        public override IATaskBase CreateTask() { return new IAEllipseFitTask(); }

        public override List<string> UsedTaskKeys
        {
            get
            {
                List<string> ret = base.UsedTaskKeys;
                // The contour key is the only input, so the tasks it refers to are the only
                // dependencies added on top of the base keys.
                ret.AddRange(IAResult.KeyToTaskKeys(ContourKey));
                return ret;
            }
        }

        public override List<string> UsedImageTaskKeys { get { return base.UsedImageTaskKeys; } }

        [Browsable(false)]
        public override string Name { get { return "楕円フィッティング"; } }

        public override IATaskCategory Category { get { return IATaskCategory.ImageCalc; } }
    }

    public class IAEllipseFitTask : IATaskBase
    {
        protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
        {
            IAEllipseFitTaskConfig config = configBase as IAEllipseFitTaskConfig;
            // Each contour keeps its own index, and that index becomes the prefix of every value
            // produced from it.
            GetObjects<CvSeq<CvPoint>>(config.ContourKey).ForEach((index, contour) =>
                {
                    // FitEllipse2 needs at least five points, so a smaller contour is skipped.
                    if (contour.Total < 5) return;
                    CvBox2D ell = Cv.FitEllipse2(contour);
                    // For contour 3 the names are "3.Center.X", "3.Center.Y", "3.Size.Width",
                    // "3.Size.Height" and "3.Angle". A skipped contour leaves a gap in these
                    // indices.
                    taskResult.Objects.Add(string.Format("{0}.Center.X", index), ell.Center.X);
                    taskResult.Objects.Add(string.Format("{0}.Center.Y", index), ell.Center.Y);
                    taskResult.Objects.Add(string.Format("{0}.Size.Width", index), ell.Size.Width);
                    taskResult.Objects.Add(string.Format("{0}.Size.Height", index), ell.Size.Height);
                    taskResult.Objects.Add(string.Format("{0}.Angle", index), ell.Angle);
                });
        }
    }
}
