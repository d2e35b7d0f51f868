/*
 * Binarizes an image according to an IAThresholdType and records the result in an IATaskResult.
 * ActionInner looks up the source image and both thresholds through the task's lookups, then
 * passes them to a private Action. That Action allocates a destination with the same size, depth
 * and channel count and dispatches on the type. The plain OpenCV modes go straight to
 * Cv.Threshold, the range modes combine two thresholded images, Center derives a level from the
 * image's own min and max, and OffsetOtsu shifts a level found by a histogram-based Otsu search.
 * The output is stored under the empty key, and for the plain and OffsetOtsu modes the level
 * actually applied is stored under "Threshold".
 */
using Ralvero.Common.Data;
using OpenCvSharp;
using System;

namespace Ralvero.Common.IA
{
    //////////////////////////////////////////////////////////A

    /// <summary>
    /// 二値化
    /// </summary>
    public class IABinaryTask : IATaskBase
    {
        protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
        {
            // The as cast yields null for any other config type, and config.SrcImgKey on the next
            // line would then throw, so this task needs an IABinaryTaskConfig.
            var config = configBase as IABinaryTaskConfig;
            var srcImg = GetImage(config.SrcImgKey);
            var threshold = GetObject(config.Threshold);
            var threshold2 = GetObject(config.Threshold2);
            var type = GetObject(config.ThresholdType);
            // threshold2 is resolved for every mode, but only the range modes and Center read it.
            Action(taskResult, srcImg, threshold, threshold2, type);
        }

        /// <summary>
        /// Entry for callers outside the task pipeline. It passes a fresh IATaskResult, so the
        /// image and "Threshold" entries written into it are dropped and only the returned image
        /// reaches the caller.
        /// </summary>
        public static IplImage Action(IplImage srcImg, int threshold, int threshold2, IAThresholdType thresholdType)
        {
            return Action(new IATaskResult(), srcImg, threshold, threshold2, thresholdType);
        }

        static IplImage Action(
            IATaskResult taskResult, IplImage srcImg, int threshold, int threshold2, IAThresholdType thresholdType)
        {
            // destImg is created without dis.Add, unlike the scratch images in the helpers, and is
            // both stored in taskResult and returned.
            return Skin.Dispose(dis =>
            {
                var destImg = Cv.CreateImage(srcImg.Size, srcImg.Depth, srcImg.ElemChannels);
                switch (thresholdType)
                {
                    case IAThresholdType.Binary:
                    case IAThresholdType.BinaryInv:
                    case IAThresholdType.Truncate:
                    case IAThresholdType.ToZero:
                    case IAThresholdType.ToZeroInv:
                    case IAThresholdType.Mask:
                    case IAThresholdType.Otsu:
                        // The cast relies on these seven members sharing their numeric values with
                        // OpenCvSharp's ThresholdType. The max value is fixed at 255. Cv.Threshold
                        // returns the level it applied, which for Otsu is the computed level
                        // rather than threshold.
                        var key = Cv.Threshold(srcImg, destImg, threshold, 255, (ThresholdType)thresholdType);
                        taskResult.Objects.Add("Threshold", key);
                        break;
                    case IAThresholdType.BinaryRange:
                        ActionForBinaryRange(srcImg, destImg, threshold, threshold2);
                        break;
                    case IAThresholdType.BinaryInvRange:
                        ActionForBinaryInvRange(srcImg, destImg, threshold, threshold2);
                        break;
                    case IAThresholdType.Center:
                        double min, max;
                        srcImg.MinMaxLoc(out min, out max);
                        // Midpoint of the darkest and brightest pixel: for example, min 20 and max
                        // 200 give 20 + 90 = 110. ToBetween then bounds it to the span from
                        // min+threshold to min+threshold2, so both thresholds act as offsets from
                        // min, not as absolute levels.
                        var center = (min + (max - min) / 2).ToInt();
                        center = center.ToBetween(min.ToInt() + threshold, min.ToInt() + threshold2);
                        // Unlike the plain modes, the chosen center is not written to taskResult.
                        srcImg.Threshold(destImg, center, 255, ThresholdType.Binary);
                        break;
                    case IAThresholdType.OffsetOtsu:
                        ActionForOffsetOtsu(taskResult, srcImg, destImg, threshold);
                        break;
                    case IAThresholdType.BinaryRange2:
                        // OpenCV's Binary mode whitens pixels strictly above the level, so passing
                        // threshold-1 makes the lower bound inclusive. With 100 and 150,
                        // BinaryRange whitens 101..150 while BinaryRange2 whitens 100..150.
                        ActionForBinaryRange(srcImg, destImg, threshold - 1, threshold2);
                        break;
                    case IAThresholdType.BinaryInvRange2:
                        // The same shift applies to the inverted range: with 100 and 150 the white
                        // pixels are 0..99 and 151..255, whereas BinaryInvRange would also whiten
                        // 100.
                        ActionForBinaryInvRange(srcImg, destImg, threshold - 1, threshold2);
                        break;
                    // Any other value leaves destImg as Cv.CreateImage made it, with no threshold
                    // applied, and it is still stored and returned.
                    default:
                        break;
                }
                // The empty key marks this task's main output image.
                taskResult.Images.Add("", destImg);
                return destImg;
            });
        }

        /// <summary>
        /// デュアルバイナリ処理（範囲内を白にする）
        /// </summary>
        /// <param name="srcImg">入力画像（1channelのみ対応）。</param>
        /// <param name="destImg">出力画像（1channelのみ対応）。</param>
        /// <param name="threshold">閾値1</param>
        /// <param name="threshold2">閾値2</param>
        static void ActionForBinaryRange(IplImage srcImg, IplImage destImg, int threshold, int threshold2)
        {
            Skin.Dispose(dis =>
            {
                // Both scratch images go through dis.Add, while destImg belongs to the caller.
                var destImg1 = dis.Add(Cv.CreateImage(srcImg.Size, srcImg.Depth, srcImg.ElemChannels));
                var destImg2 = dis.Add(Cv.CreateImage(srcImg.Size, srcImg.Depth, srcImg.ElemChannels));
                // Binary処理
                srcImg.Threshold(destImg1, threshold, 255, ThresholdType.Binary);
                // destImg1 is white where src > threshold and destImg2 where src <= threshold2.
                // Their AND is white only for threshold < src <= threshold2, and if threshold >=
                // threshold2 the result is all black.
                srcImg.Threshold(destImg2, threshold2, 255, ThresholdType.BinaryInv);
                // Binary画像の論理積
                destImg1.And(destImg2, destImg);
            });
        }

        /// <summary>
        /// デュアルバイナリ処理（範囲外を白にする）
        /// </summary>
        /// <param name="srcImg">入力画像（1channelのみ対応）。</param>
        /// <param name="destImg">出力画像（1channelのみ対応）。</param>
        /// <param name="threshold">閾値1</param>
        /// <param name="threshold2">閾値2</param>
        static void ActionForBinaryInvRange(IplImage srcImg, IplImage destImg, int threshold, int threshold2)
        {
            Skin.Dispose(dis =>
            {
                var destImg1 = dis.Add(Cv.CreateImage(srcImg.Size, srcImg.Depth, srcImg.ElemChannels));
                var destImg2 = dis.Add(Cv.CreateImage(srcImg.Size, srcImg.Depth, srcImg.ElemChannels));
                // Binary処理
                srcImg.Threshold(destImg1, threshold, 255, ThresholdType.BinaryInv);
                // destImg1 is white where src <= threshold and destImg2 where src > threshold2.
                // The OR whitens everything outside (threshold, threshold2], and if threshold >=
                // threshold2 every pixel turns white.
                srcImg.Threshold(destImg2, threshold2, 255, ThresholdType.Binary);
                // Binary画像の論理和
                destImg1.Or(destImg2, destImg);
            });
        }

        /// <summary>
        /// OSTU自動threshold値にオフセットを加えた値で二値化する
        /// </summary>
        static void ActionForOffsetOtsu(
            IATaskResult taskResult, IplImage srcImg, IplImage destImg, int offset)
        {
            // offset may be negative: an Otsu level of 120 with offset -30 gives 90, and 120 + 200
            // = 320 is brought into 0..255 by ToBetween.
            var threshold = CalcOtsuThreshold(srcImg) + offset;
            threshold = threshold.ToBetween(0, 255);
            // Unlike the Otsu case of Cv.Threshold, the value recorded here is the shifted level
            // actually applied.
            taskResult.Objects.Add("Threshold", threshold);
            srcImg.Threshold(destImg, threshold, 255, ThresholdType.Binary);
        }

        #region "oreore otsu discriminant"
        //実行にやや時間がかかる
        private static int CalcOtsuThreshold(IplImage img)
        {
            // The histogram has 256 uniform bins over [0, 256), so bin i counts pixels of value i.
            // It is registered through dis.Add, and CalcHist with accumulate false overwrites its
            // contents.
            return Skin.Dispose(dis =>
            {
                // グレースケール
                var gray = dis.Add(
                    new CvHistogram(
                        new[] { 256 },
                        HistogramFormat.Array,
                        new[] { new float[] { 0, 256 } },
                        true));

                // ヒストグラム計算
                Cv.CalcHist(img, gray, false);

                // Total pixel count, used to turn bin counts into probabilities; it takes the full
                // width and height.
                var num = (double)(img.Width * img.Height);

                // 画素値の平均
                var average = 0.0;
                var multDivNum = 1 / num;
                // average ends as the global mean level, the sum of each level times its
                // probability.
                for (int i = 0; i < 256; i++)
                {
                    average += i * gray.Bins[i][0].ToInt();
                }
                average *= multDivNum;

                // 画素値の分散
                var acWk = 0.0;
                // wk is the cumulative probability of levels 0..t (class 0), acWk is class 0's
                // mean level, and max is the best between-class variance seen. key is the level
                // that gave max and stays 0 if no level qualifies.
                var wk = 0.0;
                var max = 0.0;
                var key = 0;

                // 閾値を256個の中から選ぶ
                for (int t = 0; t < 256; t++)
                {
                    // ヒストグラム値
                    var g = gray.Bins[t][0] * multDivNum;

                    // acWk holds class 0's mean, so multiplying by the old weight turns it back
                    // into a weighted sum before the new bin is added and the new weight divides
                    // it again.
                    acWk *= wk;
                    wk += g;
                    var wk1m = 1 - wk;
                    // Levels where either class is empty are skipped to avoid dividing by zero.
                    // For an image whose pixels are all 50, wk jumps from 0 to 1 at t = 50, so
                    // every level is skipped and 0 is returned.
                    if (wk.Nearly0() || wk1m.Nearly0()) { continue; }

                    // n0枚以下と以上にわける 加重平均
                    acWk = (acWk + t * g) / wk;

                    // n1の計算
                    var n1 = (average - wk * acWk) / wk1m;

                    // クラス間分散σ2の最大値をもとめる
                    var n0 = wk * wk1m * (acWk - n1) * (acWk - n1);
                    // n0 is the between-class variance wk(1-wk)(mean0-mean1)^2; the strict
                    // comparison keeps the lowest level on ties.
                    if (max < n0)
                    {
                        max = n0;
                        key = t;
                    }
                }
                return key;
            });
        }
        #endregion
    }



    //////////////////////////////////////////////////////////B



    //////////////////////////////////////////////////////////C



    //////////////////////////////////////////////////////////D


    //////////////////////////////////////////////////////////E


    //////////////////////////////////////////////////////////F


    //////////////////////////////////////////////////////////G


    //////////////////////////////////////////////////////////H


    //////////////////////////////////////////////////////////I


    //////////////////////////////////////////////////////////J


    //////////////////////////////////////////////////////////K


    //////////////////////////////////////////////////////////L



    //////////////////////////////////////////////////////////n


    //////////////////////////////////////////////////////////O


    //////////////////////////////////////////////////////////p


    //////////////////////////////////////////////////////////Q


    //////////////////////////////////////////////////////////R


    //////////////////////////////////////////////////////////S


    //////////////////////////////////////////////////////////T


    //////////////////////////////////////////////////////////U



    //////////////////////////////////////////////////////////v


    //////////////////////////////////////////////////////////W


    //////////////////////////////////////////////////////////X


    //////////////////////////////////////////////////////////Y


    //////////////////////////////////////////////////////////Z


    //////////////////////////////////////////////////////////その他の名前
}
