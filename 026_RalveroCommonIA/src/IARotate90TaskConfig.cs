/*
 * Holds the quarter-turn task's settings, a source image key and a direction flag, and stores them
 * in an ini store after the base class's fields. It creates the IARotate90Task and reports the
 * tasks whose images it reads.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using System.Collections.Generic;
using System.ComponentModel;

namespace Ralvero.Common.IA
{
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class IARotate90TaskConfig : IATaskConfigBase
    {
        public string SrcImgKey { get; set; }
        public bool CounterClockWise { get; set; }

        /// <summary>
        /// A failed base read returns false before this class's values are read. The defaults are
        /// an empty key and a clockwise turn.
        /// </summary>
        protected override bool ReadInner(IniBase ini)
        {
            if (!base.ReadInner(ini)) return false;

            SrcImgKey = ini.GetValue<string>("SrcImgKey", "");
            CounterClockWise = ini.GetValue<bool>("CounterClockWise", false);

            return true;
        }
        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (!base.WriteInner(ini, all)) return false;

            ini.SetValue<string>("SrcImgKey", SrcImgKey);
            ini.SetValue<bool>("CounterClockWise", CounterClockWise);

            return true;
        }
        public override void Validate()
        {
        }

        public override IATaskBase CreateTask()
        {
            return new IARotate90Task();
        }
        /// <summary>
        /// Only the source image adds dependencies here, because the direction is a plain bool
        /// rather than a tag.
        /// </summary>
        public override List<string> UsedTaskKeys
        {
            get
            {
                var ret = base.UsedTaskKeys;
                ret.AddRange(UsedImageTaskKeys);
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
                // The name is the resource entry for "IARotate90Task" at index 1.
                return ResStr(1);
            }
        }
        static string ResStr(int no)
        {
            return Program.ResStr.Get("IARotate90Task", no);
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
