/*
 * Extension methods that let a tuple of sequences, lists or collections be handled as one unit,
 * and let small tuples of one type be reduced like a sequence. Tuples of sequences are zipped
 * position by position for foreach loops or list building. Tuples of lists yield the indexes valid
 * in all of them, and tuples of collections receive one value each. A sequence of tuples is split
 * back into one list per component. Min, Max, MinMax and Average copy the tuple's items into a
 * list through the private GetItems helpers and hand it to the LINQ aggregates; the class holds no
 * state, so calls may come in any order.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;

namespace Ralvero.Common.Data
{
    public static class ValueTupleMixIn
    {
        /// <summary>
        /// C# accepts an extension GetEnumerator in foreach, so a caller can write foreach (var (a,
        /// b) in (names, ages)) and get the two sequences side by side. The pairs come from Zip,
        /// which stops at the shorter sequence: names of length 3 and ages of length 5 give three
        /// iterations, and the extra ages are skipped.
        /// </summary>
        public static IEnumerator<(T1, T2)> GetEnumerator<T1, T2>(this (IEnumerable<T1>, IEnumerable<T2>) tuple)
        {
            // Zip and Select are deferred, so nothing is read from either sequence until the
            // caller advances the enumerator. A sequence changed before the loop starts is seen in
            // its new state.
            var data = tuple.Item1.Zip(tuple.Item2).Select(x => (x.Item1, x.Item2));

            return data.GetEnumerator();
        }
        /// <summary>
        /// Three-way form of the zip above. The three-sequence Zip also ends at the shortest input,
        /// so lengths 4, 2 and 7 give two triples.
        /// </summary>
        public static IEnumerator<(T1, T2, T3)> GetEnumerator<T1, T2, T3>(this (IEnumerable<T1>, IEnumerable<T2>, IEnumerable<T3>) tuple)
        {
            var data = tuple.Item1.Zip(tuple.Item2, tuple.Item3).Select(x => (x.Item1, x.Item2, x.Item3));

            return data.GetEnumerator();
        }
        /// <summary>
        /// The four- to six-way forms rely on Zip overloads taking that many sequences. They
        /// reshape whatever those overloads yield into a flat tuple whose elements follow the
        /// argument order.
        /// </summary>
        public static IEnumerator<(T1, T2, T3, T4)> GetEnumerator<T1, T2, T3, T4>(this (IEnumerable<T1>, IEnumerable<T2>, IEnumerable<T3>, IEnumerable<T4>) tuple)
        {
            var data = tuple.Item1.Zip(tuple.Item2, tuple.Item3, tuple.Item4).Select(x => (x.Item1, x.Item2, x.Item3, x.Item4));

            return data.GetEnumerator();
        }
        public static IEnumerator<(T1, T2, T3, T4, T5)> GetEnumerator<T1, T2, T3, T4, T5>(this (IEnumerable<T1>, IEnumerable<T2>, IEnumerable<T3>, IEnumerable<T4>, IEnumerable<T5>) tuple)
        {
            var data = tuple.Item1.Zip(tuple.Item2, tuple.Item3, tuple.Item4, tuple.Item5).Select(x => (x.Item1, x.Item2, x.Item3, x.Item4, x.Item5));

            return data.GetEnumerator();
        }
        public static IEnumerator<(T1, T2, T3, T4, T5, T6)> GetEnumerator<T1, T2, T3, T4, T5, T6>(this (IEnumerable<T1>, IEnumerable<T2>, IEnumerable<T3>, IEnumerable<T4>, IEnumerable<T5>, IEnumerable<T6>) tuple)
        {
            var data = tuple.Item1.Zip(tuple.Item2, tuple.Item3, tuple.Item4, tuple.Item5, tuple.Item6).Select(x => (x.Item1, x.Item2, x.Item3, x.Item4, x.Item5, x.Item6));

            return data.GetEnumerator();
        }
        /// <summary>
        /// Returns a List rather than a lazy query, unlike GetEnumerator, so sequences added to
        /// after this call don't change the returned list.
        /// </summary>
        public static List<(T1, T2)> ToList<T1, T2>(this (IEnumerable<T1>, IEnumerable<T2>) tuple)
        {
            return tuple.Item1.Zip(tuple.Item2).ToList(x => (x.Item1, x.Item2));
        }
        /// <summary>
        /// The selector receives the aligned elements as separate arguments. For example, (new[]
        /// {1, 2}, new[] {10, 20}).ToList((a, b) =&gt; a + b) gives [11, 22].
        /// </summary>
        public static List<TResult> ToList<T1, T2, TResult>(this (IEnumerable<T1>, IEnumerable<T2>) tuple, Func<T1, T2, TResult> selector)
        {
            return tuple.Item1.Zip(tuple.Item2).ToList(x => selector(x.Item1, x.Item2));
        }
        /// <summary>
        /// The three- to six-way ToList overloads follow the same pattern. Without a selector they
        /// keep the aligned elements as a tuple; with one they pass them to it in tuple order.
        /// </summary>
        public static List<(T1, T2, T3)> ToList<T1, T2, T3>(this (IEnumerable<T1>, IEnumerable<T2>, IEnumerable<T3>) tuple)
        {
            return tuple.Item1.Zip(tuple.Item2, tuple.Item3).ToList(x => (x.Item1, x.Item2, x.Item3));
        }
        public static List<TResult> ToList<T1, T2, T3, TResult>(this (IEnumerable<T1>, IEnumerable<T2>, IEnumerable<T3>) tuple, Func<T1, T2, T3, TResult> selector)
        {
            return tuple.Item1.Zip(tuple.Item2, tuple.Item3).ToList(x => selector(x.Item1, x.Item2, x.Item3));
        }
        public static List<(T1, T2, T3, T4)> ToList<T1, T2, T3, T4>(this (IEnumerable<T1>, IEnumerable<T2>, IEnumerable<T3>, IEnumerable<T4>) tuple)
        {
            return tuple.Item1.Zip(tuple.Item2, tuple.Item3, tuple.Item4).ToList(x => (x.Item1, x.Item2, x.Item3, x.Item4));
        }
        public static List<TResult> ToList<T1, T2, T3, T4, TResult>(this (IEnumerable<T1>, IEnumerable<T2>, IEnumerable<T3>, IEnumerable<T4>) tuple, Func<T1, T2, T3, T4, TResult> selector)
        {
            return tuple.Item1.Zip(tuple.Item2, tuple.Item3, tuple.Item4).ToList(x => selector(x.Item1, x.Item2, x.Item3, x.Item4));
        }
        public static List<(T1, T2, T3, T4, T5)> ToList<T1, T2, T3, T4, T5>(this (IEnumerable<T1>, IEnumerable<T2>, IEnumerable<T3>, IEnumerable<T4>, IEnumerable<T5>) tuple)
        {
            return tuple.Item1.Zip(tuple.Item2, tuple.Item3, tuple.Item4, tuple.Item5).ToList(x => (x.Item1, x.Item2, x.Item3, x.Item4, x.Item5));
        }
        public static List<TResult> ToList<T1, T2, T3, T4, T5, TResult>(this (IEnumerable<T1>, IEnumerable<T2>, IEnumerable<T3>, IEnumerable<T4>, IEnumerable<T5>) tuple, Func<T1, T2, T3, T4, T5, TResult> selector)
        {
            return tuple.Item1.Zip(tuple.Item2, tuple.Item3, tuple.Item4, tuple.Item5).ToList(x => selector(x.Item1, x.Item2, x.Item3, x.Item4, x.Item5));
        }
        public static List<(T1, T2, T3, T4, T5, T6)> ToList<T1, T2, T3, T4, T5, T6>(this (IEnumerable<T1>, IEnumerable<T2>, IEnumerable<T3>, IEnumerable<T4>, IEnumerable<T5>, IEnumerable<T6>) tuple)
        {
            return tuple.Item1.Zip(tuple.Item2, tuple.Item3, tuple.Item4, tuple.Item5, tuple.Item6).ToList(x => (x.Item1, x.Item2, x.Item3, x.Item4, x.Item5, x.Item6));
        }
        public static List<TResult> ToList<T1, T2, T3, T4, T5, T6, TResult>(this (IEnumerable<T1>, IEnumerable<T2>, IEnumerable<T3>, IEnumerable<T4>, IEnumerable<T5>, IEnumerable<T6>) tuple, Func<T1, T2, T3, T4, T5, T6, TResult> selector)
        {
            return tuple.Item1.Zip(tuple.Item2, tuple.Item3, tuple.Item4, tuple.Item5, tuple.Item6).ToList(x => selector(x.Item1, x.Item2, x.Item3, x.Item4, x.Item5, x.Item6));
        }
        /// <summary>
        /// Yields 0 up to one less than the smallest Count, so each index is valid for both lists;
        /// counts 3 and 5 give 0, 1, 2. A null list makes the sequence empty rather than throwing.
        /// As an iterator, the body, null check included, runs only when the result is enumerated.
        /// The bound is recomputed on every pass, so a list that shrinks mid-loop ends the loop
        /// early instead of yielding an out-of-range index.
        /// </summary>
        public static IEnumerable<int> Indexes<T1, T2>(this (IList<T1>, IList<T2>) tuple)
        {
            if(tuple.Item1 == null || tuple.Item2 == null)
            { yield break; }
            // The Min called here is this class's own tuple Min over the counts, which reaches
            // Enumerable.Min through GetItems.
            for(int i = 0; i < (tuple.Item1.Count, tuple.Item2.Count).Min(); i++)
            { yield return i; }
        }
        /// <summary>
        /// Same contract as the two-list form. An empty list among the three also gives no indexes,
        /// because the minimum count is then 0.
        /// </summary>
        public static IEnumerable<int> Indexes<T1, T2, T3>(this (IList<T1>, IList<T2>, IList<T3>) tuple)
        {
            if(tuple.Item1 == null || tuple.Item2 == null || tuple.Item3 == null )
            { yield break; }
            for(int i = 0; i < (tuple.Item1.Count, tuple.Item2.Count, tuple.Item3.Count).Min(); i++)
            { yield return i; }
        }
        public static IEnumerable<int> Indexes<T1, T2, T3, T4>(this (IList<T1>, IList<T2>, IList<T3>, IList<T4>) tuple)
        {
            if(tuple.Item1 == null || tuple.Item2 == null || tuple.Item3 == null || tuple.Item4 == null )
            { yield break; }
            for(int i = 0; i < (tuple.Item1.Count, tuple.Item2.Count, tuple.Item3.Count, tuple.Item4.Count).Min(); i++)
            { yield return i; }
        }
        public static IEnumerable<int> Indexes<T1, T2, T3, T4, T5>(this (IList<T1>, IList<T2>, IList<T3>, IList<T4>, IList<T5>) tuple)
        {
            if(tuple.Item1 == null || tuple.Item2 == null || tuple.Item3 == null || tuple.Item4 == null || tuple.Item5 == null )
            { yield break; }
            for(int i = 0; i < (tuple.Item1.Count, tuple.Item2.Count, tuple.Item3.Count, tuple.Item4.Count, tuple.Item5.Count).Min(); i++)
            { yield return i; }
        }
        /// <summary>
        /// Six-list form. The null guard and the per-pass minimum count behave as in the smaller
        /// overloads.
        /// </summary>
        public static IEnumerable<int> Indexes<T1, T2, T3, T4, T5, T6>(this (IList<T1>, IList<T2>, IList<T3>, IList<T4>, IList<T5>, IList<T6>) tuple)
        {
            if(tuple.Item1 == null || tuple.Item2 == null || tuple.Item3 == null || tuple.Item4 == null || tuple.Item5 == null || tuple.Item6 == null )
            { yield break; }
            for(int i = 0; i < (tuple.Item1.Count, tuple.Item2.Count, tuple.Item3.Count, tuple.Item4.Count, tuple.Item5.Count, tuple.Item6.Count).Min(); i++)
            { yield return i; }
        }

        /// <summary>
        /// Copies the tuple's items into a list so the LINQ aggregates, which work on sequences,
        /// can be applied. Each tuple size needs its own overload, since value tuples of different
        /// sizes are unrelated types.
        /// </summary>
        private static List<T> GetItems<T>(this (T, T) tuple)
        {
            return List.New(tuple.Item1, tuple.Item2);
        }
        private static List<T> GetItems<T>(this (T, T, T) tuple)
        {
            return List.New(tuple.Item1, tuple.Item2, tuple.Item3);
        }
        private static List<T> GetItems<T>(this (T, T, T, T) tuple)
        {
            return List.New(tuple.Item1, tuple.Item2, tuple.Item3, tuple.Item4);
        }
        private static List<T> GetItems<T>(this (T, T, T, T, T) tuple)
        {
            return List.New(tuple.Item1, tuple.Item2, tuple.Item3, tuple.Item4, tuple.Item5);
        }
        private static List<T> GetItems<T>(this (T, T, T, T, T, T) tuple)
        {
            return List.New(tuple.Item1, tuple.Item2, tuple.Item3, tuple.Item4, tuple.Item5, tuple.Item6);
        }
        /// <summary>
        /// The struct constraint rules out Nullable&lt;T&gt;, so no null items are skipped. The
        /// list always holds at least two items, so Enumerable.Max never meets an empty sequence.
        /// For (3, 9, 9) the result is 9.
        /// </summary>
        public static T Max<T>(this (T, T) tuple) where T : struct, IComparable
        {
            return GetItems(tuple).Max();
        }
        public static T Max<T>(this (T, T, T) tuple) where T : struct, IComparable
        {
            return GetItems(tuple).Max();
        }
        public static T Max<T>(this (T, T, T, T) tuple) where T : struct, IComparable
        {
            return GetItems(tuple).Max();
        }
        public static T Max<T>(this (T, T, T, T, T) tuple) where T : struct, IComparable
        {
            return GetItems(tuple).Max();
        }
        public static T Max<T>(this (T, T, T, T, T, T) tuple) where T : struct, IComparable
        {
            return GetItems(tuple).Max();
        }
        /// <summary>
        /// Mirror of Max using Enumerable.Min; (4, -2, 7).Min() gives -2.
        /// </summary>
        public static T Min<T>(this (T, T) tuple) where T : struct, IComparable
        {
            return GetItems(tuple).Min();
        }
        public static T Min<T>(this (T, T, T) tuple) where T : struct, IComparable
        {
            return GetItems(tuple).Min();
        }
        public static T Min<T>(this (T, T, T, T) tuple) where T : struct, IComparable
        {
            return GetItems(tuple).Min();
        }
        public static T Min<T>(this (T, T, T, T, T) tuple) where T : struct, IComparable
        {
            return GetItems(tuple).Min();
        }
        public static T Min<T>(this (T, T, T, T, T, T) tuple) where T : struct, IComparable
        {
            return GetItems(tuple).Min();
        }
        /// <summary>
        /// Builds the item list twice, once for Min and once for Max, and returns the smaller value
        /// first. (5, 1) gives (1, 5), and equal items give the same value twice.
        /// </summary>
        public static (T, T) MinMax<T>(this (T, T) tuple) where T : struct, IComparable
        {
            return (tuple.Min(), tuple.Max());
        }
        public static (T, T) MinMax<T>(this (T, T, T) tuple) where T : struct, IComparable
        {
            return (tuple.Min(), tuple.Max());
        }
        public static (T, T) MinMax<T>(this (T, T, T, T) tuple) where T : struct, IComparable
        {
            return (tuple.Min(), tuple.Max());
        }
        public static (T, T) MinMax<T>(this (T, T, T, T, T) tuple) where T : struct, IComparable
        {
            return (tuple.Min(), tuple.Max());
        }
        public static (T, T) MinMax<T>(this (T, T, T, T, T, T) tuple) where T : struct, IComparable
        {
            return (tuple.Min(), tuple.Max());
        }
        /// <summary>
        /// Uses the float overload of Enumerable.Average, which sums in double and narrows the mean
        /// to float, so (1f, 2f) gives 1.5f.
        /// </summary>
        public static float Average(this (float, float) tuple)
        {
            return GetItems(tuple).Average();
        }
        public static float Average(this (float, float, float) tuple)
        {
            return GetItems(tuple).Average();
        }
        public static float Average(this (float, float, float, float) tuple)
        {
            return GetItems(tuple).Average();
        }
        public static float Average(this (float, float, float, float, float) tuple)
        {
            return GetItems(tuple).Average();
        }
        public static float Average(this (float, float, float, float, float, float) tuple)
        {
            return GetItems(tuple).Average();
        }
        /// <summary>
        /// Double form of the average; (1.0, 2.0, 4.0) gives 7/3, about 2.333.
        /// </summary>
        public static double Average(this (double, double) tuple)
        {
            return GetItems(tuple).Average();
        }
        public static double Average(this (double, double, double) tuple)
        {
            return GetItems(tuple).Average();
        }
        public static double Average(this (double, double, double, double) tuple)
        {
            return GetItems(tuple).Average();
        }
        public static double Average(this (double, double, double, double, double) tuple)
        {
            return GetItems(tuple).Average();
        }
        public static double Average(this (double, double, double, double, double, double) tuple)
        {
            return GetItems(tuple).Average();
        }
        /// <summary>
        /// Appends one value to each collection, first to last. The larger overloads call the next
        /// smaller one and then add their last value, so the order holds for every size. If an Add
        /// throws, the collections before it already hold their new value and the rest don't, which
        /// leaves them at different lengths.
        /// </summary>
        public static void Add<T1, T2>(this (ICollection<T1>, ICollection<T2>) tuple, T1 value1, T2 value2)
        {
            tuple.Item1.Add(value1);
            tuple.Item2.Add(value2);
        }
        public static void Add<T1, T2, T3>(this (ICollection<T1>, ICollection<T2>, ICollection<T3>) tuple, T1 value1, T2 value2, T3 value3)
        {
            (tuple.Item1, tuple.Item2).Add(value1, value2);
            tuple.Item3.Add(value3);
        }
        public static void Add<T1, T2, T3, T4>(this (ICollection<T1>, ICollection<T2>, ICollection<T3>, ICollection<T4>) tuple, T1 value1, T2 value2, T3 value3, T4 value4)
        {
            (tuple.Item1, tuple.Item2, tuple.Item3).Add(value1, value2, value3);
            tuple.Item4.Add(value4);
        }
        public static void Add<T1, T2, T3, T4, T5>(this (ICollection<T1>, ICollection<T2>, ICollection<T3>, ICollection<T4>, ICollection<T5>) tuple, T1 value1, T2 value2, T3 value3, T4 value4, T5 value5)
        {
            (tuple.Item1, tuple.Item2, tuple.Item3, tuple.Item4).Add(value1, value2, value3, value4);
            tuple.Item5.Add(value5);
        }
        /// <summary>
        /// Six-way form: five values go through the recursive chain before value6 reaches Item6.
        /// </summary>
        public static void Add<T1, T2, T3, T4, T5, T6>(this (ICollection<T1>, ICollection<T2>, ICollection<T3>, ICollection<T4>, ICollection<T5>, ICollection<T6>) tuple, T1 value1, T2 value2, T3 value3, T4 value4, T5 value5, T6 value6)
        {
            (tuple.Item1, tuple.Item2, tuple.Item3, tuple.Item4, tuple.Item5).Add(value1, value2, value3, value4, value5);
            tuple.Item6.Add(value6);
        }
        /// <summary>
        /// Reverse of zipping. Splits a sequence of pairs into one list per component in the
        /// original order, so [(1, "a"), (2, "b")] becomes ([1, 2], ["a", "b"]).
        /// </summary>
        public static (List<T1>, List<T2>) ToTuple<T1, T2>(this IEnumerable<(T1, T2)> items)
        {
            // The input is read once per component below, so it is held as an IList first. A lazy
            // or single-use sequence would otherwise be enumerated several times, or come back
            // empty on the second pass.
            IList<(T1, T2)> cast_or_tolist = items.CastOrToIList();
            return (
                cast_or_tolist.ToList(x => x.Item1),
                cast_or_tolist.ToList(x => x.Item2)
               );
        }
        public static (List<T1>, List<T2>, List<T3>) ToTuple<T1, T2, T3>(this IEnumerable<(T1, T2, T3)> items)
        {
            IList<(T1, T2, T3)> cast_or_tolist = items.CastOrToIList();
            return (
                cast_or_tolist.ToList(x => x.Item1),
                cast_or_tolist.ToList(x => x.Item2),
                cast_or_tolist.ToList(x => x.Item3)
               );
        }
        public static (List<T1>, List<T2>, List<T3>, List<T4>) ToTuple<T1, T2, T3, T4>(this IEnumerable<(T1, T2, T3, T4)> items)
        {
            IList<(T1, T2, T3, T4)> cast_or_tolist = items.CastOrToIList();
            return (
                cast_or_tolist.ToList(x => x.Item1),
                cast_or_tolist.ToList(x => x.Item2),
                cast_or_tolist.ToList(x => x.Item3),
                cast_or_tolist.ToList(x => x.Item4)
               );
        }
        public static (List<T1>, List<T2>, List<T3>, List<T4>, List<T5>) ToTuple<T1, T2, T3, T4, T5>(this IEnumerable<(T1, T2, T3, T4, T5)> items)
        {
            IList<(T1, T2, T3, T4, T5)> cast_or_tolist = items.CastOrToIList();
            return (
                cast_or_tolist.ToList(x => x.Item1),
                cast_or_tolist.ToList(x => x.Item2),
                cast_or_tolist.ToList(x => x.Item3),
                cast_or_tolist.ToList(x => x.Item4),
                cast_or_tolist.ToList(x => x.Item5)
               );
        }
        /// <summary>
        /// Six-way split. All six output lists are filled from the same IList, so entry i of each
        /// comes from element i of the input.
        /// </summary>
        public static (List<T1>, List<T2>, List<T3>, List<T4>, List<T5>, List<T6>) ToTuple<T1, T2, T3, T4, T5, T6>(this IEnumerable<(T1, T2, T3, T4, T5, T6)> items)
        {
            IList<(T1, T2, T3, T4, T5, T6)> cast_or_tolist = items.CastOrToIList();
            return (
                cast_or_tolist.ToList(x => x.Item1),
                cast_or_tolist.ToList(x => x.Item2),
                cast_or_tolist.ToList(x => x.Item3),
                cast_or_tolist.ToList(x => x.Item4),
                cast_or_tolist.ToList(x => x.Item5),
                cast_or_tolist.ToList(x => x.Item6)
               );
        }
    }
}
