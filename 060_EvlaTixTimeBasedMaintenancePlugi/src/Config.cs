/*
 * Holds the plugin's screen settings, a maintenance-item search condition and a per-column
 * visibility map, and reads, writes and validates them through one IniFlow, where the condition is
 * a child section named SearchCondition.
 */
using Ralvero.Common.Data;
using GalleVio.AzureDb.SearchConditions;
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.TimeBasedMaintenancePlugin
{
    using EvlaTix.KMV;
    using EvlaTix.KMV.DataSources;

    public class Config : ConfigBase
    {
        /// <summary>検索条件</summary>
        public McMaintenanceItemSearchCondition SearchCondition { get; set; } = new McMaintenanceItemSearchCondition();

        /// <summary>点検ボタン列表示の可否</summary>
        public Dictionary<string, bool> MaintenanceClmVisibles { get; set; } = new Dictionary<string, bool>();

        /// <summary>
        /// Expression-bodied, so each read or write builds a new flow; the map's second argument
        /// maps each maintenance table column's DisplayProperty to true when that column is not a
        /// detail column.
        /// </summary>
        private IniFlow<Config> Flow => new IniFlow<Config>(this)
            .AddChildConfig(SearchCondition, "SearchCondition")
            .Add(x => x.MaintenanceClmVisibles, KMLib.TimeBasedMaintenances.McMaintenanceTableColumns.GetInfos().ToDictionary(x => x.DisplayProperty, x => x.IsDetail.Not()));

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);

        public override void Validate() => SearchCondition.Validate();
    }
}
