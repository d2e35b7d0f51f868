/*
 * Folds a list of images into one by applying the same binary operation from left to right. The
 * config persists one source key, the operation and a parallel count. That single key may stand
 * for several images, which GetImages returns as a dictionary. The task hands the dictionary's
 * values to IAParallelTask with the parallel count, and the callback chains
 * IABinaryOperationTask.Action over the list.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.ComponentModel;
using OpenCvSharp;
using Ralvero.Common.Data;
namespace Ralvero.Common.IA
{
    [TypeConverter(typeof(Ralvero.Common.UI.CommentPropertyConverter))]
    public class IAMultiOperationTaskConfig : IATaskConfigBase
    {
        public string SrcImgKey { get; set; }
        public BinaryOperationType Type { get; set; }
        public Int32 ParallelCount { get; set; }

        protected override bool ReadInner(IniBase ini)
        {
            if (base.ReadInner(ini).Not())
                return false;
            SrcImgKey = ini.GetValue("SrcImgKey", "");
            Type = ini.GetValue("Type", BinaryOperationType.Add);
            ParallelCount = ini.GetValue("ParallelCount", 1);
            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (base.WriteInner(ini, all).Not())
                return false;
            ini.SetValue("SrcImgKey", SrcImgKey);
            ini.SetValue("Type", Type);
            ini.SetValue("ParallelCount", ParallelCount);
            return true;
        }

        public override void Validate()
        {
        }

        public override IATaskBase CreateTask()
        {
            return new IAMultiOperationTask();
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
                list.AddRange(IAResult.KeyToTaskKeys(SrcImgKey));
                return list;
            }
        }
        [Browsable(false)]
        public override string Name { get { return "複数項演算(画像)"; } }

        public override IATaskCategory Category
        {
            get { return IATaskCategory.ImageCalc; }
        }

    }
    public class IAMultiOperationTask : IATaskBase
    {
        protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
        {
            var config = configBase as IAMultiOperationTaskConfig;
            // Images are taken in the dictionary's enumeration order, which decides operand order
            // for Sub and Div.
            var iplImage = IAParallelTask
                .Action(GetImages(config.SrcImgKey).Values.ToList(), config.ParallelCount, 
                    subImgs => Action(subImgs, config.Type));
            taskResult.Images.Add("",iplImage);
        } // End Sub ActionInner
        
        /// <summary>
        /// 多項演算（画像）
        /// </summary>
        public static IplImage Action(List<IplImage> srcImgs, BinaryOperationType type)
        {
            // A null or empty list yields null, and so does Avg. Chaining the pairwise
            // half-and-half blend would weight three images as 1/4, 1/4 and 1/2.
            if( srcImgs.IsNullOrEmpty())
                return null;
            if (type == BinaryOperationType.Avg)
                return null;
            // The first image is cloned, so the first source is left unchanged and a one-image
            // list returns a copy.
            var dest = srcImgs.First().Clone();
            foreach( var srcImg in srcImgs.Skip(1) )
            {
                // Each step combines the running result with the next image, so Sub over a, b and
                // c gives (a - b) - c.
                var img = IABinaryOperationTask.Action(dest, srcImg, type);
                // Each intermediate result is disposed as soon as the next one replaces it. Only
                // the final image is returned.
                dest.Dispose();
                dest = img;
            }
            return dest;
        }
    }
}
