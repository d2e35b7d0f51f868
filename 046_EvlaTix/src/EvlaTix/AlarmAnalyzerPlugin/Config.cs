/*
 * Alarm analyzer settings persisted through an IniFlow. The flow holds the search condition as a
 * child section and the legend order, which defaults to AlarmNo. It also holds a variable-length
 * list of grid column visibility entries, handled by the custom read and write actions registered
 * in the constructor.
 */
using System;
using System.Collections.Generic;
using System.Linq.Expressions;

using Ralvero.Common.Data;
using GalleVio.AzureDb.SearchConditions;

namespace EvlaTix.AlarmAnalyzerPlugin
{
    class Config : ConfigBase
    {
        IniFlow<Config> Flow { get; }

        public AlarmLegendOrderType GraphLegendOrderType { get; set; }

        public List<DgvClmVisibleInfo> ClmVisibleInfo { get; set; } = new List<DgvClmVisibleInfo>();
        public AlarmSearchCondition SearchCondition { get; set; } = new AlarmSearchCondition();

        public Config()
        {
            Flow = new IniFlow<Config>(this);
            Flow.AddChildConfig(SearchCondition, nameof(SearchCondition));

            // Reads the stored count, or 0 if it is missing, and rebuilds the list from the
            // subkeys ClmVisibleInfo0, ClmVisibleInfo1 and so on. The list is cleared first so a
            // repeated read does not append duplicates. Missing values fall back to an empty name,
            // CountIncreaseRate, number 0 and not visible.
            Flow.AddRead(() =>
            {
                var count = Flow.Ini.GetValue("ClmVisibleInfoCount", 0);
                ClmVisibleInfo.Clear();
                for (var i = 0; i < count; i++)
                {
                    Flow.Ini.DoActionWithChildSubKey(
                        $"{nameof(ClmVisibleInfo)}{i}",
                        () => {
                            var info = new DgvClmVisibleInfo();
                            info.ColumnName = Flow.Ini.GetValue(nameof(info.ColumnName), "");

                            var type = Flow.Ini.GetValue("ClmKeyType", AlarmAggregateType.CountIncreaseRate);
                            var no = Flow.Ini.GetValue("ClmKeyNo", 0);
                            info.ClmKey = new DgvClmKey(type, no);
                            info.Visible = Flow.Ini.GetValue("ClmVisible", false);

                            ClmVisibleInfo.Add(info);
                        });
                }
            });

            // Mirrors the read action with the same key names and writes the count first. Renaming
            // a key on one side only would lose the entries on the next read.
            Flow.AddWrite(() =>
            {
                Flow.Ini.SetValue("ClmVisibleInfoCount", ClmVisibleInfo.Count);
                for (var i = 0; i < ClmVisibleInfo.Count; i++)
                {
                    Flow.Ini.DoActionWithChildSubKey(
                        $"{nameof(ClmVisibleInfo)}{i}",
                        () =>
                        {
                            var info = ClmVisibleInfo[i];
                            Flow.Ini.SetValue(nameof(info.ColumnName), info.ColumnName);
                            Flow.Ini.SetValue("ClmKeyType", info.ClmKey.Type);
                            Flow.Ini.SetValue("ClmKeyNo", info.ClmKey.No);
                            Flow.Ini.SetValue("ClmVisible", info.Visible);
                        });
                }
            });

            // Scalar setting handled by the flow itself, with AlarmNo as the default value.
            Flow.Add(x => x.GraphLegendOrderType, AlarmLegendOrderType.AlarmNo);
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);

    }
}
