/*
 * Paints a color onto an image wherever a pattern image is set, either blending by pattern
 * strength or, for binary patterns, combining with bit masks. The config supplies the pattern key,
 * the color tag, the binary switch and a parallel count, saved and loaded through an IniFlow. The
 * task resolves the pattern and color, then hands the source and pattern to IAParallelTask, whose
 * callback receives the images in list order and runs the static Action on them. The output is
 * stored under an empty result key.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using System.ComponentModel;
using OpenCvSharp;
using Ralvero.Common.UI;
using System.Drawing;

namespace Ralvero.Common.IA
{
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class IAPatternDrawTaskConfig : IADrawTaskConfigBase
    {
        public string PatternImgKey { get; set; }
        public IAColorTag Color { get; set; }
        public bool PatternImgIsBinary { get; set; }
        public int ParallelCount { get; set; }
        private IniFlow<IAPatternDrawTaskConfig> CreateFlow()
        {
            var ret = new IniFlow<IAPatternDrawTaskConfig>(this);
            ret.Add(x => x.PatternImgKey, "");
            ret.Add(x => x.Color, new IAColorTag(System.Drawing.Color.White));
            ret.Add(x => x.PatternImgIsBinary, false);
            ret.Add(x => x.ParallelCount, 1);
            return ret;
        }
        protected override bool ReadInner(IniBase ini)
        {
            if (!base.ReadInner(ini)) return false;
            return CreateFlow().Read(ini);
        }
        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (!base.WriteInner(ini, all)) return false;
            return CreateFlow().Write(ini, all);
        }
        public override void Validate()
        {
        }
        public override IATaskBase CreateTask()
        {
            return new IAPatternDrawTask();
        }
        public override List<string> UsedTaskKeys
        {
            get
            {
                var taskKeys = base.UsedTaskKeys;
                taskKeys.AddRange(UsedImageTaskKeys);
                // The color tag's TaskKeys are added only when its Key is non-empty.
                if (Color.Key.Any()) taskKeys.AddRange(Color.TaskKeys);
                return taskKeys;
            }
        }
        public override List<string> UsedImageTaskKeys
        {
            get
            {
                var taskKeys = base.UsedImageTaskKeys;
                taskKeys.AddRange(IAResult.KeyToTaskKeys(PatternImgKey));
                return taskKeys;
            }
        }
        [Browsable(false)]
        public override string Name { get { return "パターン描画"; } }
        public override IATaskCategory Category { get { return IATaskCategory.ImageDraw; } }
    }

    public class IAPatternDrawTask : IADrawTaskBase
    {
        protected override void ActionInner(IADrawTaskConfigBase configBase, IATaskResult taskResult, IplImage srcImg)
        {
            var config = configBase as IAPatternDrawTaskConfig;

            var patternImg = GetImage(config.PatternImgKey);
            var color = GetObject(config.Color);
            var patternImgIsBinary = config.PatternImgIsBinary;

            // subImgs[0] is the source and subImgs[1] the pattern because of the order of the list
            // passed in.
            var resultImg = IAParallelTask.Action(new List<IplImage>() { srcImg, patternImg }, config.ParallelCount,
                subImgs => Action(subImgs[0], subImgs[1], color, patternImgIsBinary));

            taskResult.Images.Add("", resultImg);
        }
        /// <summary>
        /// Computes src·(1−p) + color·p per channel, with p the pattern scaled from 0–255 to 0–1 in
        /// 32-bit float; for example a pattern value of 255 gives the pure color, 0 leaves the
        /// source pixel, and 128 gives about half of each. The sum is converted back to the
        /// source's depth.
        /// </summary>
        public static IplImage Action(IplImage srcImg, IplImage patternImg, Color color, bool patternImgIsBinary = false)
        {
            return Skin.Dispose(dis =>
            {
                if (patternImgIsBinary) return ActionForBinary(srcImg, patternImg, color);

                var varPatternImg = dis.Add(IAScalingTask.Action(patternImg, 0, 255, 0, 1, BitDepth.F32));
                // A pattern with fewer channels is expanded to the source's three or four channels
                // so the per-channel multiplies line up; sources with other channel counts use the
                // pattern as it is.
                if (srcImg.ElemChannels == 3 && varPatternImg.ElemChannels != 3) varPatternImg = dis.Add(IAConvertColorTask.Action(varPatternImg, 3, ColorConversion.Gray2Bgr));
                if (srcImg.ElemChannels == 4 && varPatternImg.ElemChannels != 4) varPatternImg = dis.Add(IAConvertColorTask.Action(varPatternImg, 4, ColorConversion.Gray2Bgra));
                // Maps 0 to 1 and 1 to 0, giving the weight 1−p that keeps the source where the
                // pattern is low.
                var inverseImg = dis.Add(IAScalingTask.Action(varPatternImg, 0, 1, 1, 0, BitDepth.F32));

                var maskedSourceImg = dis.Add(IABitDepthConvertTask.Action(srcImg, BitDepth.F32));
                maskedSourceImg = dis.Add(IABinaryOperationTask.Action(maskedSourceImg, inverseImg, BinaryOperationType.Mul));

                var colorImg = dis.Add(IACreateTask.Action(maskedSourceImg.Size, BitDepth.F32, maskedSourceImg.ElemChannels, color));
                colorImg = dis.Add(IABinaryOperationTask.Action(colorImg, varPatternImg, BinaryOperationType.Mul));

                var resultImg = dis.Add(IABinaryOperationTask.Action(maskedSourceImg, colorImg, BinaryOperationType.Add));

                // This conversion is the returned image, so it is not handed to dis.Add like the
                // intermediates.
                return IABitDepthConvertTask.Action(resultImg, srcImg.Depth);
            });
        }
        /// <summary>
        /// Uses bit masks instead of weights: (color AND pattern) OR (source AND NOT pattern). With
        /// an 8-bit pattern pixel of 255 the color shows, with 0 the source shows, and other values
        /// mix bits of both.
        /// </summary>
        private static IplImage ActionForBinary(IplImage srcImg, IplImage patternImg, Color color)
        {
            return Skin.Dispose(dis =>
            {
                var varPatternImg = patternImg;
                if (srcImg.ElemChannels == 3 && varPatternImg.ElemChannels != 3) varPatternImg = dis.Add(IAConvertColorTask.Action(varPatternImg, 3, ColorConversion.Gray2Bgr));
                if (srcImg.ElemChannels == 4 && varPatternImg.ElemChannels != 4) varPatternImg = dis.Add(IAConvertColorTask.Action(varPatternImg, 4, ColorConversion.Gray2Bgra));
                var notPatternImg = dis.Add(IANotTask.Action(varPatternImg));

                var maskedSourceImg = dis.Add(IABinaryOperationTask.Action(srcImg, notPatternImg, BinaryOperationType.And));

                // The color plane takes the source's depth here rather than float, so the bitwise
                // operations combine images of the same type.
                var colorImg = dis.Add(IACreateTask.Action(srcImg.Size, srcImg.Depth, srcImg.ElemChannels, color));
                colorImg = dis.Add(IABinaryOperationTask.Action(colorImg, varPatternImg, BinaryOperationType.And));

                var resultImg = IABinaryOperationTask.Action(colorImg, maskedSourceImg, BinaryOperationType.Or);

                return resultImg;
            });
        }
    }
}
