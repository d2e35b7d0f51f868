using System.Collections.Generic;
using System.Drawing.Imaging;
using Ralvero.Common.Data;

namespace Ralvero.Common.Data {
    /// <summary>
    /// Extension methods that hand float and double lists to MovingCalcBase.CalcRange; the type
    /// argument alone picks average, median or difference.
    /// </summary>
    public static class IListMixIn2 {

        /// <summary>
        /// 移動平均
        /// </summary>
        /// <param name="values"></param>
        /// <param name="count">count点の移動平均</param>
        public static List<float> MovingAvg(this IList<float> values, int count) {
            // count is the window size, passed on unchanged; its valid range and what happens at
            // the list ends are decided inside CalcRange.
            return MovingCalcBase.CalcRange<MovingAvg>(values, count);
        }


        /// <summary>
        /// 移動平均
        /// </summary>
        /// <param name="values"></param>
        /// <param name="count">count点の移動平均</param>
        public static List<double> MovingAvg(this IList<double> values, int count) {
            return MovingCalcBase.CalcRange<MovingAvg>(values, count);
        }


        /// <summary>
        /// 移動メジアン
        /// </summary>
        /// <param name="values"></param>
        /// <param name="count">count点のメジアン</param>
        public static List<float> MovingMedian(this IList<float> values, int count) {
            // Same routing as MovingAvg; only the calculation type differs.
            return MovingCalcBase.CalcRange<MovingMedian>(values, count);
        }


        /// <summary>
        /// 移動メジアン
        /// </summary>
        /// <param name="values"></param>
        /// <param name="count">count点のメジアン</param>
        public static List<double> MovingMedian(this IList<double> values, int count) {
            return MovingCalcBase.CalcRange<MovingMedian>(values, count);
        }


        /// <summary>
        /// 移動差分
        /// </summary>
        /// <param name="values"></param>
        /// <param name="count">count点の差分</param>
        public static List<float> MovingDiff(this IList<float> values, int count) {
            // Same routing as MovingAvg; only the calculation type differs.
            return MovingCalcBase.CalcRange<MovingDiff>(values, count);
        }


        /// <summary>
        /// 移動差分
        /// </summary>
        /// <param name="values"></param>
        /// <param name="count">count点の差分</param>
        public static List<double> MovingDiff(this IList<double> values, int count) {
            return MovingCalcBase.CalcRange<MovingDiff>(values, count);
        }
    }
}
