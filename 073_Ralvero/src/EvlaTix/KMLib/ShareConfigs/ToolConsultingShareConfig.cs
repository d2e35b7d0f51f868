using Ralvero.Common;
using Ralvero.Common.Data;

namespace EvlaTix.KMLib.ShareConfigs
{
    /// <summary>The tool consulting's share file (090): the consulting it opens</summary>
    public class ToolConsultingShareConfig : DataShareConfigBase
    {
        public const string Guid = "BF391564-EF80-431A-B1C4-F336E0D17268";

        protected override string DefaultPluginGuid => Guid;

        public override string FileNameHeader => "ToolConsulting";

        /// <summary>The consulting's id</summary>
        public string Id { get; set; } = "";

        protected override bool ReadInner(IniBase ini)
        {
            if (base.ReadInner(ini).Not()) return false;
            Id = ini.GetValue(nameof(Id), "");
            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (base.WriteInner(ini, all).Not()) return false;
            ini.SetValue(nameof(Id), Id);
            return true;
        }
    }
}
