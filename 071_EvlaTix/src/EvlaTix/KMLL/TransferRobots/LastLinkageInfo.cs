/*
 * Persists the last link state (an id string, an end-of-route flag, an update time and a nested
 * link config) to an INI store, with reads and writes both going through one shared field mapping.
 */
using System;

using Ralvero.Common.Data;
using GalleVio.SqlServerModel;

namespace EvlaTix.KMLL.TransferRobots
{
    public class LastLinkageInfo : ConfigBase
    {
        public string LastMcId { get; set; } = string.Empty;
        public TransferLinkInfoConfig LastLinkConfig { get; set; } = new TransferLinkInfoConfig();
        public bool NextStopIsEnd { get; set; }
        public DateTime ConfigUpdateDate { get; set; }


        /// <summary>
        /// Built anew on each access, so it binds to whatever object LastLinkConfig holds at that
        /// moment; reassigning that property changes which child object is read or written.
        /// </summary>
        private IniFlow<LastLinkageInfo> Flow
        {
            get
            {
                var flow = new IniFlow<LastLinkageInfo>(this);
                flow.Add(x => x.LastMcId);
                flow.Add(x => x.ConfigUpdateDate, true);
                flow.Add(x => x.NextStopIsEnd, false);
                flow.AddChildConfig(LastLinkConfig, "LastLinkConfig");
                return flow;
            }
        }

        /// <summary>
        /// Reading and writing share Flow, so a field added there takes part in both directions.
        /// </summary>
        protected override bool ReadInner(IniBase ini)
        {
            return Flow.Read(ini);
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            return Flow.Write(ini, all);
        }
    }
}
