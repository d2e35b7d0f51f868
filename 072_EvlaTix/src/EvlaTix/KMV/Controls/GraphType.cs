using Ralvero.Common.Data;

namespace EvlaTix.KMV.Controls
{
    /// <summary>The kinds of graph the history search's graph tab draws (names: "CuttingCondGraphCtrl" section, 101…)</summary>
    public enum GraphType
    {
        [KeyValue("Name", 101)] Point,
        [KeyValue("Name", 102)] Line,
        [KeyValue("Name", 103)] Pie,
        [KeyValue("Name", 104)] Pareto,
        [KeyValue("Name", 105)] Trend,
        [KeyValue("Name", 106)] Bubble,
    }
}
