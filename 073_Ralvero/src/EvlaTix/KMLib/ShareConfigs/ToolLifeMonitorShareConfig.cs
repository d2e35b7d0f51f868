using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.ToolLifeMonitor;

namespace EvlaTix.KMLib.ShareConfigs
{
    /// <summary>The tool-life monitor's share file (091): its machines and its tool order</summary>
    public class ToolLifeMonitorShareConfig : DataShareConfigBase
    {
        public const string Guid = "11d080c2-f072-4d21-9808-06650aee7e53";

        protected override string DefaultPluginGuid => Guid;

        public override string FileNameHeader => "ToolLifeMonitor";

        public ToolSortItem ToolSortItem { get; set; }

        public ToolSortOrderItem ToolSortOrderItem { get; set; } = ToolSortOrderItem.Desc;

        protected override bool ReadInner(IniBase ini)
        {
            if (base.ReadInner(ini).Not()) return false;
            ToolSortItem = ini.GetValue(nameof(ToolSortItem), ToolSortItem);
            ToolSortOrderItem = ini.GetValue(nameof(ToolSortOrderItem), ToolSortOrderItem);
            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (base.WriteInner(ini, all).Not()) return false;
            ini.SetValue(nameof(ToolSortItem), ToolSortItem);
            ini.SetValue(nameof(ToolSortOrderItem), ToolSortOrderItem);
            return true;
        }
    }
}
