/*
 * Compares two lists as unordered sets keyed by GetId. It reports a difference when the counts
 * differ, when the id sets differ, or when any same-id pair's own HasDiff is true.
 */
using Ralvero.Common.Data;
using System;
using System.Collections.Generic;
using System.Linq;

namespace GalleVio
{
    /// <summary>
    /// 差分確認ができるもののMixIn
    /// </summary>
    public static class IDiffCheckableMixIn
    {
        /// <summary>
        /// 差分有り確認
        /// </summary>
        /// <typeparam name="T"></typeparam>
        /// <param name="src"></param>
        /// <param name="dst"></param>
        /// <returns></returns>
        public static bool HasDiff<T>(this List<T> src, List<T> dst) where T : IDiffCheckable<T>
        {
            //Id一致チェックにかける前に、件数で先に圧倒的な差があることを検査する
            if (src.Count != dst.Count) { return true; }

            var sortedSrc = src.OrderBy(x => x.GetId()).ToList();
            var sortedDst = dst.OrderBy(x => x.GetId()).ToList();

            //Idが一致しない場合は、その時点で差分があるとみなす
            if (!sortedSrc.Select(x => x.GetId()).ToList().SequenceEqual(sortedDst.Select(x => x.GetId()).ToList())) { return true; }

            // Both lists are sorted by id, so items pair by id whatever their input order; for
            // example, [B,A] against [A,B] compares A with A and B with B.
            return sortedSrc.Zip(sortedDst).Any(x => x.Item1.HasDiff(x.Item2));
        }
    }
}
