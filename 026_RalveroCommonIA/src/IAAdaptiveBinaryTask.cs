/*
 * Wraps OpenCV adaptive thresholding as a configurable image-processing task. The config holds the
 * source image key, the thresholding method and type, and the block size and constant C as int
 * tags. It saves these to an INI section and reports the image task keys it depends on. The task
 * resolves the image and the tag values, passes them to the static Action, and stores the new
 * image as its output.
 */
using Ralvero.Common.Data;
using OpenCvSharp;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;

namespace Ralvero.Common.IA
{
    [TypeConverter(typeof(Ralvero.Common.UI.CommentPropertyConverter))]
    public class IAAdaptiveBinaryTaskConfig : IATaskConfigBase
    {
        public string SrcImgKey { get; set; }
        public AdaptiveThresholdType Method { get; set; }
        public ThresholdType ThresholdType { get; set; }
        public IAIntTag Size { get; set; }
        public IAIntTag C { get; set; }

        protected override bool ReadInner(Ralvero.Common.Data.IniBase ini)
        {
            if (base.ReadInner(ini).Not()) return false;

            this.SrcImgKey = ini.GetValue(nameof(this.SrcImgKey), "");
            // The defaults are a mean-based threshold, binary output, block size 5 and C of 0.
            this.Method = ini.GetValue(nameof(this.Method), AdaptiveThresholdType.MeanC);
            this.ThresholdType = ini.GetValue(nameof(this.ThresholdType), ThresholdType.Binary);
            this.Size = ini.GetValue(nameof(this.Size), new IAIntTag(5));
            this.C = ini.GetValue(nameof(this.C), new IAIntTag(0));
            return true;
        }
        protected override bool WriteInner(Ralvero.Common.Data.IniBase ini, bool all)
        {
            if (base.WriteInner(ini, all).Not()) return false;

            ini.SetValue(nameof(this.SrcImgKey), this.SrcImgKey);
            ini.SetValue(nameof(this.Method), this.Method);
            ini.SetValue(nameof(this.ThresholdType), this.ThresholdType);
            ini.SetValue(nameof(this.Size), this.Size);
            ini.SetValue(nameof(this.C), this.C);
            return true;
        }

        public override void Validate()
        {
        }

        public override IATaskBase CreateTask()
        {
            return new IAAdaptiveBinaryTask();
        }

        public override List<string> UsedTaskKeys
        {
            get
            {
                var ret = base.UsedTaskKeys;
                // The source image's task keys are listed both as ordinary dependencies and as
                // image dependencies.
                ret.AddRange(this.UsedImageTaskKeys);
                if (this.Size.Key.Any()) ret.AddRange(this.Size.TaskKeys);
                if (this.C.Key.Any()) ret.AddRange(this.C.TaskKeys);
                return ret;
            }
        }

        public override List<string> UsedImageTaskKeys
        {
            get
            {
                var ret = base.UsedImageTaskKeys;
                ret.AddRange(IAResult.KeyToTaskKeys(this.SrcImgKey));
                return ret;
            }
        }

        //Overwritable
        [Browsable(false)]
        public override string Name { get { return ResStr(1); } }

        //Not overwritable
        static string ResStr(int no) { return Program.ResStr.Get("IAAdaptiveBinaryTask", no); }

        public override IATaskCategory Category { get { return IATaskCategory.ImageProcess; } }
    }

    public class IAAdaptiveBinaryTask : IATaskBase
    {
        protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
        {
            var config = configBase as IAAdaptiveBinaryTaskConfig;
            IplImage src = GetImage(config.SrcImgKey);
            // Size and C are read through their tags, so each can be a constant or a value
            // produced by another task.
            int size = GetObject<int>(config.Size);
            int c = GetObject<int>(config.C);

            IplImage destImg = Action(src, config.Method, config.ThresholdType, size, c);
            taskResult.Images.Add("", destImg);
        }

        /// <summary>
        /// OpenCV sets each pixel's threshold to the mean, or Gaussian-weighted mean, of its
        /// size×size neighbourhood minus param1. OpenCV requires size to be odd and at least 3, and
        /// the source to be 8-bit single-channel. Example with MeanC, Binary, size 5 and param1 0:
        /// a pixel becomes 255 if it is brighter than its 5×5 mean, and 0 otherwise.
        /// </summary>
        public static IplImage Action(IplImage srcImg, AdaptiveThresholdType method, ThresholdType thresholdType, int size, double param1)
        {
            // The destination matches the source in size, depth and channel count. The returned
            // image passes to the caller, and ActionInner adds it to the task result.
            IplImage destImg = Cv.CreateImage(srcImg.Size, srcImg.Depth, srcImg.ElemChannels);
            srcImg.AdaptiveThreshold(destImg, 255,
                method, thresholdType, size, param1);
            return destImg;
        }
    }
}
