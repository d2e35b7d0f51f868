using System.Collections.Generic;
using System.Drawing;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Controls;
using GalleVio.AzureDb;
using GalleVio.KaizenApps;

namespace EvlaTix.KaizenConsiderHistoryPlugin
{
    /// <summary>The potential kinds' names (this plug-in's texts) and graph colours</summary>
    internal static class PotentialItemTypeMixIn
    {
        private static EnumInfo<PotentialItemType> Info { get; } = new EnumInfo<PotentialItemType>(ViewerPlugin.ResStr, nameof(PotentialItemType));
        public static List<PotentialItemType> GetAll() => Info.GetAll();
        public static string Name(this PotentialItemType type) => Info[type].GetValue<string>(nameof(Name));
        public static Color GetBarGraphColor(this PotentialItemType type) => Gui.GetBarGraphColor((int)type);
    }

    internal static class ConsiderResultTypeMixIn
    {
        private static EnumInfo<ConsiderResultType> Info { get; } = new EnumInfo<ConsiderResultType>(ViewerPlugin.ResStr, nameof(ConsiderResultType));
        public static string Name(this ConsiderResultType type) => Info[type].GetValue<string>(nameof(Name));
        public static bool IsApplied(this ConsiderResultType type) => type == ConsiderResultType.Applied;
    }

    internal static class KaizenConsiderResultMixIn
    {
        /// <summary>The potential a result was considered for: the machine, part, process, program, tool and potential kind</summary>
        public static (string, string, string, string, string, PotentialItemType) ToKaizenPotentialInfoKey(this KaizenConsiderResult r)
            => (r.McId, r.PartsNum, r.ProcessName, r.MainPrgName, r.ToolNo, r.PotentialItemType);
    }
}
