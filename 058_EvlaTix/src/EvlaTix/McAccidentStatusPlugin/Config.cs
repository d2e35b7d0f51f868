/*
 * Holds the plugin's saved settings (search condition, column visibility, target machine,
 * auto-refresh, staff list and mail settings) and reads or writes them all through one IniFlow, so
 * both directions share the same keys. Validate checks only the two nested settings objects.
 */
using System;
using System.Collections.Generic;
using System.Linq.Expressions;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using GalleVio;
using GalleVio.McAccidentStatus2;

namespace EvlaTix.McAccidentStatusPlugin
{
    public class Config : ConfigBase
    {
        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);

        public override void Validate()
        {
            SearchCond.Validate();
            Mails.Validate();
        }


        public McAccident2SearchCondition SearchCond { get; set; } = new McAccident2SearchCondition();

        public Dictionary<string, bool> ClmVisibles { get; set; } = new Dictionary<string, bool>();

        public string TargetMcId { get; set; } = "";

        /// <summary>
        /// Rebuilt on every access, so ReadInner and WriteInner each walk the same entry list in
        /// the same order. The values paired with each property match the initializers below.
        /// </summary>
        private IniFlow<Config> Flow
        {
            get
            {
                var flow = new IniFlow<Config>(this);
                flow.AddConfig(SearchCond, nameof(SearchCond));
                flow.Add(x => x.ClmVisibles, McAccident2TableColumns.DefaultVisibles);
                flow.Add(x => x.TargetMcId, "");
                flow.Add(x => x.AutoRefreshEnabled, false);
                flow.Add(x => x.AutoRefreshCycle, 10);
                flow.Add(x => x.StaffListId, "");
                flow.AddConfig(Mails, nameof(Mails));
                return flow;
            }
        }

        /// <summary>
        /// These bounds are not enforced here, since AutoRefreshCycle is a plain property that can
        /// hold any int.
        /// </summary>
        public Range<int> AutoRefreshCycleRange => Range.New(1, 999, 1);
        public bool AutoRefreshEnabled { get; set; }
        public int AutoRefreshCycle { get; set; } = 10;
        public string StaffListId { get; set; } = "";
        public McAccident2MailsInfo Mails { get; set; } = new McAccident2MailsInfo();
    }
}
