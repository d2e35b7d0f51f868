/*
 * Models a begin/end pair of TimeSpan values and adds range arithmetic to any ITimeSpanRange
 * through extension methods. TimeSpanRange is the mutable concrete type. Intersect and Union
 * return new instances and change neither input. IsIntersecting and Intersect build on the
 * inclusive ContainsTime, so ranges that only touch at one end count as intersecting.
 */
using System;

namespace Ralvero.Common.Data
{
    public class TimeSpanRange : ITimeSpanRange
    {
        public TimeSpan BeginTime { get; set; }
        public TimeSpan EndTime { get; set; }

        public TimeSpanRange() { }
        public TimeSpanRange(TimeSpan beginTime, TimeSpan endTime)
        {
            this.BeginTime = beginTime;
            this.EndTime = endTime;
        }
        public TimeSpanRange(ITimeSpanRange src) { this.CopyFrom(src); }

        public TimeSpanRange Clone()
        {
            return new TimeSpanRange(this);
        }

        public void CopyFrom(ITimeSpanRange src)
        {
            this.BeginTime = src.BeginTime;
            this.EndTime = src.EndTime;
        }
    }

    /// <summary>
    /// ITimeSpanRangeのExtentionMethodを提供します。
    /// </summary>
    public static class ITimeSpanRangeMixIn
    {
        /// <summary>
        /// 幅を返します。
        /// </summary>
        public static TimeSpan Span(this ITimeSpanRange value)
            => value.EndTime - value.BeginTime;

        /// <summary>
        /// 中央の要素を返します。幅には関係なく常に中心。
        /// </summary>
        public static TimeSpan CenterTime(this ITimeSpanRange value)
            => value.BeginTime + value.Span().Divide(2);

        /// <summary>
        /// 観測地が範囲内にあるかを計算します。
        /// </summary>
        /// <param name="value">観測値</param>
        public static bool ContainsTime(this ITimeSpanRange range, TimeSpan value)
        {
            // Both bounds are inclusive: for 09:00–17:00 a value of 17:00 passes both checks,
            // while 17:00:01 fails the second.
            if (value < range.BeginTime) return false;
            if (value > range.EndTime) return false;
            return true;
        }

        /// <summary>
        /// 対象の範囲が自身の範囲に交差するかを判定します。
        /// </summary>
        public static bool IsIntersecting(this ITimeSpanRange range, ITimeSpanRange targetRange)
        {
            // The last two checks catch this range lying wholly inside the target, e.g.
            // 10:00–11:00 inside 09:00–12:00, where neither target endpoint falls in this range.
            if (range.ContainsTime(targetRange.BeginTime)) return true;
            if (range.ContainsTime(targetRange.EndTime)) return true;
            if (targetRange.ContainsTime(range.BeginTime)) return true;
            if (targetRange.ContainsTime(range.EndTime)) return true;
            return false;
        }

        /// <summary>
        /// 自身と対象の範囲の交差部分を取得します。Not交差ならnullを返却します。
        /// </summary>
        public static TimeSpanRange Intersect(this ITimeSpanRange range, ITimeSpanRange targetRange)
        {
            // Disjoint ranges give null; otherwise the begin comes from ToOver on the two begins
            // and the end from ToUnder on the two ends.
            if (range.IsIntersecting(targetRange).Not()) return null;
            return new TimeSpanRange(
            range.BeginTime.ToOver(targetRange.BeginTime),
             range.EndTime.ToUnder(targetRange.EndTime)
             );
        }

        /// <summary>
        /// 自身と対象の範囲の合成を取得します。
        /// </summary>
        public static TimeSpanRange Union(this ITimeSpanRange range, ITimeSpanRange targetRange)
        {
            // There is no intersection check here, so disjoint inputs still produce one range.
            return new TimeSpanRange(
                 range.BeginTime.ToUnder(targetRange.BeginTime),
             range.EndTime.ToOver(targetRange.EndTime)
             );
        }
    }
}
