/*
 * Keeps two viewer settings, the selected ids and a column visibility map, in an ini file. Reading
 * and writing both go through the same flow, so each setting has one key and one default for both
 * directions.
 */
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KMV.DataSources;

namespace EvlaTix.ManageSpareParts
{
    public class Config : ConfigBase
    {
        /// <summary>
        /// This builds a new flow on each access. The default visibility for each column comes from
        /// its IsDetail flag. ToDictionary throws if two columns share a DisplayProperty.
        /// </summary>
        private IniFlow<Config> Flow =>
            new IniFlow<Config>(this)
            .Add(x => x.SelectedMcIds, new List<string>())
            .Add(x => x.ClmVisibles, ExpendablePartsInfoTableColumns.GetInfos().Select(x => x.Item1).ToDictionary(x => x.DisplayProperty, x => x.IsDetail.Not()))
            ;

        protected override bool ReadInner(IniBase ini) =>
            Flow.Read(ini)
            ;

        protected override bool WriteInner(IniBase ini, bool all) =>
            Flow.Write(ini, all)
            ;

        public List<string> SelectedMcIds { get; set; } = new List<string>();
        public Dictionary<string, bool> ClmVisibles { get; set; } = new Dictionary<string, bool>();
    }
}
