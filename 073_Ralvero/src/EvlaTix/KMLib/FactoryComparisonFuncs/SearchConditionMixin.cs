using System.Collections.Generic;
using System.Linq;
using EvlaTix.KMLib.ShareConfigs;
using GalleVio.FactoryComparison;

namespace EvlaTix.FactoriesComparisonPlugin
{
    /// <summary>Defaults of the factory comparisons' search condition (for 011's and 021's screens), and its share file</summary>
    public static class SearchConditionMixin
    {
        /// <summary>The condition's defaults (its span the last whole period), targeting the machines mcIds, grouped by factory</summary>
        public static void SetDefault(this SearchCondition cond, List<string> mcIds)
        {
            cond.Clear();
            cond.TargetIds = mcIds;
            cond.GroupType = GroupType.Factory;
        }

        /// <summary>The share file of the condition (its machines are the file's McIds too)</summary>
        public static FactoriesComparisonShareConfig ToShareConfig(SearchCondition cond)
        {
            var config = new FactoriesComparisonShareConfig();
            config.Condition.CopyFrom(cond);
            config.McIds = cond.TargetIds.ToList();
            return config;
        }

        /// <summary>Takes the share file's condition, with the machines that are left of its TargetIds</summary>
        public static void CopyFromShareConfig(this SearchCondition cond, FactoriesComparisonShareConfig config)
        {
            var ids = config.TargetIds.ToList();
            cond.CopyFrom(config.Condition);
            cond.TargetIds = ids;
        }
    }
}
