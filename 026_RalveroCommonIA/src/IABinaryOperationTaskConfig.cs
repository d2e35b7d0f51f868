/*
 * Combines two images pixel by pixel with one arithmetic, bitwise or min/max operation. The config
 * reads and writes the two source keys, the operation and a parallel count through the ini. It
 * also reports the task keys of both sources among the keys it uses. At run time the task looks up
 * both images and passes them, with the parallel count, to IAParallelTask. It stores the single
 * result image under the empty key.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.ComponentModel;
using OpenCvSharp;
using Ralvero.Common.Data;
namespace Ralvero.Common.IA
{
    [TypeConverter(typeof(Ralvero.Common.UI.CommentPropertyConverter))]
    public class IABinaryOperationTaskConfig : IATaskConfigBase
    {
        public string SrcImg1Key { get; set; }
        public string SrcImg2Key { get; set; }
        public BinaryOperationType Type { get; set; }
        public Int32 ParallelCount { get; set; }

        protected override bool ReadInner(IniBase ini)
        {
            // The base class's fields are read first. If that fails, none of this type's keys are
            // read and the failure is passed up. Missing keys fall back to empty source keys, Add
            // and a parallel count of 1.
            if (base.ReadInner(ini).Not())
                return false;
            SrcImg1Key = ini.GetValue("SrcImg1Key", "");
            SrcImg2Key = ini.GetValue("SrcImg2Key", "");
            Type = ini.GetValue("Type", BinaryOperationType.Add);
            ParallelCount = ini.GetValue("ParallelCount", 1);
            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (base.WriteInner(ini, all).Not())
                return false;
            ini.SetValue("SrcImg1Key", SrcImg1Key);
            ini.SetValue("SrcImg2Key", SrcImg2Key);
            ini.SetValue("Type", Type);
            ini.SetValue("ParallelCount", ParallelCount);
            return true;
        }

        public override void Validate()
        {
        }

        public override IATaskBase CreateTask()
        {
            return new IABinaryOperationTask();
        }

        public override List<string> UsedTaskKeys
        {
            get
            {
                // UsedTaskKeys is the base list extended with the image task keys, so each source
                // image's task keys appear in both lists.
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
                // KeyToTaskKeys returns a collection per image key, which may hold more than one
                // entry. The first source's keys are appended before the second's.
                list.AddRange(IAResult.KeyToTaskKeys(SrcImg1Key));
                list.AddRange(IAResult.KeyToTaskKeys(SrcImg2Key));
                return list;
            }
        }
        [Browsable(false)]
        public override string Name { get { return ResStr(1); } }
        static string ResStr(int no)
        {
            return Program.ResStr.Get("IABinaryOperationTask", no);
        }
        public override IATaskCategory Category
        {
            get { return IATaskCategory.ImageCalc; }
        }
    }

    /// <summary>
    /// 二項演算（画像）
    /// </summary>
    public class IABinaryOperationTask : IATaskBase
    {
        protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
        {
            var config = configBase as IABinaryOperationTaskConfig;
            var src1 = GetImage(config.SrcImg1Key);
            // The lambda uses subImgs[0] as the first operand and subImgs[1] as the second, in the
            // order given to List.New. That order matters for Sub and Div.
            var src2 = GetImage(config.SrcImg2Key);
            // 二項演算を行う
            var iplImage = IAParallelTask
                .Action(Ralvero.Common.Data.List.New(src1, src2), config.ParallelCount,
                    subImgs =>
                        Action(subImgs[0], subImgs[1], config.Type));
            taskResult.Images.Add("", iplImage);
        } // End Sub ActionInner

        /// <summary>
        /// 二項演算（画像）
        /// </summary>
        public static IplImage Action(IplImage srcImg1, IplImage srcImg2, BinaryOperationType type)
        {
            // The result takes its size, depth and channel count from the first image. OpenCV's
            // per-element operations need the second image to have the same size and type.
            var dest = Cv.CreateImage(srcImg1.Size, srcImg1.Depth, srcImg1.ElemChannels);
            switch (type)
            {
                case BinaryOperationType.Add:
                    // For 8-bit images, Add, Sub and Mul saturate: 200 + 100 gives 255 and 50 -
                    // 100 gives 0.
                    srcImg1.Add(srcImg2, dest);
                    break;
                case BinaryOperationType.Sub:
                    srcImg1.Sub(srcImg2, dest);
                    break;
                case BinaryOperationType.Mul:
                    srcImg1.Mul(srcImg2, dest);
                    break;
                case BinaryOperationType.Div:
                    srcImg1.Div(srcImg2, dest);
                    break;
                case BinaryOperationType.AbsDiff:
                    srcImg1.AbsDiff(srcImg2, dest);
                    break;
                case BinaryOperationType.And:
                    srcImg1.And(srcImg2, dest);
                    break;
                case BinaryOperationType.Or:
                    srcImg1.Or(srcImg2, dest);
                    break;
                case BinaryOperationType.Xor:
                    srcImg1.Xor(srcImg2, dest);
                    break;
                case BinaryOperationType.Max:
                    srcImg1.Max(srcImg2, dest);
                    break;
                case BinaryOperationType.Min:
                    srcImg1.Min(srcImg2, dest);
                    break;
                case BinaryOperationType.Avg:
                    // Avg is a weighted sum with 0.5 for each image and no offset, so pixels 100
                    // and 200 give 150.
                    srcImg1.AddWeighted(0.5d, srcImg2, 0.5d, 0.0d, dest);
                    break;
            }
            return dest;
        } // End Function Action

    }
}
