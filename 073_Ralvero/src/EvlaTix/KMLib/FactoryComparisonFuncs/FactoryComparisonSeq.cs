using System.Collections.Generic;
using System.Linq;
using GalleVio.FactoryComparison;

namespace EvlaTix.KMLib.FactoryComparisonFuncs
{
    /// <summary>
    /// Groups machines by the places of a GroupType for the operating-rate comparisons.
    /// </summary>
    public partial class FactoryComparisonSeq
    {
        /// <summary>The key of the machine's group: its places down to the type's level</summary>
        public static GrpValueKey CreateGrpKey(GroupType type, MachineInfo mc)
        {
            var n = type.SectionCount();
            return new GrpValueKey
            {
                Country = mc.Country,
                Company = mc.Company,
                Factory = n > 2 ? mc.Factory : "",
                Building = n > 3 ? mc.Building : "",
                LineName = n > 4 ? mc.LineName : "",
                McId = n > 5 ? mc.McId : "",
                Name = n > 5 ? mc.Name : "",
            };
        }

        public static List<MachineInfo> GetItemsFromId(List<MachineInfo> mcs, List<string> mcIds) =>
            mcs.Where(x => mcIds.Contains(x.McId)).ToList();
    }
}
