/*
 * Holds two lists of doubles, RpmList and AlimList, for a graph.
 */
using System.Collections.Generic;

namespace EvlaTix.VibrationStabilityLimitLine.LimitLines
{
    class GraphData
    {
        internal List<double> RpmList { get; set; }
        internal List<double> AlimList { get; set; }
    }
}
