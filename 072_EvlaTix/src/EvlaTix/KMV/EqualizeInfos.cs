/*
 * Plain holder that bundles the program spans, cut result, condition-screen settings and path
 * measurement result.
 */
using System.Collections.Generic;
using System.Diagnostics.CodeAnalysis;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Operation;
using EvlaTix.KMLib.Work;
using EvlaTix.KMV.LoadEqualizeFuncs;

namespace EvlaTix.KMV
{
    /// <summary>
    /// All four properties are settable and start unset, so whoever builds an instance must fill
    /// each one before it is read.
    /// </summary>
    public class EqualizeInfos
    {
        /// <summary>
        ///     プログラムスパン
        /// </summary>
        public List<PrgSpan> Spans { get; set; }

        /// <summary>
        ///     切材結果
        /// </summary>
        public ICutResult CutResult { get; set; }

        /// <summary>
        ///     平準化条件選択画面の設定
        /// </summary>
        public LoadEqualizeConditionsConfig Config { get; set; }

        /// <summary>
        ///     パス計測結果
        /// </summary>
        public PathResult PathResult { get; set; }
    }
}
