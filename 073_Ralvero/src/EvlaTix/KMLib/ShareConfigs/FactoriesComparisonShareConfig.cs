using System.Collections.Generic;
using Ralvero.Common.Data;
using GalleVio.FactoryComparison;

namespace EvlaTix.KMLib.ShareConfigs
{
    /// <summary>The factory comparison's share file (021): its search condition</summary>
    public class FactoriesComparisonShareConfig : DataShareConfigBase
    {
        public const string Guid = "6c1e0f52-3b7d-4f2a-9a41-2d8e5b7c9f13";

        protected override string DefaultPluginGuid => Guid;

        public override string FileNameHeader => "FactoriesComparison";

        public SearchCondition Condition { get; } = new SearchCondition();

        /// <summary>The condition's machines</summary>
        public List<string> TargetIds => Condition.TargetIds;

        protected override bool ReadInner(IniBase ini) => base.ReadInner(ini) && Condition.ReadChild(ini, nameof(Condition));

        protected override bool WriteInner(IniBase ini, bool all) => base.WriteInner(ini, all) && Condition.WriteChild(ini, all, nameof(Condition));
    }
}
