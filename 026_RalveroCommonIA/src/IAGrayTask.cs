/*
 * Converts an image to gray using the chosen `GrayType`, passing `ParallelCount` to
 * `IAParallelTask`. The config stores the source key, the gray type and the parallel count, and it
 * creates the task. `ActionInner` and the three-argument static `Action` give the same parallel
 * call, and each part is converted by the two-argument `Action` through `GetGrayImg`. The task
 * stores its result under the empty image key.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using OpenCvSharp;

namespace Ralvero.Common.IA {
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class IAGrayTaskConfig : IATaskConfigBase {
        public string SrcImgKey { set; get; }
        public GrayType Type { set; get; }
        public int ParallelCount { set; get; }

        protected override bool ReadInner(IniBase ini) {
            if (!base.ReadInner(ini)) {
                return false;
            }
            SrcImgKey = ini.GetValue<string>("SrcImgKey", "");
            // When unset, `Type` defaults to `GrayType.V` and `ParallelCount` defaults to 1.
            Type = ini.GetValue<GrayType>("Type", GrayType.V);
            ParallelCount = ini.GetValue<int>("ParallelCount", 1);
            return true;
        }
        protected override bool WriteInner(IniBase ini, bool all) {
            if (!base.WriteInner(ini, all)) {
                return false;
            }
            ini.SetValue<string>("SrcImgKey", SrcImgKey);
            ini.SetValue<GrayType>("Type", Type);
            ini.SetValue<int>("ParallelCount", ParallelCount);
            return true;
        }

        public override void Validate() {
        }

        public override IATaskBase CreateTask() {
            return new IAGrayTask();
        }

        public override List<string> UsedTaskKeys { get{
            List<string> keys = base.UsedTaskKeys;
            keys.AddRange(UsedImageTaskKeys);
            return keys;
        }}

        public override List<string> UsedImageTaskKeys { get {
            List<string> keys = base.UsedImageTaskKeys;
            keys.AddRange(IAResult.KeyToTaskKeys(SrcImgKey));
            return keys;
        }}

        [Browsable(false)]
        public override string Name => ResStr(1);

        static string ResStr(int no) {
            return Program.ResStr.Get(nameof(IAGrayTask), no);
        }

        public override IATaskCategory Category => IATaskCategory.ImageProcess;

    }

    public class IAGrayTask : IATaskBase {
        protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult) {
            IAGrayTaskConfig config = configBase as IAGrayTaskConfig;
            // `IAParallelTask.Action` receives the source image, the count and a lambda that
            // converts one sub-image.
            var result = IAParallelTask.Action(GetImage(config.SrcImgKey), config.ParallelCount, (subImg) => {
                return IAGrayTask.Action(subImg, config.Type);
            });
            // Stored under the empty key, which is the single image result of this task.
            taskResult.Images.Add("", result);
        }

        /// <summary>
        /// Gives callers outside a task pipeline the same parallel conversion that `ActionInner`
        /// does.
        /// </summary>
        public static IplImage Action(IplImage srcImg, GrayType type, int parallelCount) {
            return IAParallelTask.Action(srcImg, parallelCount, (subImg) => {
                return IAGrayTask.Action(subImg, type);
            });
        }

        public static IplImage Action(IplImage srcImg, GrayType type) {
            return srcImg.GetGrayImg(type);
        }
    }
}
