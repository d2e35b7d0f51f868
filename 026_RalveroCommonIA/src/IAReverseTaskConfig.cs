/*
 * Holds the flip task's settings, which are a source image key and two flag tags, and stores them
 * in an ini store after the base class's own fields. It creates the matching IAReverseTask and
 * reports the keys of the tasks whose results it reads.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;

namespace Ralvero.Common.IA
{
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class IAReverseTaskConfig : IATaskConfigBase
    {
        public string SrcImgKey { get; set; }
        public IABoolTag ReverseV { get; set; }
        public IABoolTag ReverseH { get; set; }

        /// <summary>
        /// A failed base read returns false before any of this class's properties are set. The
        /// second arguments are the defaults: an empty image key and both flags off.
        /// </summary>
        protected override bool ReadInner(IniBase ini)
        {
            if (!base.ReadInner(ini))
            {
                return false;
            }

            SrcImgKey = ini.GetValue<string>("SrcImgKey", "");
            ReverseV = ini.GetValue("ReverseV", new IABoolTag(false));
            ReverseH = ini.GetValue("ReverseH", new IABoolTag(false));

            return true;
        }
        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (!base.WriteInner(ini, all))
            {
                return false;
            }

            ini.SetValue("SrcImgKey", SrcImgKey);
            ini.SetValue("ReverseV", ReverseV);
            ini.SetValue("ReverseH", ReverseH);

            return true;
        }
        public override void Validate()
        {
        }

        public override IATaskBase CreateTask()
        {
            return new IAReverseTask();
        }
        /// <summary>
        /// Starts from the base keys and adds the source image's task keys. It also adds the
        /// TaskKeys of each flag tag whose Key is non-empty; a tag with an empty Key adds nothing.
        /// </summary>
        public override List<string> UsedTaskKeys
        {
            get
            {
                var ret = base.UsedTaskKeys;
                ret.AddRange(UsedImageTaskKeys);
                if (ReverseV.Key.Any()) ret.AddRange(ReverseV.TaskKeys);
                if (ReverseH.Key.Any()) ret.AddRange(ReverseH.TaskKeys);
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
                // The display name is the resource entry for "IAReverseTask" at index 1.
                // Browsable(false) keeps it out of the property grid.
                return ResStr(1);
            }
        }
        static string ResStr(int no)
        {
            return Program.ResStr.Get("IAReverseTask", no);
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
