/*
 * Dictionary key for a monthly schedule row. It combines McId with the process info exposed from
 * DataKey. Equals and GetHashCode both use McId plus the IProcessInfo comparison and hash, so
 * equal keys give equal hashes.
 */
using System;
using Ralvero.Common.Data;

using GalleVio.AutomaticProductionLoads;

namespace EvlaTix.AutomaticProductionLoadForecastPlugin.LoadDistribute
{
    internal class MonthlyScheduleRowKey : IProcessInfo
    {
        public string McId { get; set; } = "";

        public ScheduleDataKey DataKey { get; set; }

        public override int GetHashCode()
        {
            int hash = this.GetInfoHashCode();
            return McId.GetHashCode() ^ hash;
        }
        public override bool Equals(object obj)
        {
            if(!(obj is MonthlyScheduleRowKey other))
            {
                return false;
            }

            if(McId.Equals(other.McId).Not()) return false;

            return this.EqualsInfo(other);
        }

        /// <summary>
        /// These forward to DataKey, so reading them while DataKey is null throws
        /// NullReferenceException.
        /// </summary>
        public string PartsNum => DataKey.PartsNum;
        public string ProcessName => DataKey.ProcessName;
        public string MainProgramName => DataKey.MainProgramName;
    }
}
