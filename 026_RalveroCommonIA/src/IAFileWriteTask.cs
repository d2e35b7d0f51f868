/*
 * Saves one image, found by key, to a file. The config class reads and writes the image key and
 * the file path through the ini, and it builds the task. `ActionInner` resolves a relative path
 * against the configuration's folder and passes the image to the static `Action` overloads. Each
 * overload ends in the string-path overload with `speedFirst`. That overload saves through a
 * `Bitmap` when the path yields a format, and otherwise through `SaveBinaly`.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing.Design;
using System.IO;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using OpenCvSharp;

namespace Ralvero.Common.IA {
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class IAFileWriteTaskConfig : IATaskConfigBase {
        /// <summary>
        /// Key of the image to save; `UsedImageTaskKeys` turns it into the task keys that this task
        /// depends on.
        /// </summary>
        public string SrcImgKey { set; get; }
        [Editor(typeof(FileSaveEditor), typeof(UITypeEditor))]
        public string FilePath { set; get; }

        /// <summary>
        /// The base settings are read first; when that read fails, `false` is returned and neither
        /// key here is read.
        /// </summary>
        protected override bool ReadInner(IniBase ini) {
            if (!base.ReadInner(ini)) {
                return false;
            }
            SrcImgKey = ini.GetValue<string>("SrcImgKey", "");
            FilePath = ini.GetValue<string>("FilePath", "");
            return true;
        }
        protected override bool WriteInner(IniBase ini, bool all) {
            if (!base.WriteInner(ini, all)) {
                return false;
            }
            ini.SetValue<string>("SrcImgKey", SrcImgKey);
            ini.SetValue<string>("FilePath", FilePath);
            return true;
        }

        public override void Validate() {
        }

        public override IATaskBase CreateTask() {
            return new IAFileWriteTask();
        }

        /// <summary>
        /// The task keys are the base keys plus the image keys, so the task's dependencies include
        /// the source image's task.
        /// </summary>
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
            return Program.ResStr.Get(nameof(IAFileWriteTask), no);
        }

        public override IATaskCategory Category => IATaskCategory.File;
    }

    public class IAFileWriteTask : IATaskBase {
        protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult) {
            IAFileWriteTaskConfig config = configBase as IAFileWriteTaskConfig;
            var fp = config.FilePath;
            // A rooted path is used as it is; a relative one such as "out.png" becomes "out.png"
            // inside `IAConfig.Folder`.
            if(!Path.IsPathRooted(fp)) {
                fp = Path.Combine(this.IAConfig.Folder, fp);
            }
            Action(
                GetImage(config.SrcImgKey),
                fp
            );
        }

        public static void Action(IplImage img, string filePath) {
            Action(img, filePath, false);
        }

        public static void Action(IplImage img, FileInfo file) {
            Action(img, file, false);
        }

        /// <summary>
        /// Uses `FullName`, so a relative `FileInfo` ends up as an absolute path.
        /// </summary>
        public static void Action(IplImage img, FileInfo file, bool speedFirst) {
            Action(img, file.FullName, speedFirst);
        }

        /// <summary>
        /// When `FromPath` gives a format, the image is converted to a `Bitmap` and saved in that
        /// format. The `return` inside `using` still disposes the bitmap. Otherwise `SaveBinaly`
        /// writes the file, and `speedFirst` is passed only to it.
        /// </summary>
        public static void Action(IplImage img, string filePath, bool speedFirst) {
            var type = ImageFormatMixIn.FromPath(filePath);
            if (type != null) {
                using(var bitmap = img.ToBitmap()) {
                    bitmap.Save(filePath, type);
                    return;
                }
            }
            img.SaveBinaly(filePath, speedFirst);
        }
    }
}
