using System.Collections.Generic;
using System.Linq;
using EvlaTix.KMLib;
using GalleVio.AzureDb;

namespace EvlaTix.PotentialTransitionPlugin
{
    /// <summary>One month's potentials of a group: each kind's value over the group's rows, and their total (None)</summary>
    class ValueItem
    {
        Dictionary<PotentialValueType, double> Values { get; } = new Dictionary<PotentialValueType, double>();

        /// <summary>The kinds the group's machines have (welder or machining kinds), which None totals</summary>
        List<PotentialValueType> ValidTypes { get; set; } = new List<PotentialValueType>();

        public double GetValue(PotentialValueType type) =>
            type == PotentialValueType.None ? ValidTypes.Sum(GetValue) : Values.TryGetValue(type, out var value) ? value : 0;

        /// <summary>Each kind's value (valueType: the rows' sums or medians) added up over the rows</summary>
        public static ValueItem FromCycleData(List<CycleTimeAnalysisHistoryData> rows, List<MachineInfo> mcInfos, GraphValueType valueType)
        {
            var item = new ValueItem { ValidTypes = PotentialValueTypeMixin.GetValidTypes(mcInfos) };
            foreach (var type in PotentialValueTypeMixin.GetAllWithoutNone())
                item.Values[type] = rows.Sum(x => type.GetValue(x, valueType));
            return item;
        }
    }
}
