/*
 * Inverts every bit of an image's pixels. IANotTaskConfig stores its single source image key in
 * INI and reports the task that supplies it as its only added dependency. IANotTask fetches that
 * image at run time, builds the inverted copy through the static Action and stores it as its
 * result.
 */
using System;
using System.Collections.Generic;

using Ralvero.Common.Data;

using OpenCvSharp;
using OpenCvSharp.CPlusPlus;

namespace Ralvero.Common.IA
{
    [System.ComponentModel.TypeConverter(typeof(Ralvero.Common.UI.CommentPropertyConverter))]
    public class IANotTaskConfig : IATaskConfigBase
    {
        #region 設定項目

        public string SrcImgKey { get; set; }

        #endregion

        protected override bool ReadInner(IniBase ini)
        {
            if (!base.ReadInner(ini)) { return false; }

            // An absent entry leaves the key empty.
            SrcImgKey = ini.GetValue<string>("SrcImgKey", "");

            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (!base.WriteInner(ini, all)) { return false; }

            ini.SetValue<string>("SrcImgKey", SrcImgKey);

            return true;
        }

        public override void Validate()
        {
        }

        public override IATaskBase CreateTask()
        {
            return new IANotTask();
        }

        public override List<string> UsedTaskKeys
        {
            get
            {
                var result = base.UsedTaskKeys;
                // The only extra dependency is the task that supplies the source image.
                result.AddRange(this.UsedImageTaskKeys);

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

        #region 説明表示用

        [System.ComponentModel.Browsable(false)]
        public override string Name { get { return ResStr(1); } }

        private static string ResStr(int no) { return Program.ResStr.Get("IANotTask", no); }

        #endregion

        public override IATaskCategory Category { get { return IATaskCategory.ImageProcess; } }
    }

    public class IANotTask : IATaskBase
    {
        protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
        {
            var cfg = configBase as IANotTaskConfig;

            IplImage srcImg = GetImage(cfg.SrcImgKey);

            IplImage destImg = Action(srcImg);
            // The result goes under the empty key of this task's images.
            taskResult.Images.Add("", destImg);
        }

        public static IplImage Action(IplImage srcImg)
        {
            // The output matches the source's size, depth and channels, so colour and grey images
            // both work and srcImg itself is never altered.
            var dstImg = Cv.CreateImage(srcImg.Size, srcImg.Depth, srcImg.ElemChannels);
            // Each bit is flipped: in an 8-bit image 0 becomes 255 and 200 becomes 55.
            srcImg.Not(dstImg);

            return dstImg;
        }
    }
}
