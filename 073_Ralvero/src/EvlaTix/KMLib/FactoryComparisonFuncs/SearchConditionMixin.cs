using System.Collections.Generic;
using GalleVio.FactoryComparison;

namespace EvlaTix.FactoriesComparisonPlugin
{
    /// <summary>Defaults of the factory comparisons' search condition (for 011's and 021's screens)</summary>
    public static class SearchConditionMixin
    {
        /// <summary>Targets the machines mcIds, grouped by factory</summary>
        public static void SetDefault(this SearchCondition cond, List<string> mcIds)
        {
            cond.TargetIds = mcIds;
            cond.GroupType = GroupType.Factory;
        }
    }
}
