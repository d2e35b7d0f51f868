using System.Collections.Generic;
using EvlaTix.KMVL;

namespace EvlaTix.PotentialTransitionPlugin
{
    /// <summary>The grouping levels of the potential view, coarsest first; a drill-down goes one level down</summary>
    static class TransitionGroupTypeMixIn
    {
        public static List<TransitionGroupType> GetAll() => new List<TransitionGroupType>
        {
            TransitionGroupType.Company,
            TransitionGroupType.Factory,
            TransitionGroupType.Building,
            TransitionGroupType.Line,
            TransitionGroupType.Equipment,
            TransitionGroupType.Process,
            TransitionGroupType.DrillDownPotential,
        };
    }
}
