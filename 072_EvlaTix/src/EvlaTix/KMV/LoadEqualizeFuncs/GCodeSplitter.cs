/*
 * Splits one load span of a cutting path into shorter G-code segments and gives each segment a
 * feed rate based on the loads measured inside it. GetSplitCode either keeps the span whole with a
 * single rate, or cuts the thinned trend samples. IsAbsolute chooses how they are cut: by
 * travelled distance (CalcWritePt) or by even shares along an incremental move (CalcIncWritePt).
 * Both produce, per load key, chunks of samples and each chunk's maximum load, plus one write
 * point per chunk for config.TargetLoad only. GetSplitCode turns each chunk maximum into a rate,
 * stores a per-sample rate series in eqRes, and passes the target feed rates and points to
 * CalcSplitCodes.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Work;
using EvlaTix.KMV.LoadEqualizeFuncs;

namespace EvlaTix.KMV.LoadEqualizeFuncs
{
    /// <summary>
    /// GCode分割を行うクラス
    /// </summary>
    public class GCodeSplitter : GCodeSplitterBase
    {
        /// <summary>
        /// GCode分割インクリメント書き込み座標情報を取得する
        /// </summary>
        /// <param name="info">負荷スパン情報</param>
        /// <param name="config">動荷平均化設定情報クラスのインスタンス</param>
        /// <param name="end">終点情報</param>
        /// <param name="loads">書き込み座標上の負荷情報</param>
        /// <param name="maxloads">書き込み座標上の最高負荷情報</param>
        /// <param name="trends">書き込み座標上の割付後情報(分割単位・切削軸別)</param>
        /// <returns>分割後経路情報</returns>
        private List<Point3DF> CalcIncWritePt(
            LoadEqualizeSeq.EqualizeSpanInfo info,
            LoadEqualizeConditionsConfig config,
            Point3DF end,
            out Dictionary<CutResultTrendInfo, List<float>> loads,
            out Dictionary<CutResultTrendInfo, List<float>> maxloads,
            out Dictionary<CutResultTrendInfo, List<List<float>>> trends)
        {
            List<Point3DF> targetPoints = new List<Point3DF>();
            loads = new Dictionary<CutResultTrendInfo, List<float>>();
            maxloads = new Dictionary<CutResultTrendInfo, List<float>>();
            trends = new Dictionary<CutResultTrendInfo, List<List<float>>>();
            // Every key of the thinned loads gets an entry in all three out dictionaries, even if
            // the loop adds no chunk for it.
            Dictionary<CutResultTrendInfo, List<float>> ls = info.Trends.ThinsTrends.Loads;
            foreach (CutResultTrendInfo key in ls.Keys)
            {
                loads[key] = new List<float>();
                maxloads[key] = new List<float>();
                trends[key] = new List<List<float>>();
                int incCount;
                // Each key gets its own increment count from its own sample count; targetPoints
                // grows only while the TargetLoad key is processed.
                Point3DF oneInc = this.OneInclimentalValue(config.GCodeDevideDist, end, ls[key].Count, out incCount);
                for (int i = 0; i < incCount; i++)
                {
                    // Spreads the samples not yet assigned over the increments still left,
                    // rounding each share. For example, 10 samples in 3 increments give
                    // round(10/3)=3, then round(7/2)=4 (Math.Round takes 3.5 to the even 4), then
                    // round(3/1)=3, covering all 10.
                    int maxIndex = (int)Math.Round((ls[key].Count - trends[key].Sum(x => x.Count)).ToDbl() / (incCount - i).ToDbl());
                    if (maxIndex > 0)
                    {
                        List<float> incRange = ls[key].GetRange(trends[key].Sum(x => x.Count), maxIndex);
                        // loads[key] is overwritten on each pass with every sample from the
                        // current chunk's start to the end, so after the loop it holds the last
                        // chunk plus any leftovers.
                        loads[key] = new List<float>(ls[key].GetRange(
                            trends[key].Sum(x => x.Count),
                            ls[key].Count - trends[key].Sum(x => x.Count)));
                        maxloads[key].Add(incRange.Max());
                        if (object.Equals(key, config.TargetLoad))
                        {
                            targetPoints.Add(this.CalcNextPt(targetPoints, incCount, end, i, oneInc));
                        }
                        trends[key].Add(new List<float>(incRange));
                    }
                }
                // Samples past the last chunk become one more chunk; startIndex counts within
                // loads[key], which begins where the last chunk begins.
                if (loads[key].Count != trends[key].Last().Count)
                {
                    int startIndex = trends[key].Last().Count;
                    trends[key].Add(loads[key].GetRange(startIndex, (loads[key].Count - startIndex)));
                }
            }
            return targetPoints;
        }
        /// <summary>
        /// インクリメント座標の経路情報を取得するにあって、次の座標を算出する
        /// </summary>
        /// <param name="list">算出済みの経路情報</param>
        /// <param name="divideCount">分割数</param>
        /// <param name="end">終点情報</param>
        /// <param name="currentCount">現在の座標位置</param>
        /// <param name="oneIncValue">一個分のインクリメント座標情報</param>
        /// <returns>次の座標情報</returns>
        private Point3DF CalcNextPt(List<Point3DF> list, int divideCount, Point3DF end, int currentCount, Point3DF oneIncValue)
        {
            // The first increment is the plain even share from OneInclimentalValue.
            if (list.Count <= 0)
            {
                return oneIncValue;
            }
            Point3DF ret = new Point3DF(0f, 0f, 0f);
            // Later increments take the earlier ones rounded to three decimals and split what
            // remains to end over the increments left, so rounding residue does not collect at the
            // end. For example, end X 1.0 in 3 steps gives 0.333333 first, then (1.0 - 0.333) / 2
            // = 0.3335.
            ret = list.Aggregate(ret, (current, pt3D) => current + RoundPt3D(pt3D));
            int remain = divideCount - currentCount;
            return (end - ret) / remain;
        }

        /// <summary>
        /// 書き込み座標リストを算出する
        /// </summary>
        /// <param name="info">負荷スパン情報</param>
        /// <param name="config">動的負荷平均化設定情報</param>
        /// <param name="startPt">開始地点座標</param>
        /// <param name="end">終点情報</param>
        /// <param name="loads">書き込み座標上の負荷情報</param>
        /// <param name="maxloads">書き込み座標上の最高負荷情報</param>
        /// <param name="trends">書き込み座標上の割付後情報(分割単位・切削軸別)</param>
        /// <returns>書き込み座標リスト</returns>
        private List<Point3DF> CalcWritePt(
            LoadEqualizeSeq.EqualizeSpanInfo info,
            LoadEqualizeConditionsConfig config,
            Point3DF startPt,
            Point3DF end,
            out Dictionary<CutResultTrendInfo, List<float>> loads,
            out Dictionary<CutResultTrendInfo, List<float>> maxloads,
            out Dictionary<CutResultTrendInfo, List<List<float>>> trends)
        {
            loads = new Dictionary<CutResultTrendInfo, List<float>>();
            maxloads = new Dictionary<CutResultTrendInfo, List<float>>();
            trends = new Dictionary<CutResultTrendInfo, List<List<float>>>();
            List<Point3DF> targetPoints = new List<Point3DF>();
            // TrendsValidate runs on the object filled by CopyFrom, and all indexing below uses
            // its Xs, Ys, Zs and Loads.
            DataTrends ts = new DataTrends();
            ts.CopyFrom(info.Trends.ThinsTrends);
            ts.TrendsValidate();
            foreach (CutResultTrendInfo key in ts.Loads.Keys)
            {
                loads[key] = new List<float>();
                maxloads[key] = new List<float>();
                trends[key] = new List<List<float>>();
            }
            int index = 0;
            // 書き込み座標上のデータ処理
            Point3DF writePt = new Point3DF(Single.NaN, Single.NaN, Single.NaN);
            // writePt is refreshed after each sample is processed, so when a boundary is reached
            // it still belongs to the previous sample.
            Point3DF prevPt = new Point3DF(Single.NaN, Single.NaN, Single.NaN);
            double totalRange = 0;
            for (int i = 0; i < ts.Xs.Count; i++)
            {
                Point3DF currentPt = new Point3DF(ts.Xs[i], ts.Ys[i], ts.Zs[i]);
                if (i != 0)
                {
                    // totalRange is the path length summed over consecutive samples, not the
                    // straight distance from the first sample.
                    totalRange += currentPt.GetDistance(prevPt);
                }
                double cutRange = (index + 1.0) * config.GCodeDevideDist;
                // The comparison is strict, and index rises by one per sample, so a single long
                // step that crosses several thresholds closes only one chunk. For example, with a
                // divide distance of 1.0 and cumulative lengths 0, 0.6, 1.2, 1.8, 2.4, chunks
                // close at 1.2 (samples 0–1) and 2.4 (samples 2–3), and sample 4 is left as the
                // tail.
                bool isCurrentPt = totalRange > cutRange;
                if (isCurrentPt)
                {
                    index++;
                    // 書き込み座標の負荷をディクショナリへ記録
                    foreach (CutResultTrendInfo key in ts.Loads.Keys)
                    {
                        maxloads[key].Add(loads[key].Max());
                        if (key.Equals(config.TargetLoad))
                        {
                            // The recorded point is writePt, which CalcWritePoint computed from
                            // the last sample of the chunk being closed.
                            targetPoints.Add(writePt);
                        }
                        trends[key].Add(new List<float>(loads[key]));
                        loads[key].Clear();
                    }
                }
                foreach (CutResultTrendInfo key in ts.Loads.Keys)
                {
                    // The current sample is added after the flush, so it opens the new chunk.
                    loads[key].Add(ts.Loads[key][i]);
                }
                writePt = CalcWritePoint(end, currentPt);
                prevPt = currentPt;
            }
            // Samples after the last boundary form a final chunk that has no maximum and no write
            // point, so trends can hold one more entry than maxloads.
            foreach (CutResultTrendInfo key in ts.Loads.Keys)
            {
                if (loads[key].Count > 0)
                {
                    trends[key].Add(new List<float>(loads[key]));
                }
            }
            return targetPoints;
        }
        /// <summary>
        /// GCode分割後のGCodeを作成する
        /// </summary>
        /// <param name="info">負荷スパン情報</param>
        /// <param name="result">切削結果情報</param>
        /// <param name="pathIndex">経路情報index</param>
        /// <param name="config">動的負荷平均化設定情報</param>
        /// <returns>GCode</returns>
        public override List<string> GetSplitCode(LoadEqualizeSeq.EqualizeSpanInfo info, ICutResult result, int pathIndex, LoadEqualizeConditionsConfig config, LoadEqualizeResult eqRes)
        {
            // Decides between distance splitting and incremental splitting below, and is also
            // passed on to CalcSplitCodes.
            bool abs = this.IsAbsolute(info, result, pathIndex);
            DataTrends srcTrends = info.Trends.ThinsTrends;
            DataTrends validated = new DataTrends();
            validated.CopyFrom(info.Trends.ThinsTrends);
            validated.TrendsValidate();
            float maxRev = MostDetectValue(srcTrends.AxisRev);
            // In the unsplit case each key gets one rate from its validated maximum load, applied
            // to every raw sample, and TargetLoad gets one feed rate paired with a single zero
            // point.
            if (config.EnabledGCodeSplit.Not())
            {
                // 分割しない場合
                Dictionary<CutResultTrendInfo, List<float>> aftLoads = new Dictionary<CutResultTrendInfo, List<float>>();
                Dictionary<CutResultTrendInfo, float> feedRate = new Dictionary<CutResultTrendInfo, float>();
                foreach (CutResultTrendInfo key in srcTrends.Loads.Keys)
                {
                    double rate;
                    float retMaxValue = validated.Loads[key].Max();
                    float orgValue = MostDetectValue(config.GetTargetFeedRate(srcTrends));
                    float orgValueF = MostDetectValue(srcTrends.FeedRate);
                    // When config.TargetIsM is set, the source value is the MostDetectValue of
                    // srcTrends.FeedRate; otherwise it equals orgValue.
                    float srcValue = config.TargetIsM ? orgValueF : orgValue;
                    feedRate[key] = this.CalcFeedRate(retMaxValue, orgValue, config, srcValue, srcTrends.BaseF, out rate, maxRev);
                    int aftLoadValueCount = srcTrends.Loads[key].Count;
                    aftLoads[key] = new List<float>();
                    // The series has one entry per raw sample in srcTrends, not per validated
                    // sample.
                    aftLoads[key].Initialize(x => rate.ToFloat(), aftLoadValueCount);
                }
                eqRes.AddAftLoadRate(info.Span, aftLoads);
                eqRes.FeedRates = new List<float>() { feedRate[config.TargetLoad] };
                return this.CalcSplitCodes(
                    eqRes.FeedRates,
                    new List<Point3DF>() { new Point3DF(0.0f, 0.0f, 0.0f) },
                    info,
                    result,
                    abs,
                    pathIndex);
            }
            // 分割する場合
            Point3DF start = new Point3DF(
                srcTrends.Xs.First(),
                srcTrends.Ys.First(),
                srcTrends.Zs.First());
            Point3DF end = this.EndPoint(info, result, config, pathIndex);

            Dictionary<CutResultTrendInfo, List<float>> loads;
            Dictionary<CutResultTrendInfo, List<float>> maxloads;
            Dictionary<CutResultTrendInfo, List<List<float>>> trends;
            List<Point3DF> targetPoints = abs ?
                this.CalcWritePt(info, config, start, end, out loads, out maxloads, out trends) :
                this.CalcIncWritePt(info, config, end, out loads, out maxloads, out trends);
            List<float> feedRates = new List<float>();

            List<Point3DF> usePoints = new List<Point3DF>();
            foreach (CutResultTrendInfo key in srcTrends.Loads.Keys)
            {
                // Each key validates its own copy of targetPoints, and only the TargetLoad copy is
                // kept as usePoints; if no key equals TargetLoad, usePoints stays empty.
                List<Point3DF> targetData = new List<Point3DF>(targetPoints);
                // Because || binds before ?:, the last argument is loads[key].Max() when there are
                // no chunk maxima or loads[key] has samples, and otherwise the last chunk maximum.
                VaridateEndValues(
                    targetData,
                    maxloads[key],
                    start,
                    end,
                    abs,
                    maxloads[key].Count == 0 || loads[key].Count > 0 ? loads[key].Max() : maxloads[key].Last());
                if (key.Equals(config.TargetLoad))
                {
                    usePoints = targetData;
                }
                List<double> retes = new List<double>();
                // One rate is made per chunk maximum; feed rates are kept only for TargetLoad, so
                // feedRates lines up with that key's chunks.
                foreach (float retMaxValue in maxloads[key])
                {
                    double rate;
                    float orgValue = MostDetectValue(config.GetTargetFeedRate(srcTrends));
                    float orgValueF = MostDetectValue(srcTrends.FeedRate);
                    float srcValue = config.TargetIsM ? orgValueF : orgValue;
                    float feed = CalcFeedRate(retMaxValue, orgValue, config, srcValue, srcTrends.BaseF, out rate, maxRev);
                    if (key.Equals(config.TargetLoad))
                    {
                        feedRates.Add(feed);
                    }
                    retes.Add(rate);
                }

                for (var k = 0; k < trends[key].Count; k++)
                {
                    List<float> tmpRates = new List<float>();
                    // 個数違いを補正
                    if (retes.Count != trends[key].Count)
                    {
                        // Resize receives the chunk count and the last rate (or 0 when there is
                        // none), because an absolute split can leave a tail chunk with no maximum;
                        // after the first pass the counts match.
                        retes.Resize(trends[key].Count, retes.Count == 0 ? 0 : retes.Last());
                    }
                    // Each chunk's rate is repeated once per sample in that chunk, so the series
                    // added to eqRes matches the sample count.
                    tmpRates.Initialize(x => retes[k].ToFloat(), trends[key][k].Count);
                    eqRes.AddAftLoadRate(info.Span, tmpRates, key);
                }
            }
            eqRes.FeedRates = feedRates;
            // 管理用
            if (abs && usePoints.Count >= 2)
            {
                // AbnormalPathCheck reads usePoints[Count - 2], which is why at least two points
                // are required; the check runs only for absolute splits.
                AbnormalPathCheck(config, eqRes, usePoints, end);
            }
            return CalcSplitCodes(feedRates, usePoints, info, result, abs, pathIndex);
        }

        /// <summary>
        /// 早送りでの指定距離超えをチェックする
        /// </summary>
        /// <param name="config">動荷平均化設定情報</param>
        /// <param name="eqRes">動的負荷平均化処理結果</param>
        /// <param name="targetPoints">書き込み用経路情報</param>
        /// <param name="end">終点情報</param>
        private static void AbnormalPathCheck(
            LoadEqualizeConditionsConfig config,
            LoadEqualizeResult eqRes,
            List<Point3DF> targetPoints,
            Point3DF end)
        {
            // Measures from the second-to-last point to end, treating NaN axes as zero distance.
            // For example, (0,0,NaN) to (3,4,NaN) is 5, which is flagged when GCodeDevideDist is
            // below 5.
            Point3DF lastPt = targetPoints[targetPoints.Count - 2];
            float distX = (end.X - lastPt.X);
            float distY = (end.Y - lastPt.Y);
            float distZ = (end.Z - lastPt.Z);
            if (distX.IsNaN()) distX = 0;
            if (distY.IsNaN()) distY = 0;
            if (distZ.IsNaN()) distZ = 0;
            if (Math.Sqrt(Math.Pow(distX, 2) + Math.Pow(distY, 2) + Math.Pow(distZ, 2)) > config.GCodeDevideDist)
            {
                eqRes.ContainsAbnomalPath = true;
            }
        }

        /// <summary>
        /// インクリメントの分割位置情報の有効性チェック
        /// </summary>
        /// <param name="destPoint">終点情報</param>
        /// <returns>有効性結果</returns>
        private bool IsIncrementalValidData(Point3DF destPoint)
        {
            // Returns true as soon as any axis is neither NaN nor nearly zero, and false only when
            // all three axes are.
            if ((destPoint.X.Nearly0() || destPoint.X.IsNaN()).Not())
            {
                return true;
            }
            if ((destPoint.Y.Nearly0() || destPoint.Y.IsNaN()).Not())
            {
                return true;
            }
            if ((destPoint.Z.Nearly0() || destPoint.Z.IsNaN()).Not())
            {
                return true;
            }
            return false;
        }
        /// <summary>
        /// 一個分のインクリメント座標情報を取得する
        /// </summary>
        /// <param name="divitedValue">分割単位</param>
        /// <param name="inclimentValue">次ブロック地点とのズレ</param>
        /// <param name="trendCount">評価数</param>
        /// <param name="divideCount">分割数</param>
        /// <returns>一個分のインクリメント座標値</returns>
        private Point3DF OneInclimentalValue(double divitedValue, Point3DF inclimentValue, int trendCount, out int divideCount)
        {
            // NaN axes count as zero only for measuring the length; the division below uses the
            // original value, so NaN axes stay NaN and pass through IsNanOrZero.
            Point3DF totalValue = Pt3DNaNToZero(inclimentValue);
            double rangeValue = totalValue.GetDistance(default(Point3DF));
            // 少なくとも1回、評価数以下回数分で割る
            divideCount = Math.Max(1, Math.Min(trendCount, (rangeValue / divitedValue).ToInt()));
            while(true)
            {
                // 座標は最小限度0.001を評価値として利用する(0.001より小さいと座標が指定できない)
                Point3DF retInc = inclimentValue / divideCount;
                // An axis passes when its share is NaN, zero, or at least 0.001 in magnitude. For
                // example, the move (0.0025, 4, 0) with divide distance 1 starts at 4 parts; the X
                // shares 0.000625 and 0.000833 fail at 4 and 3 parts, and 2 parts give 0.00125,
                // which passes.
                bool isOkX = (Mixin.IsNanOrZero(retInc.X)) || (((retInc.X / 0.001).Abs() >= 1));
                bool isOkY = (Mixin.IsNanOrZero(retInc.Y)) || (((retInc.Y / 0.001).Abs() >= 1));
                bool isOkZ = (Mixin.IsNanOrZero(retInc.Z)) || (((retInc.Z / 0.001).Abs() >= 1));
                // 有効値が指定数を超えているか、1回まで減らしても同様ならば抜ける
                if ((isOkX && isOkY && isOkZ) || (divideCount <= 1))
                {
                    break;
                }
                divideCount -= 1;
            }
            // This repeats the division from the last pass of the loop.
            return inclimentValue / divideCount;
        }
        /// <summary>
        /// Point3Dのデータから、NaNを0に変換する
        /// </summary>
        /// <param name="pt">ポイント</param>
        /// <returns>変換後データ</returns>
        private Point3DF Pt3DNaNToZero(Point3DF pt)
        {
            float x = pt.X.IsNaN() ? 0 : pt.X;
            float y = pt.Y.IsNaN() ? 0 : pt.Y;
            float z = pt.Z.IsNaN() ? 0 : pt.Z;
            return new Point3DF(x, y, z);
        }
        private static string ResStr(int no)
        {
            // Looks up text number no in the GCodeSplitterBase section of Program.ResStr.
            return Program.ResStr.Get("GCodeSplitterBase", no);
        }

        /// <summary>
        /// 座標地を四捨五入する
        /// </summary>
        /// <param name="value">元の座標値</param>
        /// <returns>四捨五入後の座標値</returns>
        private Point3DF RoundPt3D(Point3DF value)
        {
            // Three decimals matches the 0.001 minimum coordinate step used in
            // OneInclimentalValue; CalcNextPt sums earlier points through this rounding.
            return new Point3DF(
                Math.Round(value.X, 3).ToFloat(),
                Math.Round(value.Y, 3).ToFloat(),
                Math.Round(value.Z, 3).ToFloat());
        }
    }
}
