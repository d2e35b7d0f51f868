/*
 * Computes an Otsu threshold from only those pixels of an image that a mask selects.
 * IAOtsuCalcTaskConfig binds its two image keys to INI through an IniFlow and names both as
 * dependencies. At run time IAOtsuCalcTask fetches the two images, calls the static Action, and
 * publishes the threshold and the number of pixels it came from as the objects Threshold and
 * Count. Action gathers the selected pixel values, packs them into a single-channel 8-bit image
 * and lets OpenCV's Otsu mode pick the threshold.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Collections.Concurrent;

using Ralvero.Common.Data;
using Ralvero.Common.UI;

using OpenCvSharp;
using OpenCvSharp.CPlusPlus;

namespace Ralvero.Common.IA
{
    [System.ComponentModel.TypeConverter(typeof(CommentPropertyConverter))]
    public class IAOtsuCalcTaskConfig : IATaskConfigBase
    {
        #region 設定項目

        public string SrcImgKey { get; set; }
        public string MaskImgKey { get; set; }

        #endregion

        private IniFlow<IAOtsuCalcTaskConfig> CreateFlow()
        {
            // One binding list drives both reading and writing, so a field added here is persisted
            // in both directions with the given default.
            var flow = new IniFlow<IAOtsuCalcTaskConfig>(this);

            flow.Add(x => x.SrcImgKey, "");
            flow.Add(x => x.MaskImgKey, "");

            return flow;
        }

        protected override bool ReadInner(IniBase ini)
        {
            if (!base.ReadInner(ini)) { return false; }

            // Base settings are handled first; a failure there skips this config's keys.
            return CreateFlow().Read(ini);
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (!base.WriteInner(ini, all)) { return false; }

            return CreateFlow().Write(ini, all);
        }

        public override void Validate()
        {
        }

        public override IATaskBase CreateTask()
        {
            return new IAOtsuCalcTask();
        }

        public override List<string> UsedTaskKeys
        {
            get
            {
                var result = base.UsedTaskKeys;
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
                result.AddRange(IAResult.KeyToTaskKeys(MaskImgKey));
                return result;
            }
        }

        #region 説明表示用

        [System.ComponentModel.Browsable(false)]
        public override string Name { get { return "大津の二値化の閾値計算"; } }

        #endregion

        public override IATaskCategory Category { get { return IATaskCategory.ImageCalc; } }
    }

    public class IAOtsuCalcTask : IATaskBase
    {
        protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
        {
            var cfg = configBase as IAOtsuCalcTaskConfig;

            IplImage srcImg = GetImage(cfg.SrcImgKey);
            IplImage maskImg = GetImage(cfg.MaskImgKey);

            int threshold;
            int count;
            threshold = Action(srcImg, maskImg, out count);
            taskResult.Objects.Add("Threshold", threshold);
            taskResult.Objects.Add("Count", count);
        }

        public static int Action(IplImage srcImg, IplImage maskImg, out int count)
        {
            ConcurrentBag<byte> maskedPixels = new ConcurrentBag<byte>();

            // ConcurrentBag lets the ParallelForEach callbacks add values without a lock; their
            // order is lost, which does not matter because Otsu only depends on the value
            // histogram.
            maskImg.ParallelForEach(
                (x, y) =>
                {
                    // Only a mask value of exactly 255 selects a pixel; 254 or any other non-zero
                    // value is skipped. The source is read at the same row and column, so it must
                    // be at least as large as the mask.
                    if (maskImg.GetReal2D(y, x) != 255)
                    {
                        return;
                    }

                    // The value is cut to a byte, matching an 8-bit grey source.
                    maskedPixels.Add((byte)srcImg.GetReal2D(y, x).ToInt());
                }
            );

            // An empty selection yields threshold 0 and count 0 instead of running Otsu on
            // nothing.
            if (maskedPixels.Count == 0)
            {
                count = 0;
                return 0;
            }

            using (IplImage maskedVectorImg = OpenCvSharp.OpenCvSharpMixIn.ToIplImage(maskedPixels.ToArray(), maskedPixels.Count, 1, BitDepth.U8, 1))
            {
                // With ThresholdType.Otsu the threshold argument 0 is ignored and the computed
                // value is returned; the binarized pixels written in place are discarded along
                // with the temporary image.
                var value = Cv.Threshold(maskedVectorImg, maskedVectorImg, 0, 255, ThresholdType.Otsu).ToInt();
                count = maskedPixels.Count;
                return value;
            }
        }
    }
}
