/*
 * Holds the settings of a thresholding task on one source image: the source key, two integer
 * threshold tags and a threshold type tag. These are persisted through the ini, and CreateTask
 * hands them to a new IABinaryTask. The task keys it reports cover the source image plus the tasks
 * that any threshold tag refers to.
 */
using System.Collections.Generic;
using System.Linq;
using System.ComponentModel;
using OpenCvSharp;
using Ralvero.Common.Data;
namespace Ralvero.Common.IA
{
    [TypeConverter(typeof(Ralvero.Common.UI.CommentPropertyConverter))]
    public class IABinaryTaskConfig : IATaskConfigBase
    {
        public string SrcImgKey { get; set; }
        public IAIntTag Threshold { get; set; }
        public IAIntTag Threshold2 { get; set; }
        public IAThresholdTypeTag ThresholdType { get; set; }
    
        protected override bool ReadInner(IniBase ini)
        {
            if (base.ReadInner(ini).Not())
                return false;
            SrcImgKey = ini.GetValue("SrcImgKey", "");
            // Both thresholds default to 128, and the type defaults to Binary, when the ini lacks
            // them.
            Threshold = ini.GetValue("Threshold", new IAIntTag(128));
            Threshold2 = ini.GetValue("Threshold2", new IAIntTag(128));
            ThresholdType = ini.GetValue("ThresholdType", new IAThresholdTypeTag(IAThresholdType.Binary));
            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (base.WriteInner(ini, all).Not())
                return false;
            ini.SetValue("SrcImgKey", SrcImgKey);
            ini.SetValue("Threshold", Threshold);
            ini.SetValue("Threshold2", Threshold2);
            ini.SetValue("ThresholdType", ThresholdType);
            return true;
        }

        public override void Validate()
        {
        }

        public override IATaskBase CreateTask()
        {
            return new IABinaryTask();
        }
        public override List<string> UsedTaskKeys
        {
            get
            {
                var list = base.UsedTaskKeys;
                list.AddRange(UsedImageTaskKeys);
                // A tag contributes its TaskKeys only when its Key string has at least one
                // character. A tag with an empty Key adds nothing, even though the image keys are
                // always added.
                if (Threshold.Key.Any())
                    list.AddRange(Threshold.TaskKeys);
                if (Threshold2.Key.Any())
                    list.AddRange(Threshold2.TaskKeys);
                if (ThresholdType.Key.Any())
                    list.AddRange(ThresholdType.TaskKeys);
                return list;
            }
        }
        public override List<string> UsedImageTaskKeys
        {
            get
            {
                var list = base.UsedImageTaskKeys;
                list.AddRange(IAResult.KeyToTaskKeys(SrcImgKey));
                return list;
            }
        }
        [Browsable(false)]
        public override string Name { get { return ResStr(1); } }
        static string ResStr(int no)
        {
            return Program.ResStr.Get("IABinaryTask", no);
        }
        public override IATaskCategory Category
        {
            get { return IATaskCategory.ImageProcess; }
        }
    }
}
