using System.Collections.Generic;
using System.Linq;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMVL;

namespace EvlaTix.PowerTransitionPlugin
{
    internal partial class PowerTransitionResult
    {
        /// <summary>The operation types whose energy the operation-type level shows apart</summary>
        private static readonly List<OperationType> EnergyOpTypes = new List<OperationType> { OperationType.NetWork, OperationType.StagnationInWork, OperationType.Stagnation };

        /// <summary>
        /// One item per group of machines (GetGroupKey), in the keys' order, with the group's whole energy; on the
        /// operation-type level one item per operation type of all the machines. Each item gets its bar colour.
        /// </summary>
        private void CreateItems()
        {
            Items = Config.GroupType == TransitionGroupType.OpType
                ? EnergyOpTypes.Select(x => new PowerTransitionResultItem(Config, McInfos, Aggregates, Dates, x)).ToList()
                : McInfos.GroupBy(GetGroupKey).OrderBy(x => x.Key)
                    .Select(x => new PowerTransitionResultItem(Config, x.ToList(), Aggregates, Dates, OperationType.All)).ToList();
            foreach (var (item, i) in Items.Select((x, i) => (x, i)))
                item.Color = Gui.GetBarGraphColor(i);
        }
    }
}
