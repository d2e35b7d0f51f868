/*
 * Holds the plugin's persisted settings (search condition, which control type is shown, and
 * per-column table visibility) and reads or writes them to an ini source through an IniFlow built
 * on demand. Validate checks only the search condition.
 */
using Ralvero.Common.Data;
using EvlaTix.KMV.DataSources;
using EvlaTix.McMaintenanceHistoryPlanPlugin.Ctrls;
using EvlaTix.McMaintenanceHistoryPlanPlugin.ViewModels;
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.McMaintenanceHistoryPlanPlugin
{
    public class Config : ConfigBase
    {
        public SearchCondition SearchCondition { get; set; } = new SearchCondition();
        public HistoryPlanControlType VisibleControlType { get; set; }
        public Dictionary<string, bool> TableClmVisibles { get; set; } = new Dictionary<string, bool>();
        /// <summary>
        /// Built anew on every access, so ReadInner and WriteInner each bind to whichever
        /// SearchCondition instance is current at that moment.
        /// </summary>
        private IniFlow<Config> Flow
        {
            get
            {
                var flow = new IniFlow<Config>(this);
                flow.AddChildConfig(this.SearchCondition, nameof(this.SearchCondition));
                // Maps each column's DisplayProperty to the negation of IsDetail, so non-detail
                // columns come out true. A duplicate DisplayProperty would make ToDictionary
                // throw.
                var dic = McMaintenanceHistoryDataColumnsBase.GetInfos().ToDictionary(x => x.DisplayProperty, x => x.IsDetail.Not());
                flow.Add(x => x.TableClmVisibles, dic);
                flow.Add(x => x.VisibleControlType, HistoryPlanControlType.Table);
                return flow;
            }
        }
        protected override bool ReadInner(IniBase ini)
        {
            return this.Flow.Read(ini);
        }
        protected override bool WriteInner(IniBase ini, bool all)
        {
            return this.Flow.Write(ini, all);
        }

        public override void Validate()
        {
            this.SearchCondition.Validate();
        }
    }
}
