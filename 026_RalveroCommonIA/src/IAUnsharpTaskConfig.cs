/*
 * Holds and persists the settings of the unsharp task: the source image key, the kernel width and
 * height, and the strength K, defaulting to 3, 3 and 1.0. A kernel tag may carry a Key; in that
 * case UsedTaskKeys also reports that tag's task keys, so the task's dependencies are known.
 * CreateTask produces an IAUnsharpTask, and the display name comes from resource section
 * "IAUnsharpTask", entry 1.
 */
using Ralvero.Common.UI;
using OpenCvSharp;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;

namespace Ralvero.Common.IA
{
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class IAUnsharpTaskConfig : IATaskConfigBase
    {
        /// <summary>元画像のキー</summary>
        public string SrcImgKey { get; set; }
        /// <summary>サイズ横</summary>
        public IAIntTag KernelCols { get; set; }
        /// <summary>サイズ縦</summary>
        public IAIntTag KernelRows { get; set; }
        /// <summary>強さ</summary>
        public IADoubleTag KernelK { get; set; }

        /// <summary>
        /// Returns false without reading when the base read fails. Missing keys fall back to an
        /// empty source key and a 3x3 kernel with strength 1.0.
        /// </summary>
        protected override bool ReadInner(Data.IniBase ini)
        {
            if (!base.ReadInner(ini))
                return false;
            SrcImgKey = ini.GetValue("SrcImgKey", "");
            KernelCols = ini.GetValue("KernelCols", new IAIntTag(3));
            KernelRows = ini.GetValue("KernelRows", new IAIntTag(3));
            KernelK = ini.GetValue("KernelK", new IADoubleTag(1.0));
            return true;
        }
        /// <summary>
        /// Writes the same keys ReadInner reads, so the settings round-trip through the ini.
        /// </summary>
        protected override bool WriteInner(Data.IniBase ini, bool all)
        {
            if (!base.WriteInner(ini, all))
                return false;
            ini.SetValue("SrcImgKey", SrcImgKey);
            ini.SetValue("KernelCols", KernelCols);
            ini.SetValue("KernelRows", KernelRows);
            ini.SetValue("KernelK", KernelK);
            return true;
        }
        public override void Validate()
        {
        }
        public override IATaskBase CreateTask()
        {
            return new IAUnsharpTask();
        }
        /// <summary>
        /// Reports the base keys and the source image keys, then the keys of each kernel tag whose
        /// Key is non-empty.
        /// </summary>
        public override List<string> UsedTaskKeys
        {
            get
            {
                var result = base.UsedTaskKeys;
                result.AddRange(UsedImageTaskKeys);
                if (KernelCols.Key.Any())
                    result.AddRange(KernelCols.TaskKeys);
                if (KernelRows.Key.Any())
                    result.AddRange(KernelRows.TaskKeys);
                if (KernelK.Key.Any())
                    result.AddRange(KernelK.TaskKeys);
                return result;
            }
        }
        public override List<string> UsedImageTaskKeys
        {
            get
            {
                var result = base.UsedImageTaskKeys;
                result.AddRange(IAResult.KeyToTaskKeys(SrcImgKey));
                return result;
            }
        }
        [Browsable(false)]
        public override string Name { get { return ResStr(1); } }
        private static string ResStr(int no)
        {
            return Program.ResStr.Get("IAUnsharpTask", no);
        }
        public override IATaskCategory Category { get { return IATaskCategory.ImageProcess; } }
    }
}
