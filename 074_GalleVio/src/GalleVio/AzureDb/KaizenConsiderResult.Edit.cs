using System;
using GalleVio.KaizenApps;

namespace GalleVio.AzureDb
{
    /// <summary>What the Kaizen app's consideration result editor does with a result</summary>
    public partial class KaizenConsiderResult
    {
        public KaizenConsiderResult Clone() => (KaizenConsiderResult)MemberwiseClone();

        /// <summary>A copy saved as a new row</summary>
        public KaizenConsiderResult CloneByNewId()
        {
            var ret = Clone();
            ret.Id = Guid.NewGuid().ToString();
            return ret;
        }

        /// <summary>The same potential: machine, part, process, program, tool and kind</summary>
        public bool EqualsKey(KaizenConsiderResult other) => other != null && other.McId == McId && other.PartsNum == PartsNum
            && other.ProcessName == ProcessName && other.MainPrgName == MainPrgName && other.ToolNo == ToolNo
            && other.PotentialItemType == PotentialItemType;

        /// <summary>The user's entries (result, performance, remarks) differ from src's (or there is no src)</summary>
        public bool HasDiff(KaizenConsiderResult src) => src == null || src.ConsiderResultType != ConsiderResultType
            || src.ImpPerformance != ImpPerformance || (src.Remarks ?? "") != (Remarks ?? "");

        /// <summary>Only a considered result is saved</summary>
        public bool IsSavable => ConsiderResultType != ConsiderResultType.NotConsidered;

        /// <summary>An applied result needs a performance above 0 and not above its potential; any other result none</summary>
        public bool HasInvalidImpPerformance => ConsiderResultType == ConsiderResultType.Applied
            ? ImpPerformance <= 0 || ImpPerformance > ImpPotential
            : ImpPerformance != 0;

        /// <summary>Makes the entries storable: no empty remarks, no negative performance</summary>
        public void Validate()
        {
            Remarks = Remarks ?? "";
            if (ImpPerformance < 0) ImpPerformance = 0;
        }
    }
}
