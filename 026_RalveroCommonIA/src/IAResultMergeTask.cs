/*
 * Merges the images and objects of up to five other tasks' results into this task's result.
 * IAResultMergeTaskConfig stores the source task keys as SrcTaskKey1 to SrcTaskKey5 and reports
 * the non-blank ones as dependencies. IAResultMergeTask copies entries from each source in key
 * order. A name already present in the target is skipped, so the earlier source keeps it.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using OpenCvSharp;
using System.Collections.Generic;
using System.Linq;

namespace Ralvero.Common.IA
{
    [System.ComponentModel.TypeConverter(typeof(Ralvero.Common.UI.CommentPropertyConverter))]
    public class IAResultMergeTaskConfig : IATaskConfigBase
    {
        // SrcTaskKeys
        internal OneBasedList<string> SrcTaskKeys { get; set; }

        public string SrcTaskKey1 { get { return SrcTaskKeys[1]; } set { SrcTaskKeys[1] = value; } }

        public string SrcTaskKey2 { get { return SrcTaskKeys[2]; } set { SrcTaskKeys[2] = value; } }

        public string SrcTaskKey3 { get { return SrcTaskKeys[3]; } set { SrcTaskKeys[3] = value; } }

        public string SrcTaskKey4 { get { return SrcTaskKeys[4]; } set { SrcTaskKeys[4] = value; } }

        public string SrcTaskKey5 { get { return SrcTaskKeys[5]; } set { SrcTaskKeys[5] = value; } }

        protected override bool ReadInner(IniBase ini)
        {
            // Five blank slots are created before reading, so SrcTaskKey1 to SrcTaskKey5 always
            // exist; reading then fills them by their one-based numbers.
            SrcTaskKeys = new OneBasedList<string>();
            for (int keyNo = 1; keyNo <= 5; keyNo++)
            {
                SrcTaskKeys.Add("");
            }

            if (!base.ReadInner(ini)) return false;

            foreach (var srcKeyNo in SrcTaskKeys.Keys.ToList())
            {
                // Each slot reads the entry "SrcTaskKey" plus its number, and a missing entry
                // reads as blank.
                SrcTaskKeys[srcKeyNo] = ini.GetValue("SrcTaskKey" + srcKeyNo, "");
            }
            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (!base.WriteInner(ini, all)) return false;

            foreach (var srcKeyNo in SrcTaskKeys.Keys.ToList())
            {
                ini.SetValue("SrcTaskKey" + srcKeyNo, SrcTaskKeys[srcKeyNo]);
            }
            return true;
        }

        public override void Validate()
        {
        }

        public override IATaskBase CreateTask()
        {
            return new IAResultMergeTask();
        }

        public override List<string> UsedTaskKeys
        {
            get
            {
                var lst = base.UsedTaskKeys;
                lst.AddRange(UsedSrcTaskKeys);
                return lst;
            }
        }

        public List<string> UsedSrcTaskKeys
        {
            get
            {
                // Blank slots are dropped, and the remaining keys keep their slot order, which is
                // the order the merge visits them.
                return SrcTaskKeys.Values.Where(x => !x.IsNullOrWhiteSpace()).ToList();
            }
        }

        [System.ComponentModel.Browsable(false)]
        public override string Name
        {
            get { return ResStr(1); }
        }

        static string ResStr(int no)
        {
            return Program.ResStr.Get("IAResultMergeTask", no);
        }

        public override IATaskCategory Category
        {
            get { return IATaskCategory.Result; }
        }
    }

    public class IAResultMergeTask : IATaskBase
    {
        protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
        {
            var config = configBase as IAResultMergeTaskConfig;
            foreach (var taskKey in config.UsedSrcTaskKeys)
            {
                var srcTaskResult = IAResult[taskKey];
                foreach (var img in srcTaskResult.Images)
                {
                    // Names already present are left alone, so for a shared image name the value
                    // from the first source is kept.
                    if (!taskResult.Images.ContainsKey(img.Key))
                    {
                        bool newImgIsPrivate = false;
                        // The image is cloned when either the source or the target result is
                        // private; otherwise the same instance is shared between both results.
                        if (srcTaskResult.IsPrivate) newImgIsPrivate = true;
                        if (taskResult.IsPrivate) newImgIsPrivate = true;
                        if (newImgIsPrivate)
                            taskResult.Images.Add(img.Key, img.Value.Clone());
                        else
                            taskResult.Images.Add(img.Key, img.Value);
                    }
                }
                foreach (var obj in srcTaskResult.Objects)
                {
                    if (!taskResult.Objects.ContainsKey(obj.Key))
                    {
                        // Objects are added as they are, without cloning, and follow the same rule
                        // where the first name wins.
                        taskResult.Objects.Add(obj.Key, obj.Value);
                    }
                }
            }
        }
    }
}
