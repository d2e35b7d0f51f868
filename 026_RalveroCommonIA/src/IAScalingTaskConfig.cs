/*
 * Holds the scaling task's settings: a source image key, two source and two destination value
 * tags, and a parallel count. Reading and writing go through an IniFlow built fresh on each call,
 * which registers the base read and write before the properties and their defaults.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Linq.Expressions;

namespace Ralvero.Common.IA
{
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class IAScalingTaskConfig : IATaskConfigBase
    {
        public IADoubleTag SrcValue1
        {
            get; set;
        }
        public IADoubleTag SrcValue2
        {
            get; set;
        }
        public IADoubleTag DestValue1
        {
            get; set;
        }
        public IADoubleTag DestValue2
        {
            get; set;
        }
        public int ParallelCount { get; set; }

        private IniFlow<IAScalingTaskConfig> CreateFlow()
        {
            var flow = new IniFlow<IAScalingTaskConfig>(this);
            // The lambdas hold off base.ReadInner and base.WriteInner until the flow runs. They
            // call the base versions rather than these overrides, which would otherwise lead back
            // into CreateFlow and recurse.
            flow.AddRead(() => base.ReadInner(flow.Ini));
            flow.AddWrite(() => base.WriteInner(flow.Ini, flow.All));
            flow.Add(x => x.SrcImgKey, "");
            // The values default to an identity mapping (0 to 0, 1 to 1), so a fresh setting
            // has distinct source points.
            flow.Add(x => x.SrcValue1, new IADoubleTag(0));
            flow.Add(x => x.SrcValue2, new IADoubleTag(1));
            flow.Add(x => x.DestValue1, new IADoubleTag(0));
            flow.Add(x => x.DestValue2, new IADoubleTag(1));
            // This default of 1 is what the task hands to IAParallelTask.Action as the parallel
            // count.
            flow.Add(x => x.ParallelCount, 1);
            return flow;
        }
        protected override bool ReadInner(IniBase ini)
        {
            return CreateFlow().Read(ini);
        }
        protected override bool WriteInner(IniBase ini, bool all)
        {
            return CreateFlow().Write(ini, all);
        }
        public override void Validate()
        {
        }

        public override IATaskBase CreateTask()
        {
            return new IAScalingTask();
        }
        /// <summary>
        /// Adds the source image's task keys, plus the TaskKeys of each of the four value tags
        /// whose Key is non-empty.
        /// </summary>
        public override List<string> UsedTaskKeys
        {
            get
            {
                var ret = base.UsedTaskKeys;
                ret.AddRange(UsedImageTaskKeys);
                if (SrcValue1.Key.Any()) ret.AddRange(SrcValue1.TaskKeys);
                if (SrcValue2.Key.Any()) ret.AddRange(SrcValue2.TaskKeys);
                if (DestValue1.Key.Any()) ret.AddRange(DestValue1.TaskKeys);
                if (DestValue2.Key.Any()) ret.AddRange(DestValue2.TaskKeys);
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
                // The name here is a fixed literal, not a resource-table lookup as in the other
                // configs. It is hidden from the property grid.
                return "スケーリング";
            }
        }
        public override IATaskCategory Category
        {
            get
            {
                return IATaskCategory.ImageProcess;
            }
        }

        /// <summary>
        /// Starts as an empty string, so the key is empty rather than null before the first read.
        /// </summary>
        public string SrcImgKey { get; set; } = "";
    }
}
