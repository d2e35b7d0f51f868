using System.Collections.Generic;
using System.Linq;
using GalleVio;

namespace EvlaTix.KMV.AdminFuncs
{
    /// <summary>
    /// What the administrator functions read of GalleVio's AdminInfo and it does not carry yet: the MES
    /// link's target machines as a list (stored in EventHubTargetMcIdStr, ids joined by commas). Once
    /// AdminInfo itself carries the list, this file goes.
    /// </summary>
    static class AdminInfoMixIn
    {
        extension(AdminInfo info)
        {
            /// <summary>The machine ids whose events the MES link sends</summary>
            public List<string> EventHubTargetMcIdList
            {
                get => (info.EventHubTargetMcIdStr ?? "").Split(',').Select(x => x.Trim()).Where(x => x.Length > 0).ToList();
                set => info.EventHubTargetMcIdStr = string.Join(",", value ?? new List<string>());
            }
        }
    }
}
