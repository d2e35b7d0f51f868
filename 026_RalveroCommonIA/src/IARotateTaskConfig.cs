/*
 * Holds the rotation task's settings and stores them in an ini store after the base fields. The
 * centre coordinates and the angle are tags; each one with a non-empty Key adds its TaskKeys to
 * the dependency list. The task itself is created by CreateTask.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using OpenCvSharp;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;

namespace Ralvero.Common.IA
{
    using Interpolation = OpenCvSharp.Interpolation; // not Ralvero.Common's Interpolation class
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class IARotateTaskConfig : IATaskConfigBase
    {
        public string SrcImgKey { get; set; }
        public IAIntTag CenterX { get; set; }
        public IAIntTag CenterY { get; set; }
        public IADoubleTag Angle { get; set; }
        /// <summary>
        /// IARotateTask ORs this value with FillOutliers, so only the interpolation method is
        /// chosen here.
        /// </summary>
        public Interpolation Interpolation { get; set; }
        /// <summary>
        /// IARotateTask converts this with ToCvColor and paints it wherever the rotated image
        /// leaves no source pixel.
        /// </summary>
        public Color OutlierColor { get; set; }

        protected override bool ReadInner(IniBase ini)
        {
            if (!base.ReadInner(ini)) return false;

            // The defaults are an empty image key, -1 centres (read by IARotateTask as the image
            // midpoint), an angle of 0, cubic interpolation and a black fill.
            SrcImgKey = ini.GetValue<string>("SrcImgKey", "");
            CenterX = ini.GetValue("CenterX", new IAIntTag(-1));
            CenterY = ini.GetValue("CenterY", new IAIntTag(-1));
            Angle = ini.GetValue("Angle", new IADoubleTag(0));
            Interpolation = ini.GetValue<Interpolation>("Interpolation", Interpolation.Cubic);
            OutlierColor = ini.GetValue<Color>("OutlierColor", Color.Black);

            return true;
        }
        protected override bool WriteInner(IniBase ini, bool all)
        {
            // If the base write fails, false is returned and none of this class's values are
            // written.
            if (!base.WriteInner(ini, all)) return false;

            ini.SetValue<string>("SrcImgKey", SrcImgKey);
            ini.SetValue<IAIntTag>("CenterX", CenterX);
            ini.SetValue<IAIntTag>("CenterY", CenterY);
            ini.SetValue<IADoubleTag>("Angle", Angle);
            ini.SetValue<Interpolation>("Interpolation", Interpolation);
            ini.SetValue<Color>("OutlierColor", OutlierColor);

            return true;
        }
        public override void Validate()
        {
        }

        public override IATaskBase CreateTask()
        {
            return new IARotateTask();
        }
        /// <summary>
        /// Adds the source image's task keys, plus the TaskKeys of each of the three tags whose Key
        /// is non-empty.
        /// </summary>
        public override List<string> UsedTaskKeys
        {
            get
            {
                var ret = base.UsedTaskKeys;
                ret.AddRange(UsedImageTaskKeys);
                if (CenterX.Key.Any()) ret.AddRange(CenterX.TaskKeys);
                if (CenterY.Key.Any()) ret.AddRange(CenterY.TaskKeys);
                if (Angle.Key.Any()) ret.AddRange(Angle.TaskKeys);
                return ret;
            }
        }
        public override List<string> UsedImageTaskKeys
        {
            get
            {
                var ret = base.UsedImageTaskKeys;
                ret.AddRange(IAResult.KeyToTaskKeys(SrcImgKey));
                return ret;
            }
        }
        [Browsable(false)]
        public override string Name
        {
            get
            {
                // The name is the resource entry for "IARotateTask" at index 1, hidden from the
                // property grid.
                return ResStr(1);
            }
        }
        static string ResStr(int no)
        {
            return Program.ResStr.Get("IARotateTask", no);
        }
        public override IATaskCategory Category
        {
            get
            {
                return IATaskCategory.ImageProcess;
            }
        }
    }
}
