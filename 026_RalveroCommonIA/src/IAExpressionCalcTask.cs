/*
 * Evaluates a user-written expression once per result index over six source values. The config
 * keeps six source keys in a list, exposes each slot as its own property, and saves them as
 * SrcValueKey0 to SrcValueKey5. The task gathers each source's indexed values, repeats single
 * values across all indices, and passes the values in slot order to Expression.Calc. Each result
 * is stored as "Value" followed by its index.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;

namespace Ralvero.Common.IA
{
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class IAExpressionCalcTaskConfig : IATaskConfigBase
    {
        /// <summary>
        /// The list is created in ReadInner, so ReadInner must run before the SrcValueKeysN
        /// properties or WriteInner are used.
        /// </summary>
        internal List<string> SrcValueKeys { get; set; }
        public string Expression { get; set; }

        /// <summary>
        /// Each property reads and writes one fixed slot of the list, so the property editor can
        /// show the six keys separately.
        /// </summary>
        public string SrcValueKeys0 { get { return SrcValueKeys[0]; } set { SrcValueKeys[0] = value; } }
        public string SrcValueKeys1 { get { return SrcValueKeys[1]; } set { SrcValueKeys[1] = value; } }
        public string SrcValueKeys2 { get { return SrcValueKeys[2]; } set { SrcValueKeys[2] = value; } }
        public string SrcValueKeys3 { get { return SrcValueKeys[3]; } set { SrcValueKeys[3] = value; } }
        public string SrcValueKeys4 { get { return SrcValueKeys[4]; } set { SrcValueKeys[4] = value; } }
        public string SrcValueKeys5 { get { return SrcValueKeys[5]; } set { SrcValueKeys[5] = value; } }

        protected override bool ReadInner(IniBase ini)
        {
            // The six empty slots are created before the base read, so the list has its full
            // length even when the base read fails and returns false.
            SrcValueKeys = new List<string>();
            for (int n = 0; n < 6; n++) SrcValueKeys.Add("");
            if (!base.ReadInner(ini)) return false;
            Expression = ini.GetValue("Expression", "");
            for (int i = 0; i < SrcValueKeys.Count; i++) SrcValueKeys[i] = ini.GetValue(StringMixIn.FormatStr("SrcValueKey{0}", i), "");
            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (!base.WriteInner(ini, all)) return false;
            ini.SetValue("Expression", Expression);
            for (int i = 0; i < SrcValueKeys.Count; i++) ini.SetValue(StringMixIn.FormatStr("SrcValueKey{0}", i), SrcValueKeys[i]);
            return true;
        }

        public override void Validate() { }

        public override IATaskBase CreateTask() { return new IAExpressionCalcTask(); }

        public override List<string> UsedTaskKeys
        {
            get
            {
                List<string> ret = base.UsedTaskKeys;
                // Blank slots are skipped, so only keys that are actually set become dependencies.
                foreach (string key in SrcValueKeys) if (!key.IsNullOrWhiteSpace()) ret.AddRange(IAResult.KeyToTaskKeys(key));
                return ret;
            }
        }

        [Browsable(false)]
        public override string Name { get { return ResStr(1); } }

        static string ResStr(int no)
        {
            return QuadaTor.Program.ResStr.Get("IAExpressionCalcTask", no);
        }

        public override IATaskCategory Category { get { return IATaskCategory.ValueCalc; } }
    }

    public class IAExpressionCalcTask : IATaskBase
    {
        protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
        {
            IAExpressionCalcTaskConfig config = configBase as IAExpressionCalcTaskConfig;
            List<SortedList<int, object>> srcs = new List<SortedList<int, object>>();
            foreach (string key in config.SrcValueKeys)
            {
                // A source with no values becomes a single 0 at index 0. An unused slot therefore
                // passes 0 to the expression.
                SortedList<int, object> objs = GetObjects<object>(key);
                if (objs.Count<=0) objs.Add(0, 0);
                srcs.Add(objs);
            }
            // A source with exactly one value is repeated for every index; any other source must
            // match the first source's count. If the first source has 3 values, a source with 1 or
            // 3 values passes and a source with 2 throws "SrcValue{i} Count error".
            for (int i = 0; i < srcs.Count; i++) if (srcs[i].Count != 1 && srcs.First().Count != srcs[i].Count) throw new Exception(StringMixIn.FormatStr("SrcValue{0} Count error", i));
            SortedList<int, object> objs2 = new SortedList<int, object>();
            // The indices come from the first source. Sources that are not repeated are looked up
            // by the same index, and a missing index throws from the SortedList indexer.
            foreach (int index in srcs.First().Keys.ToList())
            {
                List<object> p = new List<object>();
                foreach (SortedList<int, object> src in srcs)
                {
                    // For example, a first source of {0:2, 1:5} and a second of {0:10} give
                    // argument rows [2,10] and [5,10].
                    p.Add(src.Count == 1 ? src.First().Value : src[index]);
                }
                objs2.Add(index, config.Expression.Calc<object>(p.ToArray()));
            }
            foreach (KeyValuePair<int, object> p in objs2)
            {
                // Results are named "Value0", "Value1" and so on, following the first source's
                // indices.
                taskResult.Objects.Add("Value" + p.Key.ToString(), p.Value);
            }
        }
    }
}
