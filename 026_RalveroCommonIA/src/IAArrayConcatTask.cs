/*
 * Joins two indexed arrays from earlier tasks into one list of objects, keeping only the elements
 * that pass a per-array condition expression. The config stores the two array keys, a starting
 * number for output names and two condition strings. GetWhere fills the {Index} and {Value}
 * placeholders in those strings, both when listing dependencies and when testing each element at
 * run time. The task walks the first array and then the second, keeps matches in that order, and
 * emits them as numbered "Item" objects.
 */
using Ralvero.Common.Data;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Ralvero.Common.IA
{
    [System.ComponentModel.TypeConverter(typeof(Ralvero.Common.UI.CommentPropertyConverter))]
    public class IAArrayConcatTaskConfig : IATaskConfigBase
    {
        public string ArrayTag1 { get; set; }
        public string ArrayTag2 { get; set; }
        public IAIntTag FirstIndex { get; set; }
        public string Where1 { get; set; }
        public string Where2 { get; set; }

        IniFlow<IAArrayConcatTaskConfig> Flow
        {
            get
            {
                IniFlow<IAArrayConcatTaskConfig> flow = new IniFlow<IAArrayConcatTaskConfig>(this);
                flow.Add(x => x.ArrayTag1, "");
                flow.Add(x => x.ArrayTag2, "");
                // Both conditions default to "True", so every element of both arrays is kept
                // unless a filter is set.
                flow.Add(x => x.FirstIndex, (IAIntTag)0);
                flow.Add(x => x.Where1, "True");
                flow.Add(x => x.Where2, "True");
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini)
        {
            if(!base.ReadInner(ini))
                return false;
            return Flow.Read(ini);
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (!base.WriteInner(ini, all))
                return false;
            return Flow.Write(ini, all);
        }

        public override void Validate()
        {
        }

        public override IATaskBase CreateTask()
        {
            return new IAArrayConcatTask();
        }

        public override List<string> UsedTaskKeys
        {
            get
            {
                List<string> ret = base.UsedTaskKeys;
                ret.AddRange(UsedImageTaskKeys);
                ret.AddRange(IAResult.KeyToTaskKeys(ArrayTag1));
                ret.AddRange(IAResult.KeyToTaskKeys(ArrayTag2));
                if (FirstIndex.Key.Any())
                    ret.AddRange(FirstIndex.TaskKeys);
                // The conditions are filled with index 0 and value 0 only so the expression can be
                // scanned for the task keys it names; these numbers are never evaluated for a
                // result.
                ret.AddRange(IAResult.ExpressionToTaskKeys(GetWhere(1, 0, 0)));
                ret.AddRange(IAResult.ExpressionToTaskKeys(GetWhere(2, 0, 0)));
                return ret;
            }
        }

        /// <summary>
        /// Selects Where2 when no is 2 and Where1 for any other number, then puts each
        /// placeholder's value in brackets. For example, "{Value} &gt; 5" with index 2 and value 7
        /// becomes "(7) &gt; 5"; the value is inserted as its string form.
        /// </summary>
        internal string GetWhere(int no, int index, object value)
        {
            return (no == 2 ? Where2 : Where1).Replace("{Index}", "(" + index + ")").Replace("{Value}", "(" + value + ")");
        }

        [System.ComponentModel.Browsable(false)]
        public override string Name { get { return ResStr(1); } }
        static string ResStr(int no) { return Program.ResStr.Get("IAArrayConcatTask", no); }
        public override IATaskCategory Category { get { return IATaskCategory.ValueCalc; } }
    }

    public class IAArrayConcatTask : IATaskBase
    {
        protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
        {
            IAArrayConcatTaskConfig config = configBase as IAArrayConcatTaskConfig;
            int firstIndex = this.GetObject<int>(config.FirstIndex);
            var ary1 = this.GetObjects<object>(config.ArrayTag1);
            var ary2 = this.GetObjects<object>(config.ArrayTag2);
            List<object> list = new List<object>();
            // Every element of the first array is tested and added before any element of the
            // second, each in the order GetObjects returns them.
            foreach (var data in ary1)
                if(this.GetObjectByExpression<bool>(config.GetWhere(1, data.Key, data.Value)))
                    list.Add(data.Value);
            foreach (var data in ary2)
                if (this.GetObjectByExpression<bool>(config.GetWhere(2, data.Key, data.Value)))
                    list.Add(data.Value);
            // Output names count from FirstIndex over the kept elements only. With FirstIndex 1
            // and three matches, they are Item1, Item2 and Item3, whatever the source indices
            // were.
            list.ForEach((i, item) => taskResult.Objects.Add("Item" + (i + firstIndex), item));
        }
    }
}
