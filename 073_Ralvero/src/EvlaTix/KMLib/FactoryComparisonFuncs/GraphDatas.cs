using System.Collections.Generic;
using Ralvero.Common.Data;

namespace EvlaTix.KMLib.FactoryComparisonFuncs
{
    /// <summary>The factory comparison's bars: each group (or period) with its summed times, in the graph's order</summary>
    public class GraphDatas : KeyValueList<GrpValueKey, GraphData>
    {
        /// <summary>The operation states stacked in each bar: running, pause, stop, and power off unless powerOnOnly</summary>
        public List<OperationType> GetOperationTypes(bool powerOnOnly)
        {
            var types = new List<OperationType> { OperationType.Operating, OperationType.Pause, OperationType.Stop };
            if (!powerOnOnly) types.Add(OperationType.McPowerOff);
            return types;
        }
    }
}
