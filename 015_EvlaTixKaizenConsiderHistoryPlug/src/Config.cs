/*
 * Holds the plugin's persisted settings, a search condition and a map of column names to
 * visibility, and reads or writes both through an ini flow; Validate passes straight through to
 * the search condition.
 */
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Forms;
using GalleVio.AzureDb.SearchConditions;

namespace EvlaTix.KaizenConsiderHistoryPlugin
{
    public class Config : ConfigBase
    {
        #region プロパティ

        public KaizenConsiderResultSearchCondition SearchCondition { get; set; } = new KaizenConsiderResultSearchCondition();
        public Dictionary<string, bool> ClmVisibles { get; set; } = new Dictionary<string, bool>();

        #endregion

        #region 初期化系メソッド

        /// <summary>
        /// The flow is rebuilt on every access and bound to this instance. By default ClmVisibles
        /// maps each column's DisplayProperty to true unless the column IsDetail, so detail columns
        /// start hidden.
        /// </summary>
        private IniFlow<Config> Flow
        {
            get
            {
                var flow = new IniFlow<Config>(this);
                flow.AddChildConfig(SearchCondition, "SearchCondition");
                flow.Add(x => x.ClmVisibles, KaizenConsiderResultColumns.GetInfosForColumnVisibles()
                    .ToDictionary(x => x.DisplayProperty, x => x.IsDetail.Not()));
                return flow;
            }
        }

        #endregion
        
        #region 処理メソッド

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);

        public override void Validate()
        {
            SearchCondition.Validate();
        }

        #endregion
    }
}
