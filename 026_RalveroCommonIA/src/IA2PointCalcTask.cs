/*
 * Computes the distance, coordinate difference, midpoint and angle between (X1,Y1) and (X2,Y2) for
 * one or more indexed point pairs. The config class reads and writes the four double tags in an
 * INI section, lists the task keys the tags depend on, and creates the task. The task gets each
 * tag's values as index-keyed dictionaries and fills gaps so every index has all four coordinates.
 * It then writes six named results for each index.
 */
using Ralvero.Common.Data;
using OpenCvSharp;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;

namespace Ralvero.Common.IA
{
    [TypeConverter(typeof(Ralvero.Common.UI.CommentPropertyConverter))]
    public class IA2PointCalcTaskConfig : IATaskConfigBase
    {
        public IADoubleTag X1 { get; set; }
        public IADoubleTag Y1 { get; set; }
        public IADoubleTag X2 { get; set; }
        public IADoubleTag Y2 { get; set; }

        protected override bool ReadInner(Ralvero.Common.Data.IniBase ini)
        {
            if (base.ReadInner(ini).Not()) return false;

            // A missing entry defaults to a constant tag of 0, so an unset coordinate becomes the
            // origin instead of failing.
            this.X1 = ini.GetValue<IADoubleTag>(nameof(X1), new IADoubleTag(0));
            this.Y1 = ini.GetValue<IADoubleTag>(nameof(Y1), new IADoubleTag(0));
            this.X2 = ini.GetValue<IADoubleTag>(nameof(X2), new IADoubleTag(0));
            this.Y2 = ini.GetValue<IADoubleTag>(nameof(Y2), new IADoubleTag(0));
            return true;
        }
        protected override bool WriteInner(Ralvero.Common.Data.IniBase ini, bool all)
        {
            if (base.WriteInner(ini, all).Not()) return false;

            ini.SetValue(nameof(X1), this.X1);
            ini.SetValue(nameof(Y1), this.Y1);
            ini.SetValue(nameof(X2), this.X2);
            ini.SetValue(nameof(Y2), this.Y2);
            return true;
        }

        public override void Validate()
        {
        }

        public override IATaskBase CreateTask()
        {
            return new IA2PointCalcTask();
        }

        public override List<string> UsedTaskKeys
        {
            get
            {
                var ret = base.UsedTaskKeys;
                // A tag with an empty key adds no task keys; only tags whose key is set add the
                // tasks they read from.
                if (this.X1.Key.Any()) ret.AddRange(this.X1.TaskKeys);
                if (this.Y1.Key.Any()) ret.AddRange(this.Y1.TaskKeys);
                if (this.X2.Key.Any()) ret.AddRange(this.X2.TaskKeys);
                if (this.Y2.Key.Any()) ret.AddRange(this.Y2.TaskKeys);
                return ret;
            }
        }

        //Overwritable
        [Browsable(false)]
        public override string Name { get { return ResStr(1); } }

        //Not overwritable
        static string ResStr(int no) { return Program.ResStr.Get("IA2PointCalcTask", no); }

        public override IATaskCategory Category { get { return IATaskCategory.ValueCalc; } }
    }

    public class IA2PointCalcTask : IATaskBase
    {
        protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
        {
            var config = configBase as IA2PointCalcTaskConfig;

            var x1 = GetObjects<double>(config.X1);
            var y1 = GetObjects<double>(config.Y1);
            var x2 = GetObjects<double>(config.X2);
            var y2 = GetObjects<double>(config.Y2);
            // Each coordinate needs at least one value, which also ensures First() below has an
            // element to return.
            if (x1.Count == 0) throw new Exception("X1 Count error");
            if (y1.Count == 0) throw new Exception("Y1 Count error");
            if (x2.Count == 0) throw new Exception("X2 Count error");
            if (y2.Count == 0) throw new Exception("Y2 Count error");

            // This is the union of indices from all four sources, so a pair is produced for every
            // index that any coordinate has.
            var idxs = x1.Keys.ToList();
            idxs.AddRange(y1.Keys.ToList());
            idxs.AddRange(x2.Keys.ToList());
            idxs.AddRange(y2.Keys.ToList());
            idxs = idxs.RemoveOverlap();
            foreach (int item in idxs)
            {
                // When a source lacks an index, it uses its own first value there, so a single
                // value is spread across all indices. Example: X1 has indices 0 and 1, and Y1 has
                // only index 0 with 5.0, so Y1[1] becomes 5.0 and both pairs use y = 5.
                if (x1.ContainsKey(item).Not()) x1.Add(item, x1.First().Value);
                if (y1.ContainsKey(item).Not()) y1.Add(item, y1.First().Value);
                if (x2.ContainsKey(item).Not()) x2.Add(item, x2.First().Value);
                if (y2.ContainsKey(item).Not()) y2.Add(item, y2.First().Value);
            }

            foreach (int i in idxs)
            {
                PointF pt1 = new PointF(x1[i].ToFloat(), y1[i].ToFloat());
                PointF pt2 = new PointF(x2[i].ToFloat(), y2[i].ToFloat());

                // Each result name ends in the index, e.g. index 0 gives "Distance0", "Dif.X0",
                // "Center.Y0" and "Angle0".
                taskResult.Objects.Add("Distance" + i, pt1.GetDistance(pt2));
                taskResult.Objects.Add("Dif.X" + i, pt1.GetDif(pt2).X);
                taskResult.Objects.Add("Dif.Y" + i, pt1.GetDif(pt2).Y);
                // The midpoint is computed in float: pt1 (0,0) and pt2 (4,2) give Center.X 2 and
                // Center.Y 1.
                taskResult.Objects.Add("Center.X" + i, (pt1.X + pt2.X) / 2);
                taskResult.Objects.Add("Center.Y" + i, (pt1.Y + pt2.Y) / 2);

                // The sign of GetAngle's result is reversed before it is stored.
                taskResult.Objects.Add("Angle" + i, pt1.GetAngle(pt2) * -1); //Radian
            }
        }
    }
}
