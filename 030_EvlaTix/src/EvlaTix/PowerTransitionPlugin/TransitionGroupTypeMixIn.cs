/*
 * Lists the grouping levels from coarsest to finest and maps each level to the next finer one;
 * OpType, the last level, has no child.
 */
using System.Collections.Generic;

using EvlaTix.KMVL;

namespace EvlaTix.PowerTransitionPlugin
{
    public static class TransitionGroupTypeMixIn
    {
        public static List<TransitionGroupType> GetAll() =>
            new List<TransitionGroupType> {
                TransitionGroupType.Country,
                TransitionGroupType.Company,
                TransitionGroupType.Factory,
                TransitionGroupType.McName,
                TransitionGroupType.OpType,
            };

        /// <summary>
        /// Each level returns a one-element list with the next level; OpType and any unlisted value
        /// return an empty list.
        /// </summary>
        public static List<TransitionGroupType> ChildTypes(this TransitionGroupType type) =>
            type switch {
                TransitionGroupType.Country => Ralvero.Common.Data.List.New(TransitionGroupType.Company),
                TransitionGroupType.Company => Ralvero.Common.Data.List.New(TransitionGroupType.Factory),
                TransitionGroupType.Factory => Ralvero.Common.Data.List.New(TransitionGroupType.McName),
                TransitionGroupType.McName => Ralvero.Common.Data.List.New(TransitionGroupType.OpType),
                _ => new List<TransitionGroupType>(),
            };
    }
}
