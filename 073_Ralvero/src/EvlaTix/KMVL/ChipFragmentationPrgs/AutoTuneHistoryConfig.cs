/*
 * Keeps per-column visibility for the auto-tune history grid and reads or writes it through an ini
 * flow. Defaults come from the column attributes: summary columns start visible and detail columns
 * start hidden, keyed by each column's DisplayProperty.
 */
using System.Collections.Generic;
using System.Linq;
using System.Linq.Expressions;
using Ralvero.Common.Data;
using EvlaTix.KMV.DataSources;

namespace EvlaTix.KMVL.ChipFragmentationPrgs {
    public class AutoTuneHistoryConfig : ConfigBase {
        /// <summary>
        /// DefaultClmVisibles builds a new dictionary on each read, so each config instance gets
        /// its own copy.
        /// </summary>
        public Dictionary<string, bool> ClmVisibles { get; set; } = DefaultClmVisibles;

        public static Dictionary<string, bool> DefaultClmVisibles =>
            AutoTuneHistoryColumns.GetInfos().ToDictionary(
                x => x.DisplayProperty, x => !x.IsDetail);

        IniFlow<AutoTuneHistoryConfig> Flow {
            get {
                var tmp = new IniFlow<AutoTuneHistoryConfig>(this);
                tmp.Add(x => x.ClmVisibles, DefaultClmVisibles);
                return tmp;
            }
        }

        protected override bool ReadInner(IniBase ini) { return Flow.Read(ini); }
        protected override bool WriteInner(IniBase ini, bool all) {
            return Flow.Write(ini, all);
        }
    }
}
