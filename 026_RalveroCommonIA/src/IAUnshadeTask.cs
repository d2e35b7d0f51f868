/*
 * Suppresses uneven shading by subtracting a heavily smoothed background from a lightly smoothed
 * copy of the image. IAUnshadeTaskConfig holds the two smoothing sizes, the smoothing method, the
 * sign of difference to keep and an optional brightness correction; it persists them to ini and
 * creates IAUnshadeTask. The task builds the two smoothed images with the selected method and
 * combines them into a difference image. When correction is on, it rescales that difference by 128
 * divided by the local background level. Optional debug images expose each intermediate stage, and
 * scratch images are registered with a DisposableManager released at the end.
 */
using Ralvero.Common.UI;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using OpenCvSharp;
using Ralvero.Common.Data;

namespace Ralvero.Common.IA
{
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class IAUnshadeTaskConfig : IATaskConfigBase
    {
        /// <summary>元画像のキー</summary>
        public string SrcImgKey { get; set; }
        /// <summary>サイズ最小</summary>
        public IAIntTag SizeMin { get; set; }
        /// <summary>サイズ最大</summary>
        public IAIntTag SizeMax { get; set; }
        /// <summary>結果タイプ</summary>
        public UnshadeResultType ResultType { get; set; }
        /// <summary>補正を使用</summary>
        public bool UseCoefficient { get; set; }
        /// <summary>補正値下限</summary>
        public IAIntTag CoefficientMinLimit { get; set; }
        /// <summary>Debug用画像を作成可能</summary>
        public bool CanCreateDebugImg { get; set; }
        /// <summary>タイプ</summary>
        public UnshadeType Type { get; set; }

        /// <summary>
        /// When a key is missing, the defaults are SizeMin 3, SizeMax 15, a both-sign result,
        /// correction off, a correction floor of 64 and plain median smoothing.
        /// </summary>
        protected override bool ReadInner(IniBase ini)
        {
            if (!base.ReadInner(ini))
                return false;
            SrcImgKey = ini.GetValue("SrcImgKey", "");
            SizeMin = ini.GetValue("SizeMin", new IAIntTag(3));
            SizeMax = ini.GetValue("SizeMax", new IAIntTag(15));
            ResultType = ini.GetValue("ResultType", UnshadeResultType.Both);
            UseCoefficient = ini.GetValue("UseCoefficient", false);
            CoefficientMinLimit = ini.GetValue("CoefficientMinLimit", new IAIntTag(64));
            CanCreateDebugImg = ini.GetValue("CanCreateDebugImg", false);
            Type = ini.GetValue("Type", UnshadeType.Median);
            return true;
        }
        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (!base.WriteInner(ini, all))
                return false;
            ini.SetValue("SrcImgKey", SrcImgKey);
            ini.SetValue("SizeMin", SizeMin);
            ini.SetValue("SizeMax", SizeMax);
            ini.SetValue("ResultType", ResultType);
            ini.SetValue("UseCoefficient", UseCoefficient);
            ini.SetValue("CoefficientMinLimit", CoefficientMinLimit);
            ini.SetValue("CanCreateDebugImg", CanCreateDebugImg);
            ini.SetValue("Type", Type);
            return true;
        }
        public override void Validate()
        {
        }
        public override IATaskBase CreateTask()
        {
            return new IAUnshadeTask();
        }
        /// <summary>
        /// The task keys of SizeMin and SizeMax are added only when that tag's Key is non-empty.
        /// </summary>
        public override List<string> UsedTaskKeys
        {
            get
            {
                var result = base.UsedTaskKeys;
                result.AddRange(UsedImageTaskKeys);
                if (SizeMin.Key.Any())
                    result.AddRange(SizeMin.TaskKeys);
                if (SizeMax.Key.Any())
                    result.AddRange(SizeMax.TaskKeys);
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
        /// <summary>
        /// The display name comes from resource section "IAUnshadeTask", entry 1.
        /// </summary>
        [Browsable(false)]
        public override string Name { get { return ResStr(1); } }
        private static string ResStr(int no)
        {
            return Program.ResStr.Get("IAUnshadeTask", no);
        }
        public override IATaskCategory Category { get { return IATaskCategory.ImageProcess; } }
    }

    public class IAUnshadeTask : IATaskBase
    {
        protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
        {
            var config = configBase as IAUnshadeTaskConfig;
            var dis = new DisposableManager();
            try
            {
                // GetObject resolves each tag to the int used as a smoothing size.
                var sizeMin = GetObject(config.SizeMin);
                var sizeMax = GetObject(config.SizeMax);
                var srcImg = GetImage(config.SrcImgKey);
                IplImage smoothMinImg = null;
                IplImage smoothMaxImg = null;
                // Each UnshadeType selects one builder for the small-scale and large-scale images;
                // a value without a Case reaches Exception().
                config.Type.Switch()
                    .Case(UnshadeType.Median, () =>
                    {
                        CreateMinMaxImgForMedian(dis, srcImg, sizeMin, sizeMax, out smoothMinImg, out smoothMaxImg);
                    })
                    .Case(UnshadeType.Median3Iteration, () =>
                    {
                        CreateMinMaxImgForMedianIteration(dis, srcImg, sizeMin, sizeMax, 3, out smoothMinImg, out smoothMaxImg);
                    })
                    .Case(UnshadeType.Median5Iteration, () =>
                    {
                        CreateMinMaxImgForMedianIteration(dis, srcImg, sizeMin, sizeMax, 5, out smoothMinImg, out smoothMaxImg);
                    })
                    .Case(UnshadeType.BlurX, () =>
                    {
                        CreateMinMaxImgForBlurX(dis, srcImg, sizeMin, sizeMax, out smoothMinImg, out smoothMaxImg);
                    })
                    .Exception();
                // Clones are stored because the smoothed images are disposed before this method
                // returns.
                if (config.CanCreateDebugImg)
                    taskResult.Images.Add("SmoothMin", smoothMinImg.Clone());
                if (config.CanCreateDebugImg)
                    taskResult.Images.Add("SmoothMax", smoothMaxImg.Clone());
                var destImg = Cv.CreateImage(srcImg.Size, srcImg.Depth, srcImg.ElemChannels);
                // White keeps pixels where the small-scale image is brighter than the background
                // (min minus max), Black keeps the opposite, and Both keeps the absolute
                // difference. For 8-bit images, OpenCV subtraction saturates negative results to
                // 0.
                config.ResultType.Switch()
                    .Case(UnshadeResultType.White, () =>
                    {
                        smoothMinImg.Sub(smoothMaxImg, destImg);
                    })
                    .Case(UnshadeResultType.Black, () =>
                    {
                        smoothMaxImg.Sub(smoothMinImg, destImg);
                    })
                    .Case(UnshadeResultType.Both, () =>
                    {
                        smoothMaxImg.AbsDiff(smoothMinImg, destImg);
                    })
                    .Exception();
                if (config.CanCreateDebugImg)
                    taskResult.Images.Add("Diff", destImg.Clone());
                // Released early because only smoothMaxImg is needed from here on.
                if (smoothMinImg != null)
                {
                    smoothMinImg.Dispose();
                    smoothMinImg = null;
                }
                // Per pixel, coefficient = 128 / max(background, limit), then destination *=
                // coefficient. With limit 64, a background of 40 is raised to 64, giving 2.0, so a
                // difference of 10 becomes 20. A background of 200 gives 0.64, so the same
                // difference becomes 6.4, stored as 6.
                if (config.UseCoefficient)
                {
                    // Float images keep the fractional coefficients that 8-bit storage would lose.
                    var coeMat = dis.Add(Cv.CreateImage(srcImg.Size, BitDepth.F32, srcImg.ElemChannels));
                    smoothMaxImg.ConvertScale(coeMat);
                    var limit = GetObject(config.CoefficientMinLimit);
                    // The floor caps the coefficient at 128 / limit (2.0 for 64), so dark
                    // backgrounds cannot inflate the difference without bound.
                    coeMat.MaxS(limit, coeMat);
                    if (smoothMaxImg != null)
                    {
                        smoothMaxImg.Dispose();
                        smoothMaxImg = null;
                    }
                    var coe0_5 = dis.Add(Cv.CreateImage(srcImg.Size, BitDepth.F32, srcImg.ElemChannels));
                    // The filled rectangle covering the whole image sets every pixel of coe0_5 to
                    // 128 in each of the first three channels.
                    coe0_5.DrawRect(0, 0, destImg.Width - 1, destImg.Height - 1, new CvColor(128, 128, 128), -1);
                    // OpenCV Div computes coe0_5 / coeMat per element and writes the quotient back
                    // into coeMat.
                    coe0_5.Div(coeMat, coeMat);
                    if (config.CanCreateDebugImg)
                        taskResult.Images.Add("Coe", coeMat.Clone());
                    if (coe0_5 != null)
                    {
                        coe0_5.Dispose();
                        coe0_5 = null;
                    }
                    // Multiplies in float, then converts back into destImg at its original depth
                    // with rounding and saturation.
                    var destImg32F = dis.Add(Cv.CreateImage(srcImg.Size, BitDepth.F32, srcImg.ElemChannels));
                    destImg.ConvertScale(destImg32F);
                    destImg32F.Mul(coeMat, destImg32F);
                    destImg32F.ConvertScale(destImg);
                }
                taskResult.Images.Add("", destImg);
            }
            finally
            {
                dis.Dispose();
            }
        }
        private IplImage NewZeroImg(IplImage baseImg)
        {
            var result = Cv.CreateImage(baseImg.Size, baseImg.Depth, baseImg.ElemChannels);
            result.Zero();
            return result;
        }

        /// <summary>
        /// The small and large images are the source median-filtered with apertures sizeMin and
        /// sizeMax through IASmoothTask.Action.
        /// </summary>
        private void CreateMinMaxImgForMedian(DisposableManager dis, IplImage srcImg,
            int sizeMin, int sizeMax,
            out IplImage smoothMinImg, out IplImage smoothMaxImg)
        {
            smoothMinImg = dis.Add(IASmoothTask.Action(srcImg, sizeMin, SmoothType.Median));
            smoothMaxImg = dis.Add(IASmoothTask.Action(srcImg, sizeMax, SmoothType.Median));
        }

        /// <summary>
        /// Repeats a median of aperture smoothCount and snapshots the running image: smoothMinImg
        /// after sizeMin - 1 passes and smoothMaxImg after sizeMax - 1 passes. With sizeMin 3,
        /// sizeMax 15 and smoothCount 3, the snapshots come after 2 and 14 passes. A size of 1 or
        /// less yields a clone of the untouched source.
        /// </summary>
        private void CreateMinMaxImgForMedianIteration(DisposableManager dis, IplImage srcImg,
            int sizeMin, int sizeMax, int smoothCount,
            out IplImage smoothMinImg, out IplImage smoothMaxImg)
        {
            smoothMinImg = null;
            smoothMaxImg = null;
            var img = dis.Add(srcImg.Clone());
            int size = 1;
            // The loop ends once both snapshots exist, so the larger size sets the number of
            // passes.
            while (true)
            {
                if (smoothMinImg == null && sizeMin <= size)
                {
                    smoothMinImg = dis.Add(img.Clone());
                }
                if (smoothMaxImg == null && sizeMax <= size)
                {
                    smoothMaxImg = dis.Add(img.Clone());
                }
                if (smoothMinImg != null && smoothMaxImg != null)
                {
                    break;
                }
                // Replaces img with a further smoothed copy. Each snapshot is a clone, so later
                // passes leave it unchanged.
                img.DisposeAfter(() => img = dis.Add(IASmoothTask.Action(img, smoothCount, SmoothType.Median)));
                size++;
            }
        }

        /// <summary>
        /// Both images come from IASmooth2Task.Action with the blur type, using sizeMin or sizeMax
        /// as the first size argument and 1 as the second.
        /// </summary>
        private void CreateMinMaxImgForBlurX(DisposableManager dis, IplImage srcImg,
            int sizeMin, int sizeMax,
            out IplImage smoothMinImg, out IplImage smoothMaxImg)
        {
            smoothMinImg = dis.Add(IASmooth2Task.Action(srcImg, sizeMin, 1, SmoothType.Blur));
            smoothMaxImg = dis.Add(IASmooth2Task.Action(srcImg, sizeMax, 1, SmoothType.Blur));
        }
    }
}
