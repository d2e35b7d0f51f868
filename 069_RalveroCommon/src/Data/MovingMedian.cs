/*
 * Returns the most frequent of the last Count inputs, grouping equal values by the default
 * comparer or a supplied delegate; Calc updates the window and caches the result for Value, and
 * Clear resets both.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace Ralvero.Common.Data
{
    public class MovingMedian<T>
    {
        public int Count { get; }

        private Queue<T> SrcValues { get; } = new Queue<T>();

        private T LastDestValue { get; set; }

        private T DefaultValue { get; }

        private IEqualityComparer<T> Comparer { get; }

        public MovingMedian(int count) : this(count, default(T), null) { }

        public MovingMedian(int count, T defaultValue) : this(count, defaultValue, null) { }

        public MovingMedian(int count, T defaultValue, Func<T, T, bool> comparer)
        {
            Count = count;
            DefaultValue = defaultValue;
            Comparer = EqualityComparer<T>.Default;
            if (comparer != null)
            {
                // カスタムコンパレーター実装
                Comparer = new LambdaEqualityComparer<T>(comparer);
            }

            Clear();
        }

        public T Calc(T value)
        {
            SrcValues.Enqueue(value);
            // One removal per call suffices since the window grows by one at a time; a Count of
            // zero or less leaves it empty, yielding DefaultValue.
            if (SrcValues.Count > Count)
            {
                SrcValues.Dequeue();
            }

            LastDestValue = Calc();
            return LastDestValue;
        }

        /// <summary>
        /// Ties go to the earliest-seen value, as GroupBy keeps first-appearance order and
        /// OrderByDescending is stable: with Count 3, inputs 1, 2 give 1, then 2 and 3 each give 2.
        /// </summary>
        private T Calc()
        {
            /*受け取った値でグループ化し、
            そのグループに属する値が多い順に並べて
            最初の要素の値(もっとも多い値)をかえす*/
            var sorted = SrcValues
               .GroupBy(x => x, Comparer)
               .OrderByDescending(x => x.Count())
               .ToList();

            if (sorted.Any())
            {
                return sorted
                   .First()
                   .FirstOrDefault(DefaultValue);
            }

            return DefaultValue;
        }

        public virtual void Clear()
        {
            SrcValues.Clear();
            LastDestValue = DefaultValue;
        }

        public T Value { get { return LastDestValue; } }
    }
}
