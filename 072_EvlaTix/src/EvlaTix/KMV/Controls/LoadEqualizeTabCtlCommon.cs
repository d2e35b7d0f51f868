/*
 * Defines the graph kinds a load-equalize tab can show, and the read-only contract that tab's
 * owner provides: path index, configuration, cut result, graph items to display and whether
 * equalizing is multiple.
 */
using System.Collections.Generic;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Work;
using EvlaTix.KMV.LoadEqualizeFuncs;

namespace EvlaTix.KMV.Controls
{
    public enum GraphType
    {
        /// <summary>
        /// Each kind carries a "Name" KeyValue attribute with a number; the numbers are not
        /// consecutive, so they cannot be derived from the enum order.
        /// </summary>
        [Ralvero.Common.Data.KeyValue("Name", 4)]
        Point,
        [Ralvero.Common.Data.KeyValue("Name", 5)]
        Line,
        [Ralvero.Common.Data.KeyValue("Name", 8)]
        Pie,
        [Ralvero.Common.Data.KeyValue("Name", 13)]
        Pareto,
        [Ralvero.Common.Data.KeyValue("Name", 14)]
        Trend,
        [Ralvero.Common.Data.KeyValue("Name", 15)]
        Bubble,
    }

    public interface ILoadEqualizeTabOwner
    {
        int PathIndex { get; }
        LoadEqualizeConfig Config { get; }
        ICutResult Result { get; }
        List<KMLib.ShareConfigs.CutResultGraphDisplayItem> DisplayGraphItems { get; }
        bool IsMultiEqualize { get; }
    }
}
