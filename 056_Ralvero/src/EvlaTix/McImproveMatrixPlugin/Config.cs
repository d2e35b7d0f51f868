/*
 * Persists the plugin's search condition and column-visibility map to INI; reads and writes both
 * go through a flow that stores the condition as a named child section.
 */
using System.Collections.Generic;
using GalleVio.ServiceArgses;
using Ralvero.Common.Data;

namespace EvlaTix.McImproveMatrixPlugin
{
    public class Config : ConfigBase
    {
        public SearchCycleTimeHistoryArgs SearchCondition { get; set; } = new SearchCycleTimeHistoryArgs();

        public Dictionary<string, bool> ColumnVisiblePair { get; set; } = new Dictionary<string, bool>();

        #region IConfig

        /// <summary>
        /// Built anew on each access, so Read and Write bind to whichever SearchCondition instance
        /// is current.
        /// </summary>
        private IniFlow<Config> Flow
        {
            get
            {
                var ret = new IniFlow<Config>(this);
                ret.AddChildConfig(SearchCondition, nameof(SearchCondition));

                ret.Add(x => x.ColumnVisiblePair, new Dictionary<string, bool>());
                return ret;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);

        #endregion IConfig
    }
}
