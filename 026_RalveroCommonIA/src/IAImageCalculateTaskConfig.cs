/*
 * Blends two images as a weighted sum, with one weight per image and no added offset. The config
 * persists the two source keys and both weights, which default to 0.5 each when absent from the
 * ini. It also lists the task keys of both sources. The task reads both images, passes them with
 * their weights to Action, and stores the blended image under the empty key.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.ComponentModel;
using OpenCvSharp;
using Ralvero.Common.Data;
namespace Ralvero.Common.IA
{
    [TypeConverter(typeof(Ralvero.Common.UI.CommentPropertyConverter))]
    public class IAWeightedBlendTaskConfig : IATaskConfigBase
    {
        public string SrcImg1Key { get; set; }
        public string SrcImg2Key { get; set; }

        public Double Weight1 { get; set; }

        public Double Weight2 { get; set; }

        protected override bool ReadInner(IniBase ini)
        {
            if (base.ReadInner(ini).Not())
                return false;
            SrcImg1Key = ini.GetValue("SrcImg1Key", "");
            SrcImg2Key = ini.GetValue("SrcImg2Key", "");
            // The 0.5 defaults apply only when reading. A config created with new has both weights
            // at 0.
            Weight1 = ini.GetValue("Weight1", 0.5d);
            Weight2 = ini.GetValue("Weight2", 0.5d);
            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (base.WriteInner(ini, all).Not())
                return false;
            ini.SetValue("SrcImg1Key", SrcImg1Key);
            ini.SetValue("SrcImg2Key", SrcImg2Key);
            ini.SetValue("Weight1", Weight1);
            ini.SetValue("Weight2", Weight2);
            return true;
        }

        public override void Validate()
        {
        }

        public override IATaskBase CreateTask()
        {
            return new IAWeightedBlendTask();
        }

        public override List<string> UsedTaskKeys
        {
            get
            {
                var list = base.UsedTaskKeys;
                list.AddRange(UsedImageTaskKeys);
                return list;
            }
        }
        public override List<string> UsedImageTaskKeys
        {
            get
            {
                var list = base.UsedImageTaskKeys;
                list.AddRange(IAResult.KeyToTaskKeys(SrcImg1Key));
                list.AddRange(IAResult.KeyToTaskKeys(SrcImg2Key));
                return list;
            }
        }
        [Browsable(false)]
        public override string Name { get { return "重みづけ画像合成"; } }

        public override IATaskCategory Category
        {
            get { return IATaskCategory.ImageCalc; }
        }

    }
    
    /// <summary>
    /// 重みづけ画像合成
    /// </summary>
    /// <example>
    /// <code>
    /// // 入力画像それぞれの係数に指定された値を掛け合わせ、入力画像を合成する
    /// dest(i) == src1(i) * alpha + src2(i) * beta + gamma
    /// </code>
    /// </example>
    public class IAWeightedBlendTask : IATaskBase
    {
        protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
        {
            // If configBase is not this type, a fresh config is used instead. Its keys are null
            // and both weights are 0, because defaults are set only by ReadInner.
            var config = configBase as IAWeightedBlendTaskConfig ?? new IAWeightedBlendTaskConfig();
            var srcImg1 = GetImage(config.SrcImg1Key);
            var srcImg2 = GetImage(config.SrcImg2Key);
            var weight1 = config.Weight1;
            var weight2 = config.Weight2;
            var iplImage = Action(srcImg1, weight1, srcImg2, weight2);
            taskResult.Images.Add("", iplImage);
        } // End Sub ActionInner

        /// <summary>
        /// 重みづけ画像合成
        /// </summary>
        /// <param name="srcImg1">原画像1</param>
        /// <param name="weight1">原画像1の重み</param>
        /// <param name="srcImg2">原画像2</param>
        /// <param name="weight2">原画像2の重み</param>
        /// <returns>結果画像</returns>
        public static IplImage Action(IplImage srcImg1, double weight1, IplImage srcImg2, double weight2)
        {
            // Size, depth and channel count come from the first image, and AddWeighted expects the
            // second image to match it.
            var dest = Cv.CreateImage(srcImg1.Size, srcImg1.Depth, srcImg1.ElemChannels);
            // Gamma is fixed at 0, so dest = src1*w1 + src2*w2, rounded and saturated to the
            // depth. For 8-bit pixels 100 and 200, weights of 0.5 each give 150, while weights of
            // 1 and 1 give 255. The weights need not sum to 1.
            Cv.AddWeighted(srcImg1, weight1, srcImg2, weight2, 0, dest);
            return dest;
        } // End Function Action
    }
}
